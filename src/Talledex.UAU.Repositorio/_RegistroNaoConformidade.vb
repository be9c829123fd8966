''' <summary>
''' Abstract base for the register entity. Every load, command and query condition in this class
''' targets the table named in QuerySource.
''' </summary>
Public MustInherit Class _RegistroNaoConformidade
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Per-instance Field cache; see MyFields.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read. From then on the same WhereClause lives as long as
	''' the entity, so conditions it registers carry over from one load to the next until
	''' WhereClauseReset clears them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Filled on the first read of Aggregate and reused afterwards, the same way as _whereClause,
	''' so aggregates accumulate until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Built on the first read of Joins. That read is also the only place the list is passed to
	''' Query.SetJoins, so until then this class has given the query no join list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Only QuerySource is set here. The where, aggregate and join helpers are all created later,
	''' on first access to their properties.
	''' </summary>
	Public Sub New()
		' Loads, insert, update, delete and every query condition read the table name from
		' QuerySource. Changing it here retargets all of them together.
		Me.QuerySource = "RegistroNaoConformidade"
	End Sub

	''' <summary>
	''' Forwards to the base unchanged. AddNew(Info) below calls MyBase.AddNew directly, so code
	''' added to this override would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns the Boolean from LoadFromSql unchanged. Here the table name is concatenated without
	''' brackets, while LoadByPrimaryKey and the generated commands wrap it in [ ].
	''' </summary>
	Public Function LoadAll() As Boolean
		' Passed as Nothing rather than an empty dictionary, because the SELECT text has no
		' placeholders to fill.
		Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
		' No parameters and no filter, so this loads every row of the table.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a derived class can replace the lookup. The Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_RNConf As Integer) As Boolean
		' One dictionary feeds both the declaration text and the load call, so the parameters
		' declared and the values supplied always match.
		Dim parametros As New System.Collections.Specialized.ListDictionary()
		Dim sWhere As String = ""
		' The dictionary key is a freshly built "@Num_RNConf" Int parameter and the value is the
		' caller's number. For example, Num_RNConf 42 adds one entry that pairs that parameter
		' with 42.
		parametros.Add(Parameters.Num_RNConf, Num_RNConf)
		' The text returned by CriaDeclaracaoParametros precedes the SELECT and is built from the
		' dictionary. The key value must therefore be in the dictionary before this call.
		Dim sSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sWhere is still empty here, so this text ends with "WHERE ". The key predicate from
		' GetWherePrimaryKey is appended only in the LoadFromSql call below. The two steps must
		' stay together, or the statement ends at WHERE.
		sSql = sSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' The predicate text comes from the base class. GetPrimaryKeyFields in this class names
		' Num_RNConf as the only key column.
		sWhere = MyBase.GetWherePrimaryKey()
		' The text that runs is the parameter declarations, then "SELECT * FROM
		' [RegistroNaoConformidade] WHERE ", then the predicate. It runs as a plain text command
		' with the same dictionary.
		Return MyBase.LoadFromSql(sSql & sWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns one RegistroNaoConformidadeColumnNames per entity instance, created on the first
	''' call. A Static local in an instance method is kept per instance, not per class.
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroNaoConformidadeColumnNames
		' A Static local starts as Nothing once for this instance and keeps its value between
		' calls, which the Nothing test below relies on.
		Static objColumnNames As RegistroNaoConformidadeColumnNames
		If objColumnNames Is Nothing Then
			' The object only returns constant strings, so callers that share it cannot affect one
			' another through it.
			objColumnNames = New RegistroNaoConformidadeColumnNames()
		End If
		Return objColumnNames
	End Function

	#Region "Properties"

	''' <summary>
	''' Every typed property follows one pattern. GetField receives this column's slot in fields
	''' together with the literal column name, and the base Get or Set helper for the CLR type reads
	''' or writes the current row. Integer here pairs with SqlDbType.Int in Parameters.
	''' </summary>
	Public Overridable Property Num_RNConf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_RNConf, "Num_RNConf"))
		End Get
		Set(ByVal Value As Integer)
			' Num_RNConf is the identity column. GetInsertCommand leaves it out of the INSERT
			' column list, so a value set here on a new row is not written by that statement.
			MyBase.SetInteger(MyBase.GetField(fields.Num_RNConf, "Num_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, declared SqlDbType.DateTime in Parameters. AddNew copies it only when the
	''' data object does not mark it null.
	''' </summary>
	Public Overridable Property DtOcorrencia_RNConf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtOcorrencia_RNConf, "DtOcorrencia_RNConf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtOcorrencia_RNConf, "DtOcorrencia_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 50.
	''' </summary>
	Public Overridable Property Local_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Local_RNConf, "Local_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Local_RNConf, "Local_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column backed by an NText parameter, the only NText column in this class.
	''' </summary>
	Public Overridable Property Descri_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descri_RNConf, "Descri_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descri_RNConf, "Descri_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 200, the widest VarChar among these
	''' columns.
	''' </summary>
	Public Overridable Property Responsavel_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Responsavel_RNConf, "Responsavel_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Responsavel_RNConf, "Responsavel_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 100.
	''' </summary>
	Public Overridable Property EncaminharReg_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EncaminharReg_RNConf, "EncaminharReg_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.EncaminharReg_RNConf, "EncaminharReg_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column that AddNew and GetInfoData copy without a null test. When the current row
	''' holds NULL here, GetInfoData still reads it through GetInteger.
	''' </summary>
	Public Overridable Property Processo_RNConf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Processo_RNConf, "Processo_RNConf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Processo_RNConf, "Processo_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Read and written through GetByte and SetByte. s_Onde_RNConf converts it with the Byte string
	''' helpers.
	''' </summary>
	Public Overridable Property Onde_RNConf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Onde_RNConf, "Onde_RNConf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Onde_RNConf, "Onde_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 8, the same size as UsrAlt_RNConf and
	''' UsrConcluiu_RNConf.
	''' </summary>
	Public Overridable Property UsrCad_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_RNConf, "UsrCad_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_RNConf, "UsrCad_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. AddNew and GetInfoData each copy it only after a null test.
	''' </summary>
	Public Overridable Property DtCad_RNConf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_RNConf, "DtCad_RNConf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtCad_RNConf, "DtCad_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column with a VarChar parameter of size 8, like UsrCad_RNConf.
	''' </summary>
	Public Overridable Property UsrAlt_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_RNConf, "UsrAlt_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_RNConf, "UsrAlt_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. It is copied independently of UsrAlt_RNConf, each with its own null test,
	''' so either can be NULL without the other.
	''' </summary>
	Public Overridable Property DtAlt_RNConf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_RNConf, "DtAlt_RNConf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_RNConf, "DtAlt_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column with an Int parameter, read and written through GetInteger and SetInteger.
	''' </summary>
	Public Overridable Property NumRelatorio_RNConf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumRelatorio_RNConf, "NumRelatorio_RNConf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumRelatorio_RNConf, "NumRelatorio_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column read through GetByte, with a TinyInt parameter.
	''' </summary>
	Public Overridable Property TipoApontamento_RNConf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoApontamento_RNConf, "TipoApontamento_RNConf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoApontamento_RNConf, "TipoApontamento_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column with an Int parameter.
	''' </summary>
	Public Overridable Property CodResp_RNConf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodResp_RNConf, "CodResp_RNConf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodResp_RNConf, "CodResp_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' The only Short column here, read through GetShort, with a SmallInt parameter. Like
	''' Processo_RNConf, AddNew and GetInfoData copy it without a null test.
	''' </summary>
	Public Overridable Property Emp_RNConf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Emp_RNConf, "Emp_RNConf"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Emp_RNConf, "Emp_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column with a TinyInt parameter.
	''' </summary>
	Public Overridable Property Anexos_RNConf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RNConf, "Anexos_RNConf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_RNConf, "Anexos_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' This column is spelled "NumNConfPai_RnConf", with "Rn" instead of "RN". Every literal for it
	''' in this file uses that spelling and must keep matching the others.
	''' </summary>
	Public Overridable Property NumNConfPai_RnConf() As Integer
		Get
			' The MyFields slot, the ColumnNames constant and the WhereClause, AggregateClause and
			' JoinClause members for this column all carry the same "Rn" spelling.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNConfPai_RnConf, "NumNConfPai_RnConf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumNConfPai_RnConf, "NumNConfPai_RnConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column with a TinyInt parameter.
	''' </summary>
	Public Overridable Property Concluida_RNConf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Concluida_RNConf, "Concluida_RNConf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Concluida_RNConf, "Concluida_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column with a VarChar parameter of size 8.
	''' </summary>
	Public Overridable Property UsrConcluiu_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrConcluiu_RNConf, "UsrConcluiu_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrConcluiu_RNConf, "UsrConcluiu_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. Its null test in AddNew and GetInfoData keeps a missing date as NULL.
	''' </summary>
	Public Overridable Property DtConcluiu_RNConf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtConcluiu_RNConf, "DtConcluiu_RNConf"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtConcluiu_RNConf, "DtConcluiu_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 30.
	''' </summary>
	Public Overridable Property CodCateg_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCateg_RNConf, "CodCateg_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCateg_RNConf, "CodCateg_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column with an Int parameter.
	''' </summary>
	Public Overridable Property NumVtwf_RNConf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_RNConf, "NumVtwf_RNConf"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_RNConf, "NumVtwf_RNConf"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with size 150.
	''' </summary>
	Public Overridable Property Origem_RNConf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Origem_RNConf, "Origem_RNConf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Origem_RNConf, "Origem_RNConf"), Value)
		End Set
	End Property

	#End Region

	#Region "String Properties"

	''' <summary>
	''' The s_ properties map NULL to and from the empty string. A null column reads as "", and
	''' assigning "" stores NULL. VB's = operator treats Nothing as equal to "", so assigning
	''' Nothing also stores NULL.
	''' </summary>
	Public Overridable Property s_Num_RNConf() As String
		Get
			' The null test uses the column name directly, so a NULL never reaches
			' GetIntegerAsString.
			If MyBase.IsColumnNull("Num_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RNConf, "Num_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			' A blank such as " " is not equal to String.Empty, so it skips the NULL branch and
			' goes on to the converter.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_RNConf")
			Else
				' The text goes through SetIntegerAsString and then through the typed property, so
				' it uses the same GetField slot as a direct assignment. For example, "15" is
				' handed to the helper and its result stored, while "" clears the column instead.
				' This also lets the key column be set to NULL.
				Num_RNConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtOcorrencia_RNConf() As String
		Get
			' Uses the DateTime string helpers in both directions. A NULL is reported as "" before
			' any conversion is tried.
			If MyBase.IsColumnNull("DtOcorrencia_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtOcorrencia_RNConf, "DtOcorrencia_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtOcorrencia_RNConf")
			Else
				' The converted DateTime is stored through DtOcorrencia_RNConf, so it takes the
				' same path as a typed assignment.
				DtOcorrencia_RNConf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Through this property a string column can never be stored as an empty string. "" and NULL
	''' read back the same.
	''' </summary>
	Public Overridable Property s_Local_RNConf() As String
		Get
			' The name passed to IsColumnNull must match the literal given to GetField below, or
			' the null test and the read would look at different columns.
			If MyBase.IsColumnNull("Local_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Local_RNConf, "Local_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Local_RNConf")
			Else
				' Even a string column goes through SetStringAsString before its typed setter, the
				' same path the numeric columns use.
				Local_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descri_RNConf() As String
		Get
			' Applies the empty-equals-NULL rule to the NText column as well.
			If MyBase.IsColumnNull("Descri_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descri_RNConf, "Descri_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Descri_RNConf")
			Else
				' Any non-empty text, however long, is handed to SetStringAsString and then to
				' Descri_RNConf.
				Descri_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Responsavel_RNConf() As String
		Get
			' String column. NULL and "" are indistinguishable when read through this property.
			If MyBase.IsColumnNull("Responsavel_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Responsavel_RNConf, "Responsavel_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Responsavel_RNConf")
			Else
				' Stored through Responsavel_RNConf after conversion by SetStringAsString.
				Responsavel_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EncaminharReg_RNConf() As String
		Get
			' Same pattern. The literal name appears three times in this property and must match
			' in each.
			If MyBase.IsColumnNull("EncaminharReg_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EncaminharReg_RNConf, "EncaminharReg_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EncaminharReg_RNConf")
			Else
				' Non-empty text reaches the column through EncaminharReg_RNConf.
				EncaminharReg_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Processo_RNConf() As String
		Get
			' Integer column through the Integer string helpers.
			If MyBase.IsColumnNull("Processo_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Processo_RNConf, "Processo_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Processo_RNConf")
			Else
				' A numeric string goes through SetIntegerAsString and is stored through
				' Processo_RNConf.
				Processo_RNConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Onde_RNConf() As String
		Get
			' Byte column through GetByteAsString.
			If MyBase.IsColumnNull("Onde_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Onde_RNConf, "Onde_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Onde_RNConf")
			Else
				' The string is converted by SetByteAsString before Onde_RNConf stores it.
				Onde_RNConf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_RNConf() As String
		Get
			' String column. Reading it never returns Nothing, only "" or the stored text.
			If MyBase.IsColumnNull("UsrCad_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_RNConf, "UsrCad_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_RNConf")
			Else
				' Assigning "" clears the column, so an empty user name cannot be stored through
				' this property.
				UsrCad_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtCad_RNConf() As String
		Get
			' DateTime column through the DateTime string helpers.
			If MyBase.IsColumnNull("DtCad_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_RNConf, "DtCad_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtCad_RNConf")
			Else
				' The converted date is written through DtCad_RNConf.
				DtCad_RNConf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_RNConf() As String
		Get
			' String column with the usual NULL-to-"" read.
			If MyBase.IsColumnNull("UsrAlt_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_RNConf, "UsrAlt_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_RNConf")
			Else
				' Stored through UsrAlt_RNConf after SetStringAsString.
				UsrAlt_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtAlt_RNConf() As String
		Get
			' DateTime column through the DateTime string helpers.
			If MyBase.IsColumnNull("DtAlt_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_RNConf, "DtAlt_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtAlt_RNConf")
			Else
				' The converted date is written through DtAlt_RNConf.
				DtAlt_RNConf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumRelatorio_RNConf() As String
		Get
			' Integer column through the Integer string helpers.
			If MyBase.IsColumnNull("NumRelatorio_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRelatorio_RNConf, "NumRelatorio_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumRelatorio_RNConf")
			Else
				' Numeric text goes through SetIntegerAsString into NumRelatorio_RNConf.
				NumRelatorio_RNConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoApontamento_RNConf() As String
		Get
			' Byte column through GetByteAsString.
			If MyBase.IsColumnNull("TipoApontamento_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoApontamento_RNConf, "TipoApontamento_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoApontamento_RNConf")
			Else
				' Converted by SetByteAsString and stored through TipoApontamento_RNConf.
				TipoApontamento_RNConf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodResp_RNConf() As String
		Get
			' Integer column through the Integer string helpers.
			If MyBase.IsColumnNull("CodResp_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodResp_RNConf, "CodResp_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodResp_RNConf")
			Else
				' Numeric text goes through SetIntegerAsString into CodResp_RNConf.
				CodResp_RNConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Emp_RNConf() As String
		Get
			' The only column read through GetShortAsString.
			If MyBase.IsColumnNull("Emp_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_RNConf, "Emp_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Emp_RNConf")
			Else
				' Text is converted by SetShortAsString and stored through Emp_RNConf.
				Emp_RNConf = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_RNConf() As String
		Get
			' Byte column through GetByteAsString.
			If MyBase.IsColumnNull("Anexos_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_RNConf, "Anexos_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexos_RNConf")
			Else
				' Converted by SetByteAsString and stored through Anexos_RNConf.
				Anexos_RNConf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNConfPai_RnConf() As String
		Get
			' Uses the "Rn" spelling in both literals, like the typed property.
			If MyBase.IsColumnNull("NumNConfPai_RnConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNConfPai_RnConf, "NumNConfPai_RnConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumNConfPai_RnConf")
			Else
				' Numeric text goes through SetIntegerAsString into NumNConfPai_RnConf.
				NumNConfPai_RnConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Concluida_RNConf() As String
		Get
			' Byte column through GetByteAsString.
			If MyBase.IsColumnNull("Concluida_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Concluida_RNConf, "Concluida_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Concluida_RNConf")
			Else
				' Converted by SetByteAsString and stored through Concluida_RNConf.
				Concluida_RNConf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrConcluiu_RNConf() As String
		Get
			' String column with the usual NULL-to-"" read.
			If MyBase.IsColumnNull("UsrConcluiu_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrConcluiu_RNConf, "UsrConcluiu_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrConcluiu_RNConf")
			Else
				' Stored through UsrConcluiu_RNConf after SetStringAsString.
				UsrConcluiu_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtConcluiu_RNConf() As String
		Get
			' DateTime column through the DateTime string helpers.
			If MyBase.IsColumnNull("DtConcluiu_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtConcluiu_RNConf, "DtConcluiu_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DtConcluiu_RNConf")
			Else
				' The converted date is written through DtConcluiu_RNConf.
				DtConcluiu_RNConf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCateg_RNConf() As String
		Get
			' String column with the usual NULL-to-"" read.
			If MyBase.IsColumnNull("CodCateg_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCateg_RNConf, "CodCateg_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodCateg_RNConf")
			Else
				' Stored through CodCateg_RNConf after SetStringAsString.
				CodCateg_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVtwf_RNConf() As String
		Get
			' Integer column through the Integer string helpers.
			If MyBase.IsColumnNull("NumVtwf_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_RNConf, "NumVtwf_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumVtwf_RNConf")
			Else
				' Numeric text goes through SetIntegerAsString into NumVtwf_RNConf.
				NumVtwf_RNConf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_RNConf() As String
		Get
			' Last of the string-form properties. It follows the same NULL-to-"" read.
			If MyBase.IsColumnNull("Origem_RNConf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_RNConf, "Origem_RNConf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Origem_RNConf")
			Else
				' Stored through Origem_RNConf after SetStringAsString.
				Origem_RNConf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region

	''' <summary>
	''' Created on first access and then kept. Conditions built through it stay on this entity's
	''' query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			' Passing Me ties the clause to this entity. Its TearOff therefore registers
			' conditions on this entity's Query under this entity's QuerySource.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on first access and kept, like Where. Aggregates stay on the query until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			' The clause keeps a reference to this entity and adds its aggregates to this entity's
			' Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Overrides the base hook for the insert statement. A new command and a new set of parameter
	''' objects are built on every call, so nothing carries over from one insert to the next.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' Collects "[column]," for each non-key parameter.
		Dim sbColunas As New System.Text.StringBuilder()
		' Collects one "?," for each non-key parameter. Both builders grow in the same iterations,
		' so the column list and the placeholder list always have the same count.
		Dim sbValores As New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' After this call the collection holds 24 parameters in CreateParameters order.
		CreateParameters(cmd)

		' Walks the parameters in append order, which becomes the INSERT column order.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Num_RNConf is the identity column (see GetIdentityField), so it is left out of the
			' column list and the database assigns it.
			If param.Name <> Parameters.Num_RNConf.Name Then
				' For the first parameter, "@DtOcorrencia_RNConf", this step and the two after it
				' put "[DtOcorrencia_RNConf]," in sbColunas, and the next line puts "?," in
				' sbValores.
				sbColunas.Append("[")
				' Parameter names are column names with a leading "@". For example,
				' "@Local_RNConf" yields the column "[Local_RNConf]". Every name in Parameters
				' must keep that form, or the INSERT lists a column that does not exist.
				sbColunas.Append(param.Name.Replace("@", ""))
				sbColunas.Append("],")
				' Each placeholder lines up with the column appended just before it.
				sbValores.Append("?,")
			End If
		Next

		' The key is marked as output only after the loop, so the loop treats it like any other
		' parameter and skips it by name. The output direction lets the value selected from
		' SCOPE_IDENTITY() come back in this parameter.
		cmd.Parameters(Parameters.Num_RNConf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' The statement has 24 positional placeholders. The first 23 sit in VALUES, one per
		' non-key parameter, in the order CreateParameters appended them. The last one sits in
		' "SELECT ? = SCOPE_IDENTITY()". ADODB binds "?" by position, so that final placeholder
		' pairs with Num_RNConf only because Num_RNConf is the last parameter appended.
		' ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]".
		' Neither builder is ever empty, because 23 non-key parameters are always appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1), "?")
		' Only the text, type and parameters are set here. No connection is attached in this
		' method.
		Return cmd
	End Function

	''' <summary>
	''' Parameters are rebuilt on each call, as in GetInsertCommand. No direction is changed here,
	''' so Num_RNConf keeps whatever direction CriaADODBAParameter gave it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Update uses the same 24 parameters in the same order as insert, key last. The statement
		' text is produced by GetSQLUpdate from that collection, so changes to CreateParameters
		' reach it too.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Deletes by key alone, so the command carries one parameter instead of the 24 used by insert
	''' and update.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Deleting needs only the key, so no other column parameter is appended.
		cmd.Parameters.Append(Parameters.Num_RNConf)
		' CriaDeclaracaoParametros works from the command's parameters, so the key parameter has
		' to be appended before this line. The DELETE text is then appended to what it returns.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' After the declarations the text reads "DELETE FROM [RegistroNaoConformidade] WHERE "
		' followed by the key predicate from the base class.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Private and used only by the insert and update builders. Each Parameters read creates a new
	''' parameter, so the two commands never share parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' This append order sets both the column order of the generated INSERT list and the
		' positional order the "?" placeholders bind to. Insert and update share it.
		cmd.Parameters.Append(Parameters.DtOcorrencia_RNConf)
		' Second parameter, so its "?" is the second placeholder in VALUES.
		cmd.Parameters.Append(Parameters.Local_RNConf)
		cmd.Parameters.Append(Parameters.Descri_RNConf)
		cmd.Parameters.Append(Parameters.Responsavel_RNConf)
		cmd.Parameters.Append(Parameters.EncaminharReg_RNConf)
		cmd.Parameters.Append(Parameters.Processo_RNConf)
		cmd.Parameters.Append(Parameters.Onde_RNConf)
		cmd.Parameters.Append(Parameters.UsrCad_RNConf)
		cmd.Parameters.Append(Parameters.DtCad_RNConf)
		cmd.Parameters.Append(Parameters.UsrAlt_RNConf)
		cmd.Parameters.Append(Parameters.DtAlt_RNConf)
		cmd.Parameters.Append(Parameters.NumRelatorio_RNConf)
		cmd.Parameters.Append(Parameters.TipoApontamento_RNConf)
		cmd.Parameters.Append(Parameters.CodResp_RNConf)
		cmd.Parameters.Append(Parameters.Emp_RNConf)
		cmd.Parameters.Append(Parameters.Anexos_RNConf)
		' The "Rn" spelling reaches the INSERT column list through the parameter name, so it must
		' match the table column exactly.
		cmd.Parameters.Append(Parameters.NumNConfPai_RnConf)
		cmd.Parameters.Append(Parameters.Concluida_RNConf)
		cmd.Parameters.Append(Parameters.UsrConcluiu_RNConf)
		cmd.Parameters.Append(Parameters.DtConcluiu_RNConf)
		cmd.Parameters.Append(Parameters.CodCateg_RNConf)
		cmd.Parameters.Append(Parameters.NumVtwf_RNConf)
		' Twenty-third and last non-key parameter. Its "?" ends the VALUES list.
		cmd.Parameters.Append(Parameters.Origem_RNConf)
		' Num_RNConf must stay last. GetInsertCommand leaves it out of the column list and relies
		' on it being the final positional parameter, so it binds to the SCOPE_IDENTITY
		' placeholder. Moving it earlier would pair every later "?" in VALUES with the wrong
		' parameter.
		cmd.Parameters.Append(Parameters.Num_RNConf)
	End Sub

	''' <summary>
	''' Num_RNConf is the only key column. GetIdentityField names the same column as the identity,
	''' which is why insert never writes it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' One-element array. LoadByPrimaryKey, Delete(Integer) and the search object in
		' Delete(Info) fill only Num_RNConf, so they depend on this single-column key.
		Return New String() {"Num_RNConf"}
	End Function

	''' <summary>
	''' The identity column is also the key, so the value the database assigns on insert becomes the
	''' row's key.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_RNConf"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each call
	''' costs up to Index moves. Out-of-range values are clamped, never raised. Index 0 or negative
	''' lands on the first row. An Index at or above RowCount steps RowCount - 1 times, which goes
	''' to the last row. Example with RowCount 5: Index 2 makes two MoveNext calls and lands on the
	''' third row, while Index 9 makes four.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Loop counter shared by both stepping loops.
		Dim i As Integer
		' This branch covers both an index past the end and an empty set.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 moves. With RowCount 1 the range 0
			' To -1 is empty, so the cursor stays on the only row.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			' Exit Sub keeps the branches below from rewinding again and undoing the moves.
			Exit Sub
		End If
		' This check comes after the upper bound. With RowCount 0, any Index of 0 or above has
		' already taken the first branch with zero moves, so only a negative Index reaches here.
		If Index <= 0 Then
			' Rewind alone leaves the cursor on the first row, which is where every negative Index
			' lands.
			MyBase.Rewind()
			Exit Sub
		End If
		' From here on, Index lies between 1 and RowCount - 1.
		MyBase.Rewind()
		' Counts moves from the first row. For Index 3, i runs 0, 1 and 2, so three MoveNext calls
		' land on the fourth row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created on first access and handed to the query once through SetJoins, so entity and query
	''' share one list. Later accesses return that list without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only inside this branch, so it is called at most once for each entity.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' AddNew, Insert and Alter call this first, so an exception raised here stops the change
	''' before anything is copied or written.
	''' </summary>
	Private Sub ValidaDados(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo)
		Try
			ValidaDadosNotNull(objRegistroNaoConformidadeInfo)
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack trace, so callers
			' see where validation raised it.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_RNConf As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo)
		Dim sMensagem As String = ""
		Try
			If sMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", sMensagem)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies a data object into a row of this entity. When rows are already loaded, the row with
	''' the same key is looked up first and overwritten if found. A new row is added only when no
	''' loaded row matches. Num_RNConf is never copied, so a found row keeps its key and a new row's
	''' key is left to the identity column.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo)
		Try
			' Runs before any row is found or added, so an object rejected here leaves the loaded
			' rows untouched.
			ValidaDados(objRegistroNaoConformidadeInfo)
			' With no rows loaded, FindByPrimaryKey is skipped and a new row is always added.
			If MyBase.RowCount <> 0 Then
				' The caller's own data object serves as the search key. With Num_RNConf as the
				' only key column, that value decides the match.
				MyBase.FindByPrimaryKey(objRegistroNaoConformidadeInfo)
				' EOF after the search means no loaded row has that key.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' A new row is appended only on a miss. On a hit the cursor stays on the
					' match, and the assignments below overwrite it.
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to match, so FindByPrimaryKey is not
				' called.
				MyBase.AddNew()
			End If

			' For each nullable column, a null in the data object becomes a null column here
			' instead of being read through the typed getter. This way NULL survives the copy.
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtOcorrencia_RNConf) Then
				' The name comes from the data object's ColumnNames(). It must equal this entity's
				' column name, or the wrong column would be cleared.
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtOcorrencia_RNConf)
			Else
				' Goes through the entity's typed property, and so through SetDateTime on the
				' current row.
				DtOcorrencia_RNConf = objRegistroNaoConformidadeInfo.DtOcorrencia_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Local_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Local_RNConf)
			Else
				' Copied through Local_RNConf only when the data object holds a value.
				Local_RNConf = objRegistroNaoConformidadeInfo.Local_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Descri_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Descri_RNConf)
			Else
				' The NText column follows the same copy-or-clear rule.
				Descri_RNConf = objRegistroNaoConformidadeInfo.Descri_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Responsavel_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Responsavel_RNConf)
			Else
				' Copied through Responsavel_RNConf only when the data object holds a value.
				Responsavel_RNConf = objRegistroNaoConformidadeInfo.Responsavel_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().EncaminharReg_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().EncaminharReg_RNConf)
			Else
				EncaminharReg_RNConf = objRegistroNaoConformidadeInfo.EncaminharReg_RNConf
			End If
			' Processo_RNConf is copied with no null check, unlike the columns around it. The row
			' always receives whatever the data object's getter returns, even when that column is
			' null in the data object.
			Processo_RNConf = objRegistroNaoConformidadeInfo.Processo_RNConf
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Onde_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Onde_RNConf)
			Else
				' Byte column copied only when the data object holds a value.
				Onde_RNConf = objRegistroNaoConformidadeInfo.Onde_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrCad_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrCad_RNConf)
			Else
				' Copied only when not null. The data object's null state, not an empty string,
				' decides the branch.
				UsrCad_RNConf = objRegistroNaoConformidadeInfo.UsrCad_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtCad_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtCad_RNConf)
			Else
				' Copied through DtCad_RNConf only when the data object holds a date.
				DtCad_RNConf = objRegistroNaoConformidadeInfo.DtCad_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrAlt_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrAlt_RNConf)
			Else
				' Copied only when not null, independently of DtAlt_RNConf.
				UsrAlt_RNConf = objRegistroNaoConformidadeInfo.UsrAlt_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtAlt_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtAlt_RNConf)
			Else
				DtAlt_RNConf = objRegistroNaoConformidadeInfo.DtAlt_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumRelatorio_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumRelatorio_RNConf)
			Else
				NumRelatorio_RNConf = objRegistroNaoConformidadeInfo.NumRelatorio_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().TipoApontamento_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().TipoApontamento_RNConf)
			Else
				TipoApontamento_RNConf = objRegistroNaoConformidadeInfo.TipoApontamento_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().CodResp_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().CodResp_RNConf)
			Else
				CodResp_RNConf = objRegistroNaoConformidadeInfo.CodResp_RNConf
			End If
			' Emp_RNConf has no null check either, same as Processo_RNConf.
			Emp_RNConf = objRegistroNaoConformidadeInfo.Emp_RNConf
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Anexos_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Anexos_RNConf)
			Else
				Anexos_RNConf = objRegistroNaoConformidadeInfo.Anexos_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumNConfPai_RnConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumNConfPai_RnConf)
			Else
				' Uses the "Rn" spelling on both sides of the copy.
				NumNConfPai_RnConf = objRegistroNaoConformidadeInfo.NumNConfPai_RnConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Concluida_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Concluida_RNConf)
			Else
				Concluida_RNConf = objRegistroNaoConformidadeInfo.Concluida_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrConcluiu_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().UsrConcluiu_RNConf)
			Else
				UsrConcluiu_RNConf = objRegistroNaoConformidadeInfo.UsrConcluiu_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtConcluiu_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().DtConcluiu_RNConf)
			Else
				DtConcluiu_RNConf = objRegistroNaoConformidadeInfo.DtConcluiu_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().CodCateg_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().CodCateg_RNConf)
			Else
				CodCateg_RNConf = objRegistroNaoConformidadeInfo.CodCateg_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumVtwf_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().NumVtwf_RNConf)
			Else
				NumVtwf_RNConf = objRegistroNaoConformidadeInfo.NumVtwf_RNConf
			End If
			If objRegistroNaoConformidadeInfo.IsColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Origem_RNConf) Then
				MyBase.SetColumnNull(objRegistroNaoConformidadeInfo.ColumnNames().Origem_RNConf)
			Else
				' Last copy. At this point the current row holds every non-key column from the
				' data object, apart from the two copied without a null test.
				Origem_RNConf = objRegistroNaoConformidadeInfo.Origem_RNConf
			End If
		Catch ex As Exception
			' Any failure above, in validation, search or a setter, reaches the caller with its
			' original stack.
			Throw
		End Try
	End Sub

	''' <summary>
	''' The returned key is read from the data object after the base insert. It is whatever the base
	''' call left in Num_RNConf.
	''' </summary>
	Public Overloads Function Insert(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo) As Integer
		Try
			' If validation fails, the base insert is skipped entirely.
			ValidaDados(objRegistroNaoConformidadeInfo)
			' The same data object goes to the base insert, and the next line reads Num_RNConf
			' back from it.
			MyBase.Insert(objRegistroNaoConformidadeInfo)
			Return objRegistroNaoConformidadeInfo.Num_RNConf
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same validate-then-delegate shape as Insert, but with no value returned.
	''' </summary>
	Public Overloads Sub Alter(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo)
		Try
			ValidaDados(objRegistroNaoConformidadeInfo)
			' The base method receives the caller's data object unchanged by this class.
			MyBase.Alter(objRegistroNaoConformidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a data object holding only the key and delegates to the other overload, so both
	''' overloads follow the same path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_RNConf As Integer)
		Try
			' The same check runs again inside the Info overload called below.
			ValidaDELETE(Num_RNConf)
			' Only the key is set. Every other field keeps its initial state.
			Dim objInfo As New RegistroNaoConformidadeInfo()
			objInfo.Num_RNConf = Num_RNConf
			' Resolves to the RegistroNaoConformidadeInfo overload, because objInfo has that type.
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the record through the base class. It then removes the same row from the loaded rows
	''' if it is there, so the in-memory set stays in step with the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objRegistroNaoConformidadeInfo As RegistroNaoConformidadeInfo)
		Try
			ValidaDELETE(objRegistroNaoConformidadeInfo.Num_RNConf)
			' Runs first. If it throws, the Catch rethrows and the loaded rows are left as they
			' were.
			MyBase.Delete(objRegistroNaoConformidadeInfo)
			' An empty set has no local row to remove, so the save, search and restore are
			' skipped.
			If MyBase.RowCount <> 0 Then
				' The search below moves the cursor, so position and filter are saved first and
				' restored afterwards. Without this, the caller's cursor and filter would be left
				' wherever the search put them.
				MyBase.ArmazenarPosicaoEFiltro()
				' The search object carries only the key taken from the caller's object.
				Dim objInfo As New RegistroNaoConformidadeInfo()
				' The search object gets only the key, so the caller's other values do not travel
				' into FindByPrimaryKey.
				objInfo.Num_RNConf = objRegistroNaoConformidadeInfo.Num_RNConf
				' Either moves the cursor to the matching row or leaves EOF set.
				MyBase.FindByPrimaryKey(objInfo)
				' EOF here means the key is not among the loaded rows. The base delete above has
				' already run either way.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Both calls use adAffectCurrent, so they touch only the row just found and no
					' other pending change.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Runs right after the local delete, while the cursor is still on the deleted
					' row.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a match was found, so a stored position is always restored.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new data object. It never returns Nothing: with no row to
	''' copy, the object comes back with every field in its initial state.
	''' </summary>
	Public Function GetInfoData() As RegistroNaoConformidadeInfo
		' Created before the row check, which is why the no-row case still returns an object.
		Dim objInfo As New RegistroNaoConformidadeInfo()
		' The copy is skipped when EOF or BOF is set, which for an ADO recordset means it has no
		' current row. Either one alone skips it.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The key is copied without a null check.
			objInfo.Num_RNConf = Num_RNConf
			' A null column leaves the data object's field untouched.
			If Not MyBase.IsColumnNull("DtOcorrencia_RNConf") Then
				' The date is read through GetDateTime only after IsColumnNull has ruled out NULL.
				objInfo.DtOcorrencia_RNConf = DtOcorrencia_RNConf
			End If
			If Not MyBase.IsColumnNull("Local_RNConf") Then
				' Copied only when the column holds a value, so a NULL stays unset on the data
				' object.
				objInfo.Local_RNConf = Local_RNConf
			End If
			If Not MyBase.IsColumnNull("Descri_RNConf") Then
				objInfo.Descri_RNConf = Descri_RNConf
			End If
			If Not MyBase.IsColumnNull("Responsavel_RNConf") Then
				objInfo.Responsavel_RNConf = Responsavel_RNConf
			End If
			If Not MyBase.IsColumnNull("EncaminharReg_RNConf") Then
				objInfo.EncaminharReg_RNConf = EncaminharReg_RNConf
			End If
			' Processo_RNConf, and Emp_RNConf further down, are copied without a null check,
			' matching AddNew.
			objInfo.Processo_RNConf = Processo_RNConf
			If Not MyBase.IsColumnNull("Onde_RNConf") Then
				' Byte column copied only when not null.
				objInfo.Onde_RNConf = Onde_RNConf
			End If
			If Not MyBase.IsColumnNull("UsrCad_RNConf") Then
				objInfo.UsrCad_RNConf = UsrCad_RNConf
			End If
			If Not MyBase.IsColumnNull("DtCad_RNConf") Then
				' Date copied only when not null.
				objInfo.DtCad_RNConf = DtCad_RNConf
			End If
			If Not MyBase.IsColumnNull("UsrAlt_RNConf") Then
				objInfo.UsrAlt_RNConf = UsrAlt_RNConf
			End If
			If Not MyBase.IsColumnNull("DtAlt_RNConf") Then
				objInfo.DtAlt_RNConf = DtAlt_RNConf
			End If
			If Not MyBase.IsColumnNull("NumRelatorio_RNConf") Then
				objInfo.NumRelatorio_RNConf = NumRelatorio_RNConf
			End If
			If Not MyBase.IsColumnNull("TipoApontamento_RNConf") Then
				objInfo.TipoApontamento_RNConf = TipoApontamento_RNConf
			End If
			If Not MyBase.IsColumnNull("CodResp_RNConf") Then
				objInfo.CodResp_RNConf = CodResp_RNConf
			End If
			objInfo.Emp_RNConf = Emp_RNConf
			If Not MyBase.IsColumnNull("Anexos_RNConf") Then
				objInfo.Anexos_RNConf = Anexos_RNConf
			End If
			If Not MyBase.IsColumnNull("NumNConfPai_RnConf") Then
				' Uses the "Rn" spelling in both the null test and the copy.
				objInfo.NumNConfPai_RnConf = NumNConfPai_RnConf
			End If
			If Not MyBase.IsColumnNull("Concluida_RNConf") Then
				objInfo.Concluida_RNConf = Concluida_RNConf
			End If
			If Not MyBase.IsColumnNull("UsrConcluiu_RNConf") Then
				objInfo.UsrConcluiu_RNConf = UsrConcluiu_RNConf
			End If
			If Not MyBase.IsColumnNull("DtConcluiu_RNConf") Then
				objInfo.DtConcluiu_RNConf = DtConcluiu_RNConf
			End If
			If Not MyBase.IsColumnNull("CodCateg_RNConf") Then
				objInfo.CodCateg_RNConf = CodCateg_RNConf
			End If
			If Not MyBase.IsColumnNull("NumVtwf_RNConf") Then
				objInfo.NumVtwf_RNConf = NumVtwf_RNConf
			End If
			If Not MyBase.IsColumnNull("Origem_RNConf") Then
				' Last copy. Num_RNConf, Processo_RNConf and Emp_RNConf are the columns read
				' without a null test.
				objInfo.Origem_RNConf = Origem_RNConf
			End If
		End If
		Return objInfo
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read; nothing is cached in this class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_RNConf() As UAUADODB.Parameter
			Get
				' Names are the column names prefixed with "@". GetInsertCommand and
				' AddJoinCondition strip the "@" to recover the column name, so names here and
				' column names must stay in step.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_RNConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtOcorrencia_RNConf() As UAUADODB.Parameter
			Get
				' Fixed-size types such as DateTime and Int are created with size 0. Only the
				' VarChar and NText parameters carry a size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtOcorrencia_RNConf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Local_RNConf() As UAUADODB.Parameter
			Get
				' Size 50, the length given to this VarChar parameter.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Local_RNConf", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Descri_RNConf() As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 − 1, the largest NText length in characters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descri_RNConf", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Responsavel_RNConf() As UAUADODB.Parameter
			Get
				' Size 200 for this VarChar parameter.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Responsavel_RNConf", SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property EncaminharReg_RNConf() As UAUADODB.Parameter
			Get
				' Size 100 for this VarChar parameter.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EncaminharReg_RNConf", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Processo_RNConf() As UAUADODB.Parameter
			Get
				' Int with size 0, like every Int parameter in this class.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Processo_RNConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Onde_RNConf() As UAUADODB.Parameter
			Get
				' TinyInt holds 0 to 255, matching the Byte property Onde_RNConf.
				' TipoApontamento_RNConf, Anexos_RNConf and Concluida_RNConf use the same pairing.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Onde_RNConf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_RNConf() As UAUADODB.Parameter
			Get
				' Size 8, shared by the three user columns UsrCad, UsrAlt and UsrConcluiu.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_RNConf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtCad_RNConf() As UAUADODB.Parameter
			Get
				' DateTime with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtCad_RNConf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_RNConf() As UAUADODB.Parameter
			Get
				' VarChar 8, like UsrCad_RNConf.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RNConf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlt_RNConf() As UAUADODB.Parameter
			Get
				' DateTime with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtAlt_RNConf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRelatorio_RNConf() As UAUADODB.Parameter
			Get
				' Int with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRelatorio_RNConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoApontamento_RNConf() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoApontamento_RNConf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodResp_RNConf() As UAUADODB.Parameter
			Get
				' Int with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodResp_RNConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Emp_RNConf() As UAUADODB.Parameter
			Get
				' SmallInt holds −32768 to 32767, matching the Short property Emp_RNConf.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Emp_RNConf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_RNConf() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_RNConf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNConfPai_RnConf() As UAUADODB.Parameter
			Get
				' The name keeps the "Rn" spelling. GetInsertCommand strips the "@" and uses the
				' rest as the column name.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumNConfPai_RnConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Concluida_RNConf() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Concluida_RNConf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrConcluiu_RNConf() As UAUADODB.Parameter
			Get
				' VarChar 8, like the other user columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConcluiu_RNConf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DtConcluiu_RNConf() As UAUADODB.Parameter
			Get
				' DateTime with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtConcluiu_RNConf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCateg_RNConf() As UAUADODB.Parameter
			Get
				' VarChar 30.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCateg_RNConf", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property NumVtwf_RNConf() As UAUADODB.Parameter
			Get
				' Int with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVtwf_RNConf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Origem_RNConf() As UAUADODB.Parameter
			Get
				' VarChar 150. This is the last parameter in CreateParameters order before the
				' key.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Origem_RNConf", SqlDbType.VarChar, 150)
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' A COM-visible copy of the names in ColumnNames, exposed as instance properties.
	''' ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> _
	Public Class RegistroNaoConformidadeColumnNames

		''' <summary>
		''' COM clients need a public parameterless constructor to create this class.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Instance counterpart of ColumnNames.Num_RNConf. The two literals must stay equal.
		''' </summary>
		Public ReadOnly Property Num_RNConf() As String
			Get
				Return "Num_RNConf"
			End Get
		End Property

		Public ReadOnly Property DtOcorrencia_RNConf() As String
			Get
				' Returns the same text as the DtOcorrencia_RNConf constant.
				Return "DtOcorrencia_RNConf"
			End Get
		End Property

		Public ReadOnly Property Local_RNConf() As String
			Get
				Return "Local_RNConf"
			End Get
		End Property

		Public ReadOnly Property Descri_RNConf() As String
			Get
				Return "Descri_RNConf"
			End Get
		End Property

		Public ReadOnly Property Responsavel_RNConf() As String
			Get
				Return "Responsavel_RNConf"
			End Get
		End Property

		Public ReadOnly Property EncaminharReg_RNConf() As String
			Get
				Return "EncaminharReg_RNConf"
			End Get
		End Property

		Public ReadOnly Property Processo_RNConf() As String
			Get
				Return "Processo_RNConf"
			End Get
		End Property

		Public ReadOnly Property Onde_RNConf() As String
			Get
				Return "Onde_RNConf"
			End Get
		End Property

		Public ReadOnly Property UsrCad_RNConf() As String
			Get
				' Returns the same text as the UsrCad_RNConf constant.
				Return "UsrCad_RNConf"
			End Get
		End Property

		Public ReadOnly Property DtCad_RNConf() As String
			Get
				Return "DtCad_RNConf"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RNConf() As String
			Get
				Return "UsrAlt_RNConf"
			End Get
		End Property

		Public ReadOnly Property DtAlt_RNConf() As String
			Get
				Return "DtAlt_RNConf"
			End Get
		End Property

		Public ReadOnly Property NumRelatorio_RNConf() As String
			Get
				Return "NumRelatorio_RNConf"
			End Get
		End Property

		Public ReadOnly Property TipoApontamento_RNConf() As String
			Get
				Return "TipoApontamento_RNConf"
			End Get
		End Property

		Public ReadOnly Property CodResp_RNConf() As String
			Get
				Return "CodResp_RNConf"
			End Get
		End Property

		Public ReadOnly Property Emp_RNConf() As String
			Get
				Return "Emp_RNConf"
			End Get
		End Property

		Public ReadOnly Property Anexos_RNConf() As String
			Get
				Return "Anexos_RNConf"
			End Get
		End Property

		Public ReadOnly Property NumNConfPai_RnConf() As String
			Get
				' Keeps the "Rn" spelling, like the constant and the typed property.
				Return "NumNConfPai_RnConf"
			End Get
		End Property

		Public ReadOnly Property Concluida_RNConf() As String
			Get
				Return "Concluida_RNConf"
			End Get
		End Property

		Public ReadOnly Property UsrConcluiu_RNConf() As String
			Get
				Return "UsrConcluiu_RNConf"
			End Get
		End Property

		Public ReadOnly Property DtConcluiu_RNConf() As String
			Get
				Return "DtConcluiu_RNConf"
			End Get
		End Property

		Public ReadOnly Property CodCateg_RNConf() As String
			Get
				Return "CodCateg_RNConf"
			End Get
		End Property

		Public ReadOnly Property NumVtwf_RNConf() As String
			Get
				Return "NumVtwf_RNConf"
			End Get
		End Property

		Public ReadOnly Property Origem_RNConf() As String
			Get
				' Last of the COM-visible names. It matches ColumnNames.Origem_RNConf.
				Return "Origem_RNConf"
			End Get
		End Property

	End Class

	''' <summary>
	''' The values must match the table's column names, the property literals above, and the
	''' Parameters names without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Const values are copied into calling code at compile time. After a rename, callers in
		''' other assemblies keep the old text until they are rebuilt.
		''' </summary>
		Public Const Num_RNConf As String = "Num_RNConf"
		Public Const DtOcorrencia_RNConf As String = "DtOcorrencia_RNConf"
		Public Const Local_RNConf As String = "Local_RNConf"
		Public Const Descri_RNConf As String = "Descri_RNConf"
		Public Const Responsavel_RNConf As String = "Responsavel_RNConf"
		Public Const EncaminharReg_RNConf As String = "EncaminharReg_RNConf"
		Public Const Processo_RNConf As String = "Processo_RNConf"
		Public Const Onde_RNConf As String = "Onde_RNConf"
		Public Const UsrCad_RNConf As String = "UsrCad_RNConf"
		Public Const DtCad_RNConf As String = "DtCad_RNConf"
		Public Const UsrAlt_RNConf As String = "UsrAlt_RNConf"
		Public Const DtAlt_RNConf As String = "DtAlt_RNConf"
		Public Const NumRelatorio_RNConf As String = "NumRelatorio_RNConf"
		Public Const TipoApontamento_RNConf As String = "TipoApontamento_RNConf"
		Public Const CodResp_RNConf As String = "CodResp_RNConf"
		Public Const Emp_RNConf As String = "Emp_RNConf"
		Public Const Anexos_RNConf As String = "Anexos_RNConf"
		''' <summary>
		''' Keeps the "Rn" spelling, which TearOff, JoinClause and WhereClause use as their key.
		''' </summary>
		Public Const NumNConfPai_RnConf As String = "NumNConfPai_RnConf"
		Public Const Concluida_RNConf As String = "Concluida_RNConf"
		Public Const UsrConcluiu_RNConf As String = "UsrConcluiu_RNConf"
		Public Const DtConcluiu_RNConf As String = "DtConcluiu_RNConf"
		Public Const CodCateg_RNConf As String = "CodCateg_RNConf"
		Public Const NumVtwf_RNConf As String = "NumVtwf_RNConf"
		Public Const Origem_RNConf As String = "Origem_RNConf"
	End Class
	#End Region

	#Region "MyFields"
	''' <summary>
	''' One Field slot per column, each passed to GetField together with the column name by the
	''' typed properties. The slots start as Nothing.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Passed to GetField only by the Num_RNConf and s_Num_RNConf accessors.
		''' </summary>
		Private _Num_RNConf As UAUADODB.Field
		Private _DtOcorrencia_RNConf As UAUADODB.Field
		Private _Local_RNConf As UAUADODB.Field
		Private _Descri_RNConf As UAUADODB.Field
		Private _Responsavel_RNConf As UAUADODB.Field
		Private _EncaminharReg_RNConf As UAUADODB.Field
		Private _Processo_RNConf As UAUADODB.Field
		Private _Onde_RNConf As UAUADODB.Field
		Private _UsrCad_RNConf As UAUADODB.Field
		Private _DtCad_RNConf As UAUADODB.Field
		Private _UsrAlt_RNConf As UAUADODB.Field
		Private _DtAlt_RNConf As UAUADODB.Field
		Private _NumRelatorio_RNConf As UAUADODB.Field
		Private _TipoApontamento_RNConf As UAUADODB.Field
		Private _CodResp_RNConf As UAUADODB.Field
		Private _Emp_RNConf As UAUADODB.Field
		Private _Anexos_RNConf As UAUADODB.Field
		Private _NumNConfPai_RnConf As UAUADODB.Field
		Private _Concluida_RNConf As UAUADODB.Field
		Private _UsrConcluiu_RNConf As UAUADODB.Field
		Private _DtConcluiu_RNConf As UAUADODB.Field
		Private _CodCateg_RNConf As UAUADODB.Field
		Private _NumVtwf_RNConf As UAUADODB.Field
		Private _Origem_RNConf As UAUADODB.Field

		''' <summary>
		''' A plain get and set with no logic of its own.
		''' </summary>
		Public Property Num_RNConf() As UAUADODB.Field
			Get
				Return _Num_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_RNConf = Value
			End Set
		End Property

		Public Property DtOcorrencia_RNConf() As UAUADODB.Field
			Get
				Return _DtOcorrencia_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtOcorrencia_RNConf = Value
			End Set
		End Property

		Public Property Local_RNConf() As UAUADODB.Field
			Get
				Return _Local_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Local_RNConf = Value
			End Set
		End Property

		Public Property Descri_RNConf() As UAUADODB.Field
			Get
				Return _Descri_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descri_RNConf = Value
			End Set
		End Property

		Public Property Responsavel_RNConf() As UAUADODB.Field
			Get
				Return _Responsavel_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Responsavel_RNConf = Value
			End Set
		End Property

		Public Property EncaminharReg_RNConf() As UAUADODB.Field
			Get
				Return _EncaminharReg_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EncaminharReg_RNConf = Value
			End Set
		End Property

		Public Property Processo_RNConf() As UAUADODB.Field
			Get
				Return _Processo_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Processo_RNConf = Value
			End Set
		End Property

		Public Property Onde_RNConf() As UAUADODB.Field
			Get
				Return _Onde_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Onde_RNConf = Value
			End Set
		End Property

		Public Property UsrCad_RNConf() As UAUADODB.Field
			Get
				Return _UsrCad_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_RNConf = Value
			End Set
		End Property

		Public Property DtCad_RNConf() As UAUADODB.Field
			Get
				Return _DtCad_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtCad_RNConf = Value
			End Set
		End Property

		Public Property UsrAlt_RNConf() As UAUADODB.Field
			Get
				Return _UsrAlt_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_RNConf = Value
			End Set
		End Property

		Public Property DtAlt_RNConf() As UAUADODB.Field
			Get
				Return _DtAlt_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtAlt_RNConf = Value
			End Set
		End Property

		Public Property NumRelatorio_RNConf() As UAUADODB.Field
			Get
				Return _NumRelatorio_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumRelatorio_RNConf = Value
			End Set
		End Property

		Public Property TipoApontamento_RNConf() As UAUADODB.Field
			Get
				Return _TipoApontamento_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoApontamento_RNConf = Value
			End Set
		End Property

		Public Property CodResp_RNConf() As UAUADODB.Field
			Get
				Return _CodResp_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodResp_RNConf = Value
			End Set
		End Property

		Public Property Emp_RNConf() As UAUADODB.Field
			Get
				Return _Emp_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Emp_RNConf = Value
			End Set
		End Property

		Public Property Anexos_RNConf() As UAUADODB.Field
			Get
				Return _Anexos_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_RNConf = Value
			End Set
		End Property

		Public Property NumNConfPai_RnConf() As UAUADODB.Field
			Get
				Return _NumNConfPai_RnConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumNConfPai_RnConf = Value
			End Set
		End Property

		Public Property Concluida_RNConf() As UAUADODB.Field
			Get
				Return _Concluida_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Concluida_RNConf = Value
			End Set
		End Property

		Public Property UsrConcluiu_RNConf() As UAUADODB.Field
			Get
				Return _UsrConcluiu_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrConcluiu_RNConf = Value
			End Set
		End Property

		Public Property DtConcluiu_RNConf() As UAUADODB.Field
			Get
				Return _DtConcluiu_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtConcluiu_RNConf = Value
			End Set
		End Property

		Public Property CodCateg_RNConf() As UAUADODB.Field
			Get
				Return _CodCateg_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodCateg_RNConf = Value
			End Set
		End Property

		Public Property NumVtwf_RNConf() As UAUADODB.Field
			Get
				Return _NumVtwf_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumVtwf_RNConf = Value
			End Set
		End Property

		Public Property Origem_RNConf() As UAUADODB.Field
			Get
				Return _Origem_RNConf
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Origem_RNConf = Value
			End Set
		End Property
	End Class
	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Hidden from COM, unlike RegistroNaoConformidadeColumnNames. Holds at most one cached
	''' equality condition per column and registers new ones on its entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Nothing means no condition for this column has been registered through the cached
		''' property since construction or the last WhereClauseReset.
		''' </summary>
		Private _Num_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtOcorrencia_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Local_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descri_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Responsavel_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EncaminharReg_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Processo_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Onde_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtCad_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtAlt_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumRelatorio_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoApontamento_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodResp_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Emp_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumNConfPai_RnConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Concluida_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrConcluiu_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtConcluiu_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCateg_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumVtwf_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Origem_RNConf_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' Typed as the base BusinessEntity. Only Query and QuerySource are used from it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Created on the first TearOff read and kept, because it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The Where property passes the owning entity here.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each property of TearOffWhereParameter creates and registers a new WhereParameter on
		''' every read. The cached properties of WhereClause are the way to get exactly one
		''' condition per column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built once for each clause and shared by all cached properties.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers an equality condition on the query through TearOff and caches
		''' it. Later reads return the same object, so reading the property twice does not add a
		''' second condition. Reading TearOff.Num_RNConf directly adds a new condition every time.
		''' </summary>
		Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Num_RNConf_W Is Nothing Then
					' This single TearOff read is what adds the condition to the query. Later
					' reads skip it.
					_Num_RNConf_W = TearOff.Num_RNConf
				End If
				Return _Num_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DtOcorrencia_RNConf_W Is Nothing Then
					' Equality on DtOcorrencia_RNConf, bound through its DateTime parameter.
					_DtOcorrencia_RNConf_W = TearOff.DtOcorrencia_RNConf
				End If
				Return _DtOcorrencia_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Local_RNConf_W Is Nothing Then
					' Equality on Local_RNConf, bound through its VarChar 50 parameter.
					_Local_RNConf_W = TearOff.Local_RNConf
				End If
				Return _Local_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Descri_RNConf_W Is Nothing Then
					' Equality on the NText column Descri_RNConf.
					_Descri_RNConf_W = TearOff.Descri_RNConf
				End If
				Return _Descri_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Responsavel_RNConf_W Is Nothing Then
					_Responsavel_RNConf_W = TearOff.Responsavel_RNConf
				End If
				Return _Responsavel_RNConf_W
			End Get
		End Property

		Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _EncaminharReg_RNConf_W Is Nothing Then
					_EncaminharReg_RNConf_W = TearOff.EncaminharReg_RNConf
				End If
				Return _EncaminharReg_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Processo_RNConf_W Is Nothing Then
					' Equality on Processo_RNConf, bound through an Int parameter.
					_Processo_RNConf_W = TearOff.Processo_RNConf
				End If
				Return _Processo_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Onde_RNConf_W Is Nothing Then
					_Onde_RNConf_W = TearOff.Onde_RNConf
				End If
				Return _Onde_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrCad_RNConf_W Is Nothing Then
					_UsrCad_RNConf_W = TearOff.UsrCad_RNConf
				End If
				Return _UsrCad_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DtCad_RNConf_W Is Nothing Then
					_DtCad_RNConf_W = TearOff.DtCad_RNConf
				End If
				Return _DtCad_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrAlt_RNConf_W Is Nothing Then
					_UsrAlt_RNConf_W = TearOff.UsrAlt_RNConf
				End If
				Return _UsrAlt_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DtAlt_RNConf_W Is Nothing Then
					_DtAlt_RNConf_W = TearOff.DtAlt_RNConf
				End If
				Return _DtAlt_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumRelatorio_RNConf_W Is Nothing Then
					_NumRelatorio_RNConf_W = TearOff.NumRelatorio_RNConf
				End If
				Return _NumRelatorio_RNConf_W
			End Get
		End Property

		Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _TipoApontamento_RNConf_W Is Nothing Then
					_TipoApontamento_RNConf_W = TearOff.TipoApontamento_RNConf
				End If
				Return _TipoApontamento_RNConf_W
			End Get
		End Property

		Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodResp_RNConf_W Is Nothing Then
					_CodResp_RNConf_W = TearOff.CodResp_RNConf
				End If
				Return _CodResp_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Emp_RNConf_W Is Nothing Then
					' Equality on Emp_RNConf, bound through a SmallInt parameter.
					_Emp_RNConf_W = TearOff.Emp_RNConf
				End If
				Return _Emp_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Anexos_RNConf_W Is Nothing Then
					_Anexos_RNConf_W = TearOff.Anexos_RNConf
				End If
				Return _Anexos_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumNConfPai_RnConf_W Is Nothing Then
					' Cached under the "Rn" spelling, like every other member for this column.
					_NumNConfPai_RnConf_W = TearOff.NumNConfPai_RnConf
				End If
				Return _NumNConfPai_RnConf_W
			End Get
		End Property

		Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Concluida_RNConf_W Is Nothing Then
					_Concluida_RNConf_W = TearOff.Concluida_RNConf
				End If
				Return _Concluida_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrConcluiu_RNConf_W Is Nothing Then
					_UsrConcluiu_RNConf_W = TearOff.UsrConcluiu_RNConf
				End If
				Return _UsrConcluiu_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DtConcluiu_RNConf_W Is Nothing Then
					_DtConcluiu_RNConf_W = TearOff.DtConcluiu_RNConf
				End If
				Return _DtConcluiu_RNConf_W
			End Get
		End Property

		Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodCateg_RNConf_W Is Nothing Then
					_CodCateg_RNConf_W = TearOff.CodCateg_RNConf
				End If
				Return _CodCateg_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumVtwf_RNConf_W Is Nothing Then
					_NumVtwf_RNConf_W = TearOff.NumVtwf_RNConf
				End If
				Return _NumVtwf_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Origem_RNConf_W Is Nothing Then
					' Last cached condition. Like the others, it is registered on the first read.
					_Origem_RNConf_W = TearOff.Origem_RNConf
				End If
				Return _Origem_RNConf_W
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing the cached fields lets the next property read register
		''' a fresh condition. FlushWhereParameters removes the old conditions from the query.
		''' Clearing only the fields would leave the old conditions in the query. Flushing only
		''' would leave properties returning conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			' These assignments only reset the local cache. The query is touched only by the flush
			' at the end.
			_Num_RNConf_W = Nothing
			_DtOcorrencia_RNConf_W = Nothing
			_Local_RNConf_W = Nothing
			_Descri_RNConf_W = Nothing
			_Responsavel_RNConf_W = Nothing
			_EncaminharReg_RNConf_W = Nothing
			_Processo_RNConf_W = Nothing
			_Onde_RNConf_W = Nothing
			_UsrCad_RNConf_W = Nothing
			_DtCad_RNConf_W = Nothing
			_UsrAlt_RNConf_W = Nothing
			_DtAlt_RNConf_W = Nothing
			_NumRelatorio_RNConf_W = Nothing
			_TipoApontamento_RNConf_W = Nothing
			_CodResp_RNConf_W = Nothing
			_Emp_RNConf_W = Nothing
			_Anexos_RNConf_W = Nothing
			_NumNConfPai_RnConf_W = Nothing
			_Concluida_RNConf_W = Nothing
			_UsrConcluiu_RNConf_W = Nothing
			_DtConcluiu_RNConf_W = Nothing
			_CodCateg_RNConf_W = Nothing
			_NumVtwf_RNConf_W = Nothing
			_Origem_RNConf_W = Nothing
			' Reached through the stored entity, so it affects the same Query the TearOff wrote
			' to.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. Each property builds a new WhereParameter with Equal and registers it
		''' at once, with no caching.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' The owning WhereClause, used only to reach its entity.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' WhereClause.TearOff passes itself here, once per clause.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' The operand is always Equal here. The parameter comes from Parameters, so
					' its type and size match the column.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_RNConf, Parameters.Num_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registered under QuerySource, the table name set in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Builds the condition from the column constant, a fresh DtOcorrencia_RNConf
					' parameter and Equal, then registers it under QuerySource.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtOcorrencia_RNConf, Parameters.DtOcorrencia_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same shape for Local_RNConf. Each read adds another condition.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Local_RNConf, Parameters.Local_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descri_RNConf, Parameters.Descri_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Responsavel_RNConf, Parameters.Responsavel_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EncaminharReg_RNConf, Parameters.EncaminharReg_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same shape for Processo_RNConf.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Processo_RNConf, Parameters.Processo_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Onde_RNConf, Parameters.Onde_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_RNConf, Parameters.UsrCad_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtCad_RNConf, Parameters.DtCad_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_RNConf, Parameters.UsrAlt_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtAlt_RNConf, Parameters.DtAlt_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumRelatorio_RNConf, Parameters.NumRelatorio_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoApontamento_RNConf, Parameters.TipoApontamento_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodResp_RNConf, Parameters.CodResp_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same shape for Emp_RNConf, with its SmallInt parameter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Emp_RNConf, Parameters.Emp_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_RNConf, Parameters.Anexos_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same shape, using the "Rn" constant and parameter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumNConfPai_RnConf, Parameters.NumNConfPai_RnConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Concluida_RNConf, Parameters.Concluida_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrConcluiu_RNConf, Parameters.UsrConcluiu_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtConcluiu_RNConf, Parameters.DtConcluiu_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodCateg_RNConf, Parameters.CodCateg_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVtwf_RNConf, Parameters.NumVtwf_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same shape for Origem_RNConf.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Origem_RNConf, Parameters.Origem_RNConf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region

	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Hidden from COM. Mirrors WhereClause, but builds AggregateParameter objects, which take no
	''' operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Private _Num_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtOcorrencia_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Local_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descri_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Responsavel_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _EncaminharReg_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Processo_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Onde_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtCad_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtAlt_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumRelatorio_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoApontamento_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodResp_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Emp_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumNConfPai_RnConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Concluida_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrConcluiu_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtConcluiu_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodCateg_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumVtwf_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Origem_RNConf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		''' <summary>
		''' Typed as the base BusinessEntity. Only its Query is used by the tear-off.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Created once on the first TearOff read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each of its properties adds a new aggregate on every read. The cached properties below
		''' give one aggregate per column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Uses the same caching as WhereClause. The first read adds one AggregateParameter to the
		''' query, and later reads return that same object.
		''' </summary>
		Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Num_RNConf_W Is Nothing Then
					_Num_RNConf_W = TearOff.Num_RNConf
				End If
				Return _Num_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtOcorrencia_RNConf_W Is Nothing Then
					' Cached after the first read, like Num_RNConf.
					_DtOcorrencia_RNConf_W = TearOff.DtOcorrencia_RNConf
				End If
				Return _DtOcorrencia_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Local_RNConf_W Is Nothing Then
					_Local_RNConf_W = TearOff.Local_RNConf
				End If
				Return _Local_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Descri_RNConf_W Is Nothing Then
					_Descri_RNConf_W = TearOff.Descri_RNConf
				End If
				Return _Descri_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Responsavel_RNConf_W Is Nothing Then
					_Responsavel_RNConf_W = TearOff.Responsavel_RNConf
				End If
				Return _Responsavel_RNConf_W
			End Get
		End Property

		Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _EncaminharReg_RNConf_W Is Nothing Then
					_EncaminharReg_RNConf_W = TearOff.EncaminharReg_RNConf
				End If
				Return _EncaminharReg_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Processo_RNConf_W Is Nothing Then
					_Processo_RNConf_W = TearOff.Processo_RNConf
				End If
				Return _Processo_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Onde_RNConf_W Is Nothing Then
					_Onde_RNConf_W = TearOff.Onde_RNConf
				End If
				Return _Onde_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_RNConf_W Is Nothing Then
					_UsrCad_RNConf_W = TearOff.UsrCad_RNConf
				End If
				Return _UsrCad_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtCad_RNConf_W Is Nothing Then
					_DtCad_RNConf_W = TearOff.DtCad_RNConf
				End If
				Return _DtCad_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrAlt_RNConf_W Is Nothing Then
					_UsrAlt_RNConf_W = TearOff.UsrAlt_RNConf
				End If
				Return _UsrAlt_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtAlt_RNConf_W Is Nothing Then
					_DtAlt_RNConf_W = TearOff.DtAlt_RNConf
				End If
				Return _DtAlt_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumRelatorio_RNConf_W Is Nothing Then
					_NumRelatorio_RNConf_W = TearOff.NumRelatorio_RNConf
				End If
				Return _NumRelatorio_RNConf_W
			End Get
		End Property

		Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TipoApontamento_RNConf_W Is Nothing Then
					_TipoApontamento_RNConf_W = TearOff.TipoApontamento_RNConf
				End If
				Return _TipoApontamento_RNConf_W
			End Get
		End Property

		Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodResp_RNConf_W Is Nothing Then
					_CodResp_RNConf_W = TearOff.CodResp_RNConf
				End If
				Return _CodResp_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Emp_RNConf_W Is Nothing Then
					' Cached after the first read. It registers an aggregate over the SmallInt
					' column.
					_Emp_RNConf_W = TearOff.Emp_RNConf
				End If
				Return _Emp_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_RNConf_W Is Nothing Then
					_Anexos_RNConf_W = TearOff.Anexos_RNConf
				End If
				Return _Anexos_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumNConfPai_RnConf_W Is Nothing Then
					_NumNConfPai_RnConf_W = TearOff.NumNConfPai_RnConf
				End If
				Return _NumNConfPai_RnConf_W
			End Get
		End Property

		Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Concluida_RNConf_W Is Nothing Then
					_Concluida_RNConf_W = TearOff.Concluida_RNConf
				End If
				Return _Concluida_RNConf_W
			End Get
		End Property

		Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrConcluiu_RNConf_W Is Nothing Then
					_UsrConcluiu_RNConf_W = TearOff.UsrConcluiu_RNConf
				End If
				Return _UsrConcluiu_RNConf_W
			End Get
		End Property

		Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtConcluiu_RNConf_W Is Nothing Then
					_DtConcluiu_RNConf_W = TearOff.DtConcluiu_RNConf
				End If
				Return _DtConcluiu_RNConf_W
			End Get
		End Property

		Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodCateg_RNConf_W Is Nothing Then
					_CodCateg_RNConf_W = TearOff.CodCateg_RNConf
				End If
				Return _CodCateg_RNConf_W
			End Get
		End Property

		Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumVtwf_RNConf_W Is Nothing Then
					_NumVtwf_RNConf_W = TearOff.NumVtwf_RNConf
				End If
				Return _NumVtwf_RNConf_W
			End Get
		End Property

		Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Origem_RNConf_W Is Nothing Then
					_Origem_RNConf_W = TearOff.Origem_RNConf
				End If
				Return _Origem_RNConf_W
			End Get
		End Property

		''' <summary>
		''' As in WhereClauseReset, the cached fields and the query's aggregate list must be cleared
		''' together.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_RNConf_W = Nothing
			_DtOcorrencia_RNConf_W = Nothing
			_Local_RNConf_W = Nothing
			_Descri_RNConf_W = Nothing
			_Responsavel_RNConf_W = Nothing
			_EncaminharReg_RNConf_W = Nothing
			_Processo_RNConf_W = Nothing
			_Onde_RNConf_W = Nothing
			_UsrCad_RNConf_W = Nothing
			_DtCad_RNConf_W = Nothing
			_UsrAlt_RNConf_W = Nothing
			_DtAlt_RNConf_W = Nothing
			_NumRelatorio_RNConf_W = Nothing
			_TipoApontamento_RNConf_W = Nothing
			_CodResp_RNConf_W = Nothing
			_Emp_RNConf_W = Nothing
			_Anexos_RNConf_W = Nothing
			_NumNConfPai_RnConf_W = Nothing
			_Concluida_RNConf_W = Nothing
			_UsrConcluiu_RNConf_W = Nothing
			_DtConcluiu_RNConf_W = Nothing
			_CodCateg_RNConf_W = Nothing
			_NumVtwf_RNConf_W = Nothing
			_Origem_RNConf_W = Nothing
			' This method calls only FlushAggregateParameters. Where conditions are cleared
			' separately through WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Hidden from COM. Each property creates an AggregateParameter and adds it to the query on
		''' every read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The owning AggregateClause, used only to reach its entity.
			''' </summary>
			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Unlike the where tear-off, no operand and no table name are passed.
					' AddAggregateParameter receives only the new object.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_RNConf, Parameters.Num_RNConf)
					' Every read of a TearOffAggregateParameter property adds another
					' AggregateParameter to the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Same shape for DtOcorrencia_RNConf.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtOcorrencia_RNConf, Parameters.DtOcorrencia_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Local_RNConf, Parameters.Local_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descri_RNConf, Parameters.Descri_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Responsavel_RNConf, Parameters.Responsavel_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EncaminharReg_RNConf, Parameters.EncaminharReg_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Processo_RNConf, Parameters.Processo_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Onde_RNConf, Parameters.Onde_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_RNConf, Parameters.UsrCad_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtCad_RNConf, Parameters.DtCad_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_RNConf, Parameters.UsrAlt_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtAlt_RNConf, Parameters.DtAlt_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumRelatorio_RNConf, Parameters.NumRelatorio_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoApontamento_RNConf, Parameters.TipoApontamento_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodResp_RNConf, Parameters.CodResp_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Same shape for Emp_RNConf.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Emp_RNConf, Parameters.Emp_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_RNConf, Parameters.Anexos_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumNConfPai_RnConf, Parameters.NumNConfPai_RnConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Concluida_RNConf, Parameters.Concluida_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrConcluiu_RNConf, Parameters.UsrConcluiu_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtConcluiu_RNConf, Parameters.DtConcluiu_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodCateg_RNConf, Parameters.CodCateg_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVtwf_RNConf, Parameters.NumVtwf_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Same shape for Origem_RNConf, the last column.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Origem_RNConf, Parameters.Origem_RNConf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
		#End Region

	End Class
	#End Region

	#Region "Join Clause"
	''' <summary>
	''' Hidden from COM. Wraps one JoinParameter from the join list and exposes this table's columns
	''' as join conditions on it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Cache for one wrapper only. JoinsProxy builds a new wrapper on each lookup, so this
		''' cache lasts only as long as the caller keeps the wrapper.
		''' </summary>
		Private _Num_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtOcorrencia_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Local_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descri_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Responsavel_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EncaminharReg_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Processo_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Onde_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtCad_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlt_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtAlt_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumRelatorio_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoApontamento_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodResp_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Emp_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumNConfPai_RnConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Concluida_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrConcluiu_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtConcluiu_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodCateg_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumVtwf_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Origem_RNConf_J As Talledex.UAU.DAL.JoinCondition = Nothing
		''' <summary>
		''' The JoinParameter being wrapped. Every condition added through this wrapper, its TearOff
		''' or AddJoinCondition goes into its JoinConditions.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' JoinsProxy supplies the JoinParameter stored under the requested alias.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built over the same JoinParameter as this clause. Conditions added through
					' TearOff and through AddJoinCondition therefore land in one collection.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes straight through to the JoinParameter's list of result columns from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are kept on the JoinParameter, not on this wrapper.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns. Join conditions are left in place.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears the JoinParameter's conditions. Fields cached in this wrapper are also set
		''' back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' TearOff and AddJoinCondition both write to this shared collection, so clearing it
			' removes conditions added by either route.
			Me._joinparameter.JoinConditions.Clear()
			' With the cache cleared, the next property read looks the column up again and creates
			' a fresh condition if needed.
			Me._Num_RNConf_J = Nothing
			Me._DtOcorrencia_RNConf_J = Nothing
			Me._Local_RNConf_J = Nothing
			Me._Descri_RNConf_J = Nothing
			Me._Responsavel_RNConf_J = Nothing
			Me._EncaminharReg_RNConf_J = Nothing
			Me._Processo_RNConf_J = Nothing
			Me._Onde_RNConf_J = Nothing
			Me._UsrCad_RNConf_J = Nothing
			Me._DtCad_RNConf_J = Nothing
			Me._UsrAlt_RNConf_J = Nothing
			Me._DtAlt_RNConf_J = Nothing
			Me._NumRelatorio_RNConf_J = Nothing
			Me._TipoApontamento_RNConf_J = Nothing
			Me._CodResp_RNConf_J = Nothing
			Me._Emp_RNConf_J = Nothing
			Me._Anexos_RNConf_J = Nothing
			Me._NumNConfPai_RnConf_J = Nothing
			Me._Concluida_RNConf_J = Nothing
			Me._UsrConcluiu_RNConf_J = Nothing
			Me._DtConcluiu_RNConf_J = Nothing
			Me._CodCateg_RNConf_J = Nothing
			Me._NumVtwf_RNConf_J = Nothing
			Me._Origem_RNConf_J = Nothing
		End Sub

		''' <summary>
		''' When FromJoinClause is Nothing, the condition is keyed by the bare column name, such as
		''' "Emp_RNConf". Otherwise it is qualified with the other join's alias: alias "X" gives
		''' "[X].[Emp_RNConf]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim WhereColumn As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName As String
			' A Nothing FromJoinClause means the column belongs to this table and is keyed by its
			' bare name.
			If FromJoinClause Is Nothing Then
				' Parameters.Local_RNConf gives "Local_RNConf", the same key TearOff.Local_RNConf
				' uses. A condition created here is therefore the one that property later returns,
				' operand included.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the other clause's JoinParameter, so the key names a column
				' of that other joined table.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A key already present returns the stored condition instead of adding a second one.
			' On a repeat call the Operand argument is ignored.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				WhereColumn = _joinparameter.JoinConditions(ColumnName)
			Else
				' Created with an empty third argument and Nothing as the last argument, while
				' TearOffJoinParameter passes the literal table name. Whichever route creates a
				' column's condition first decides which values it carries.
				WhereColumn = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Added through the JoinParameter's own method. From then on, the key check above
				' finds it.
				_joinparameter.AddJoinCondition(WhereColumn)
			End If
			' Returns either the stored condition or the new one. Both are the object held in
			' JoinConditions.
			Return WhereColumn
		End Function

		Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_RNConf_J Is Nothing Then
					' The first read goes through TearOff, which may return a condition already in
					' the collection rather than create one.
					_Num_RNConf_J = TearOff.Num_RNConf
				End If
				Return _Num_RNConf_J
			End Get
		End Property

		Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtOcorrencia_RNConf_J Is Nothing Then
					' Cached for this wrapper after the first read.
					_DtOcorrencia_RNConf_J = TearOff.DtOcorrencia_RNConf
				End If
				Return _DtOcorrencia_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Local_RNConf_J Is Nothing Then
					_Local_RNConf_J = TearOff.Local_RNConf
				End If
				Return _Local_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descri_RNConf_J Is Nothing Then
					_Descri_RNConf_J = TearOff.Descri_RNConf
				End If
				Return _Descri_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Responsavel_RNConf_J Is Nothing Then
					_Responsavel_RNConf_J = TearOff.Responsavel_RNConf
				End If
				Return _Responsavel_RNConf_J
			End Get
		End Property

		Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _EncaminharReg_RNConf_J Is Nothing Then
					_EncaminharReg_RNConf_J = TearOff.EncaminharReg_RNConf
				End If
				Return _EncaminharReg_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Processo_RNConf_J Is Nothing Then
					_Processo_RNConf_J = TearOff.Processo_RNConf
				End If
				Return _Processo_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Onde_RNConf_J Is Nothing Then
					_Onde_RNConf_J = TearOff.Onde_RNConf
				End If
				Return _Onde_RNConf_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_RNConf_J Is Nothing Then
					_UsrCad_RNConf_J = TearOff.UsrCad_RNConf
				End If
				Return _UsrCad_RNConf_J
			End Get
		End Property

		Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtCad_RNConf_J Is Nothing Then
					_DtCad_RNConf_J = TearOff.DtCad_RNConf
				End If
				Return _DtCad_RNConf_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrAlt_RNConf_J Is Nothing Then
					_UsrAlt_RNConf_J = TearOff.UsrAlt_RNConf
				End If
				Return _UsrAlt_RNConf_J
			End Get
		End Property

		Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtAlt_RNConf_J Is Nothing Then
					_DtAlt_RNConf_J = TearOff.DtAlt_RNConf
				End If
				Return _DtAlt_RNConf_J
			End Get
		End Property

		Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumRelatorio_RNConf_J Is Nothing Then
					_NumRelatorio_RNConf_J = TearOff.NumRelatorio_RNConf
				End If
				Return _NumRelatorio_RNConf_J
			End Get
		End Property

		Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoApontamento_RNConf_J Is Nothing Then
					_TipoApontamento_RNConf_J = TearOff.TipoApontamento_RNConf
				End If
				Return _TipoApontamento_RNConf_J
			End Get
		End Property

		Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodResp_RNConf_J Is Nothing Then
					_CodResp_RNConf_J = TearOff.CodResp_RNConf
				End If
				Return _CodResp_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Emp_RNConf_J Is Nothing Then
					' Cached for this wrapper after the first read of the SmallInt column.
					_Emp_RNConf_J = TearOff.Emp_RNConf
				End If
				Return _Emp_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_RNConf_J Is Nothing Then
					_Anexos_RNConf_J = TearOff.Anexos_RNConf
				End If
				Return _Anexos_RNConf_J
			End Get
		End Property

		Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumNConfPai_RnConf_J Is Nothing Then
					' Cached under the "Rn" spelling.
					_NumNConfPai_RnConf_J = TearOff.NumNConfPai_RnConf
				End If
				Return _NumNConfPai_RnConf_J
			End Get
		End Property

		Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Concluida_RNConf_J Is Nothing Then
					_Concluida_RNConf_J = TearOff.Concluida_RNConf
				End If
				Return _Concluida_RNConf_J
			End Get
		End Property

		Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrConcluiu_RNConf_J Is Nothing Then
					_UsrConcluiu_RNConf_J = TearOff.UsrConcluiu_RNConf
				End If
				Return _UsrConcluiu_RNConf_J
			End Get
		End Property

		Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtConcluiu_RNConf_J Is Nothing Then
					_DtConcluiu_RNConf_J = TearOff.DtConcluiu_RNConf
				End If
				Return _DtConcluiu_RNConf_J
			End Get
		End Property

		Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCateg_RNConf_J Is Nothing Then
					_CodCateg_RNConf_J = TearOff.CodCateg_RNConf
				End If
				Return _CodCateg_RNConf_J
			End Get
		End Property

		Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumVtwf_RNConf_J Is Nothing Then
					_NumVtwf_RNConf_J = TearOff.NumVtwf_RNConf
				End If
				Return _NumVtwf_RNConf_J
			End Get
		End Property

		Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Origem_RNConf_J Is Nothing Then
					' Last cached join property. Like the others, it lives only as long as this
					' wrapper.
					_Origem_RNConf_J = TearOff.Origem_RNConf
				End If
				Return _Origem_RNConf_J
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. Unlike the where and aggregate tear-offs, each property first looks for
		''' an existing condition and adds one only when none is stored.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter itself, not the JoinClause, so the tear-off works on the shared
			''' collection directly.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter

			''' <summary>
			''' JoinClause.TearOff passes the same JoinParameter it wraps.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' Looked up by the bare column name. That is the same key AddJoinCondition
					' checks when FromJoinClause is Nothing, so either route reuses one condition
					' per column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_RNConf)
					Else
						' The last argument is the literal "RegistroNaoConformidade", not
						' QuerySource, so it does not follow a change made in the constructor.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_RNConf, Parameters.Num_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtOcorrencia_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtOcorrencia_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.DtOcorrencia_RNConf)
					Else
						' Same lookup-or-create shape for DtOcorrencia_RNConf.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtOcorrencia_RNConf, Parameters.DtOcorrencia_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Local_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Local_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Local_RNConf)
					Else
						' Same shape for Local_RNConf, keyed by the bare column name.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Local_RNConf, Parameters.Local_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descri_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Descri_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descri_RNConf, Parameters.Descri_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Responsavel_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Responsavel_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Responsavel_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Responsavel_RNConf, Parameters.Responsavel_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EncaminharReg_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EncaminharReg_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.EncaminharReg_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EncaminharReg_RNConf, Parameters.EncaminharReg_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Processo_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Processo_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Processo_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Processo_RNConf, Parameters.Processo_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Onde_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Onde_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Onde_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Onde_RNConf, Parameters.Onde_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_RNConf, Parameters.UsrCad_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.DtCad_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtCad_RNConf, Parameters.DtCad_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_RNConf, Parameters.UsrAlt_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.DtAlt_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtAlt_RNConf, Parameters.DtAlt_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelatorio_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRelatorio_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.NumRelatorio_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumRelatorio_RNConf, Parameters.NumRelatorio_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoApontamento_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoApontamento_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoApontamento_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoApontamento_RNConf, Parameters.TipoApontamento_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResp_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodResp_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.CodResp_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodResp_RNConf, Parameters.CodResp_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Emp_RNConf)
					Else
						' Same shape for Emp_RNConf, with its SmallInt parameter.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Emp_RNConf, Parameters.Emp_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_RNConf, Parameters.Anexos_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNConfPai_RnConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNConfPai_RnConf) Then
						where = Me._clause.JoinConditions(ColumnNames.NumNConfPai_RnConf)
					Else
						' Same shape, using the "Rn" constant for both the key and the column.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumNConfPai_RnConf, Parameters.NumNConfPai_RnConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Concluida_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Concluida_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Concluida_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Concluida_RNConf, Parameters.Concluida_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConcluiu_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrConcluiu_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrConcluiu_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrConcluiu_RNConf, Parameters.UsrConcluiu_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtConcluiu_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtConcluiu_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.DtConcluiu_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtConcluiu_RNConf, Parameters.DtConcluiu_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCateg_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCateg_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.CodCateg_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodCateg_RNConf, Parameters.CodCateg_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVtwf_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.NumVtwf_RNConf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVtwf_RNConf, Parameters.NumVtwf_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_RNConf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_RNConf) Then
						where = Me._clause.JoinConditions(ColumnNames.Origem_RNConf)
					Else
						' Same shape for Origem_RNConf, the last column.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Origem_RNConf, Parameters.Origem_RNConf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroNaoConformidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class
		#End Region

	End Class

	''' <summary>
	''' Hidden from COM. Adds a typed indexer to the base join list that returns JoinClause wrappers
	''' for this table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check before use. A new JoinClause
		''' wrapper is built on every lookup, so the per-column fields it caches do not survive
		''' between lookups. The conditions themselves live in the JoinParameter and are found again
		''' by name.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim objJoin As JoinClause
				' Contains is tested first, so a missing alias yields Nothing instead of calling
				' the base indexer.
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup wraps the stored JoinParameter in a new JoinClause. Two lookups
					' of one alias give different wrappers over the same conditions.
					objJoin = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Nothing reaches the caller, so reading a property of the result throws
					' unless the alias was checked.
					objJoin = Nothing
				End If
				Return objJoin
			End Get
		End Property

	End Class
	#End Region

End Class
