' Maps the RateioAdiantamento table onto an ADODB-backed entity. Typed and string properties read
' and write the current row, and the info-based AddNew, Insert, Alter and Delete move a
' RateioAdiantamentoInfo into and out of it. Queries are built by registering conditions on the
' entity's Query through the lazily created Where, Aggregate and Joins objects, and loads run
' through LoadFromSql with a parameter declaration prefix. Insert, update and delete commands
' share one ordered parameter list, with the identity key Num_RatAdiant last so the insert can
' return the generated key through an output parameter. Every write path that takes an info calls
' ValidaDados first, and Delete with an info removes the database row before dropping the same row
' from the loaded rows.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports System.Reflection
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Entity for the RateioAdiantamento table. Typed properties read and write the current row, and
''' the nested Where, Aggregate and Join clauses build queries. Parameters and CreateParameters fix
''' the order in which the insert and update commands bind values by position.
''' </summary>
Public MustInherit Class _RateioAdiantamento
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every property read and write hands the slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Runs as part of any derived type's construction, so QuerySource is set before any load,
	''' clause or command builder reads it. LoadAll, LoadByPrimaryKey, every where condition and all
	''' three commands take the table name from this one assignment.
	''' </summary>
	Public Sub New()
		' Every statement built in this class takes its table name from QuerySource. This value
		' must name the table that Parameters and ColumnNames describe.
		Me.QuerySource = "RateioAdiantamento"
	End Sub

	''' <summary>
	''' Adds a blank row with no validation, unlike the overload taking a RateioAdiantamentoInfo.
	''' That overload validates first and may reuse a loaded row with the same key. Columns on the
	''' row added here start as the base class leaves them.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The table name is not bracketed here, unlike LoadByPrimaryKey and the command builders.
	''' Nothing is passed for the parameters because no value needs binding. The Boolean result is
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As ListDictionary = Nothing
		' No filter and no parameters, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the one row whose identity key equals Num_RatAdiant. The result is whatever
	''' LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_RatAdiant As Integer) As Boolean
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' The key value is stored under the parameter object from Parameters.Num_RatAdiant. Its
		' name, "@Num_RatAdiant", is what the declaration prefix declares, and passing the same
		' dictionary to LoadFromSql later lets that value be bound.
		listaParametros.Add(Parameters.Num_RatAdiant, Num_RatAdiant)
		' The parameter declarations come first so the key condition can refer to @Num_RatAdiant.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' strWhere is still empty here, so the statement ends in "WHERE ". The key condition is
		' added once, when LoadFromSql is called. Assigning strWhere before this concatenation
		' would put the condition in twice.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		' The final text is the declaration prefix, then the SELECT ending in "WHERE ", then the
		' key condition from GetWherePrimaryKey, in that order. The dictionary built above travels
		' with the text so the declared parameter receives the key value.
		Return MyBase.LoadFromSql(strSql & strWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. Integer, Short, String, DateTime, Boolean and Double
	''' must stay in step with the Int, SmallInt, VarChar, DateTime, Bit and adDouble types declared
	''' in Parameters.
	''' </summary>
	Public Overridable Property Num_RatAdiant() As Integer
		Get
			' GetInfoData tests BOF and EOF before calling any getter, so on that path these
			' getters only run while the view has a current row.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_RatAdiant, "Num_RatAdiant"))
		End Get
		Set(ByVal Value As Integer)
			' Num_RatAdiant is both the primary key and the identity column. The insert command
			' leaves it out of the column list and sends it only as the output placeholder, so a
			' value set here is not written into the column by the insert statement.
			MyBase.SetInteger(MyBase.GetField(fields.Num_RatAdiant, "Num_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter, so only values from -32768 to 32767 can be held.
	''' </summary>
	Public Overridable Property Empresa_RatAdiant() As Short
		Get
			' Empresa_RatAdiant is one of the columns AddNew and GetInfoData treat as nullable.
			' AddNew copies NULL from the info, and GetInfoData skips this getter when the row
			' holds NULL.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RatAdiant, "Empresa_RatAdiant"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_RatAdiant, "Empresa_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar of size 5 by Parameters.Obra_RatAdiant.
	''' </summary>
	Public Overridable Property Obra_RatAdiant() As String
		Get
			' Obra_RatAdiant is carried as NULL in both directions. AddNew sets the column NULL
			' when the info's column is NULL, and GetInfoData leaves the info's value unassigned
			' when the row holds NULL.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_RatAdiant, "Obra_RatAdiant"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_RatAdiant, "Obra_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' NumCapRH_RatAdiant is one of the columns AddNew copies from the info without a NULL test.
	''' GetInfoData likewise copies it with no null check, so a NULL in the loaded row reaches this
	''' getter on that path.
	''' </summary>
	Public Overridable Property NumCapRH_RatAdiant() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RatAdiant, "NumCapRH_RatAdiant"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RatAdiant, "NumCapRH_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Only the info paths check this date. ValidaDadosNotNull rejects an info whose
	''' DataFolha_RatAdiant is the default date, but this setter accepts any DateTime, the default
	''' included, whether called directly or through s_DataFolha_RatAdiant.
	''' </summary>
	Public Overridable Property DataFolha_RatAdiant() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_RatAdiant, "DataFolha_RatAdiant"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_RatAdiant, "DataFolha_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Matches the Bit parameter. AddNew always copies this flag from the info without a NULL test,
	''' unlike Empresa, Obra and the other nullable columns.
	''' </summary>
	Public Overridable Property TipoProcesso_RatAdiant() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProcesso_RatAdiant, "TipoProcesso_RatAdiant"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoProcesso_RatAdiant, "TipoProcesso_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' NumProc_RatAdiant is treated as nullable by AddNew and GetInfoData, although its neighbours
	''' NumCapRH_RatAdiant and TipoProcesso_RatAdiant are not. Changing which columns accept NULL
	''' therefore means editing both methods.
	''' </summary>
	Public Overridable Property NumProc_RatAdiant() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RatAdiant, "NumProc_RatAdiant"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_RatAdiant, "NumProc_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' This, Porcentual_RatAdiant and ValorTribIrrf_RatAdiant are the three Double columns. Their
	''' parameters are created with DataTypeEnum.adDouble and two numeric arguments instead of a
	''' SqlDbType and a size, so a change to their type must also be made in Parameters.
	''' </summary>
	Public Overridable Property ValorProcesso_RatAdiant() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorProcesso_RatAdiant, "ValorProcesso_RatAdiant"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorProcesso_RatAdiant, "ValorProcesso_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Porcentual_RatAdiant is stored as a Double, so fractional values are subject to binary
	''' floating-point rounding. AddNew and GetInfoData copy it without a NULL test.
	''' </summary>
	Public Overridable Property Porcentual_RatAdiant() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_RatAdiant, "Porcentual_RatAdiant"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Porcentual_RatAdiant, "Porcentual_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the second of the two dates ValidaDadosNotNull requires. An info whose
	''' DataPrevistaPgto_RatAdiant still holds the default date is rejected before AddNew, Insert or
	''' Alter touch anything.
	''' </summary>
	Public Overridable Property DataPrevistaPgto_RatAdiant() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatAdiant, "DataPrevistaPgto_RatAdiant"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatAdiant, "DataPrevistaPgto_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Unlike the other two dates, DataPgto_RatAdiant is not checked by ValidaDadosNotNull and may
	''' be NULL. AddNew copies NULL from the info, and GetInfoData leaves the info's value
	''' unassigned when the row holds NULL.
	''' </summary>
	Public Overridable Property DataPgto_RatAdiant() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_RatAdiant, "DataPgto_RatAdiant"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_RatAdiant, "DataPgto_RatAdiant"), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar of size 150 by Parameters.ChequeNominal_RatAdiant.
	''' </summary>
	Public Overridable Property ChequeNominal_RatAdiant() As String
		Get
			' The text is handed to SetString unchanged. The size 150 belongs to the parameter
			' created in Parameters, not to this property.
			Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_RatAdiant, "ChequeNominal_RatAdiant"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChequeNominal_RatAdiant, "ChequeNominal_RatAdiant"), Value)
		End Set
	End Property

	Public Overridable Property CodTv_RatAdiant() As String
		Get
			' CodTv_RatAdiant shares the VarChar size 5 declaration with Obra_RatAdiant in
			' Parameters. It is also one of the columns AddNew and GetInfoData carry over as NULL.
			Return MyBase.GetString(MyBase.GetField(fields.CodTv_RatAdiant, "CodTv_RatAdiant"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTv_RatAdiant, "CodTv_RatAdiant"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribIrrf_RatAdiant() As Double
		Get
			' ValorTribIrrf_RatAdiant is the only Double column treated as nullable.
			' ValorProcesso_RatAdiant and Porcentual_RatAdiant are always copied as values by
			' AddNew and GetInfoData.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_RatAdiant, "ValorTribIrrf_RatAdiant"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_RatAdiant, "ValorTribIrrf_RatAdiant"), Value)
		End Set
	End Property

	Public Overridable Property CodPesFav_RatAdiant() As Integer
		Get
			' CodPesFav_RatAdiant is the last non-key column in CreateParameters. Its placeholder
			' is therefore the fourteenth in the insert's VALUES list, directly before the key's
			' output placeholder.
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_RatAdiant, "CodPesFav_RatAdiant"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_RatAdiant, "CodPesFav_RatAdiant"), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' String views of the columns. On read, NULL comes back as an empty string. On write, an empty
	''' string stores NULL, so empty text can never be saved through these, and callers cannot tell
	''' "" from NULL. Non-empty text goes through the matching Set...AsString conversion before the
	''' typed setter.
	''' </summary>
	Public Overridable Property s_Num_RatAdiant() As String
		Get
			' The NULL test runs first, so the typed getter is reached only when the row holds a
			' value. The same column name string keys both the test and GetField.
			If MyBase.IsColumnNull("Num_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RatAdiant, "Num_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			' Visual Basic's = on strings treats Nothing as equal to String.Empty, so assigning
			' Nothing here also stores NULL instead of reaching the conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_RatAdiant")
			Else
				' Assigning through the Overridable Num_RatAdiant property, rather than calling
				' SetInteger directly, means a derived class that overrides the typed property
				' also sees writes made through this string form.
				Me.Num_RatAdiant = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("Empresa_RatAdiant") Then
				Return String.Empty
			Else
				' The text comes from GetShortAsString, and text written back goes through
				' SetShortAsString, so a round trip uses one matching pair of conversions.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RatAdiant, "Empresa_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_RatAdiant")
			Else
				' SetShortAsString turns the text into a Short before the typed setter runs. A
				' number outside -32768 to 32767 therefore cannot be stored in this column through
				' this property.
				Me.Empresa_RatAdiant = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("Obra_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RatAdiant, "Obra_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_RatAdiant")
			Else
				' Text passes through SetStringAsString and then the typed Obra_RatAdiant setter.
				' A single space is not String.Empty, so it is stored as text and not as NULL.
				Me.Obra_RatAdiant = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("NumCapRH_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RatAdiant, "NumCapRH_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCapRH_RatAdiant")
			Else
				' This follows the same order as the other string setters. Empty text clears the
				' column; any other text is converted to an Integer by SetIntegerAsString and
				' written through the typed property.
				Me.NumCapRH_RatAdiant = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFolha_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("DataFolha_RatAdiant") Then
				Return String.Empty
			Else
				' The date text comes from GetDateTimeAsString. Because the setter parses with
				' SetDateTimeAsString, text read here can be written back through the same pair.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_RatAdiant, "DataFolha_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataFolha_RatAdiant")
			Else
				' Writing a date through this property bypasses ValidaDadosNotNull, which only
				' inspects an info. A row can therefore receive the default date here, even though
				' AddNew, Insert and Alter would reject it.
				Me.DataFolha_RatAdiant = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoProcesso_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("TipoProcesso_RatAdiant") Then
				Return String.Empty
			Else
				' The flag's text form is produced by GetBooleanAsString. A NULL column reads as
				' "", which is distinct from whatever text that helper returns for False.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoProcesso_RatAdiant, "TipoProcesso_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoProcesso_RatAdiant")
			Else
				' SetBooleanAsString yields the Boolean passed on to TipoProcesso_RatAdiant. Empty
				' text marks the column NULL instead, although AddNew with an info never writes
				' NULL to this column.
				Me.TipoProcesso_RatAdiant = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("NumProc_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RatAdiant, "NumProc_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_RatAdiant")
			Else
				Me.NumProc_RatAdiant = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorProcesso_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("ValorProcesso_RatAdiant") Then
				Return String.Empty
			Else
				' Double values are formatted by GetDoubleAsString. The exact text, including how
				' many decimal places appear, depends on that helper and not on the adDouble
				' declaration in Parameters.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProcesso_RatAdiant, "ValorProcesso_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorProcesso_RatAdiant")
			Else
				' Text is parsed by SetDoubleAsString into a Double, so digits beyond what a
				' Double holds are rounded before the value is stored.
				Me.ValorProcesso_RatAdiant = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Porcentual_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("Porcentual_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porcentual_RatAdiant, "Porcentual_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Porcentual_RatAdiant")
			Else
				' Porcentual_RatAdiant text follows the same path as ValorProcesso_RatAdiant:
				' SetDoubleAsString converts it, then the typed setter stores the Double.
				Me.Porcentual_RatAdiant = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPrevistaPgto_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("DataPrevistaPgto_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_RatAdiant, "DataPrevistaPgto_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataPrevistaPgto_RatAdiant")
			Else
				' Like s_DataFolha_RatAdiant, this setter does not apply the default-date check
				' that ValidaDadosNotNull performs on an info.
				Me.DataPrevistaPgto_RatAdiant = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPgto_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("DataPgto_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_RatAdiant, "DataPgto_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataPgto_RatAdiant")
			Else
				' Empty text makes DataPgto_RatAdiant NULL. This is the same state AddNew produces
				' when the info's DataPgto_RatAdiant column is NULL.
				Me.DataPgto_RatAdiant = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ChequeNominal_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("ChequeNominal_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_RatAdiant, "ChequeNominal_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChequeNominal_RatAdiant")
			Else
				' The cheque text keeps its String type through SetStringAsString. Empty text
				' clears the column to NULL rather than storing an empty string.
				Me.ChequeNominal_RatAdiant = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTv_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("CodTv_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_RatAdiant, "CodTv_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTv_RatAdiant")
			Else
				Me.CodTv_RatAdiant = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTribIrrf_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("ValorTribIrrf_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_RatAdiant, "ValorTribIrrf_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorTribIrrf_RatAdiant")
			Else
				' ValorTribIrrf_RatAdiant, the nullable Double, can be cleared here with empty
				' text. The other two Double columns can also be cleared through their string
				' setters, although AddNew always writes them as values.
				Me.ValorTribIrrf_RatAdiant = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesFav_RatAdiant() As String
		Get
			If MyBase.IsColumnNull("CodPesFav_RatAdiant") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_RatAdiant, "CodPesFav_RatAdiant"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPesFav_RatAdiant")
			Else
				' This is the last string property. A new column needs a matching s_ property
				' following the same pattern: NULL test, As-String conversion, then typed
				' assignment.
				Me.CodPesFav_RatAdiant = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	#End Region

	#Region "Where Clause"
    ''' <summary>
    ''' Equality filters on single columns. Each column property is created once and then reused, so
    ''' reading Where.Empresa_RatAdiant twice refers to one condition instead of adding two. TearOff
    ''' gives a fresh condition on every read, for testing the same column more than once, such as a
    ''' lower and an upper date bound.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the tear-off can reach entity.Query and entity.QuerySource. Every
        ''' condition made through this clause lands in that one Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		''' <summary>
		''' Created once per clause and then reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives this clause rather than the entity and reaches the
					' entity through _clause._entity, so both share the same Query.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a new equality condition on this column and registers it with the
			''' entity's query at once, so merely reading the property adds a filter.
			''' </summary>
			Public ReadOnly Property Num_RatAdiant() As WhereParameter
				Get
					' Parameters.Num_RatAdiant creates a fresh ADODB parameter on each read, so
					' every condition gets its own parameter object rather than sharing one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RatAdiant, Parameters.Num_RatAdiant, WhereParameter.Operand.Equal)
					' Registration happens before the caller sets any value. A condition that is
					' read but never given a value still sits in the query's where list, under the
					' table name taken from QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatAdiant, Parameters.Empresa_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RatAdiant, Parameters.Obra_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatAdiant, Parameters.NumCapRH_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_RatAdiant, Parameters.DataFolha_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProcesso_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatAdiant, Parameters.TipoProcesso_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatAdiant, Parameters.NumProc_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProcesso_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatAdiant, Parameters.ValorProcesso_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatAdiant, Parameters.Porcentual_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatAdiant, Parameters.DataPrevistaPgto_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatAdiant, Parameters.DataPgto_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatAdiant, Parameters.ChequeNominal_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatAdiant, Parameters.CodTv_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribIrrf_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatAdiant, Parameters.ValorTribIrrf_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_RatAdiant() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatAdiant, Parameters.CodPesFav_RatAdiant, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	
        ''' <summary>
        ''' The first read registers the condition through TearOff. Later reads return the same
        ''' object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_RatAdiant() As WhereParameter
            Get
                If _Num_RatAdiant_W Is Nothing Then
                    ' Going through TearOff registers the cached condition exactly once. A later
                    ' read of TearOff on the same column adds a second, separate entry rather than
                    ' returning this one.
                    _Num_RatAdiant_W = TearOff.Num_RatAdiant
                End If
                Return _Num_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Empresa_RatAdiant() As WhereParameter
            Get
                If _Empresa_RatAdiant_W Is Nothing Then
                    _Empresa_RatAdiant_W = TearOff.Empresa_RatAdiant
                End If
                Return _Empresa_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Obra_RatAdiant() As WhereParameter
            Get
                If _Obra_RatAdiant_W Is Nothing Then
                    _Obra_RatAdiant_W = TearOff.Obra_RatAdiant
                End If
                Return _Obra_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property NumCapRH_RatAdiant() As WhereParameter
            Get
                If _NumCapRH_RatAdiant_W Is Nothing Then
                    _NumCapRH_RatAdiant_W = TearOff.NumCapRH_RatAdiant
                End If
                Return _NumCapRH_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataFolha_RatAdiant() As WhereParameter
            Get
                If _DataFolha_RatAdiant_W Is Nothing Then
                    _DataFolha_RatAdiant_W = TearOff.DataFolha_RatAdiant
                End If
                Return _DataFolha_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property TipoProcesso_RatAdiant() As WhereParameter
            Get
                If _TipoProcesso_RatAdiant_W Is Nothing Then
                    _TipoProcesso_RatAdiant_W = TearOff.TipoProcesso_RatAdiant
                End If
                Return _TipoProcesso_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property NumProc_RatAdiant() As WhereParameter
            Get
                If _NumProc_RatAdiant_W Is Nothing Then
                    _NumProc_RatAdiant_W = TearOff.NumProc_RatAdiant
                End If
                Return _NumProc_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ValorProcesso_RatAdiant() As WhereParameter
            Get
                If _ValorProcesso_RatAdiant_W Is Nothing Then
                    _ValorProcesso_RatAdiant_W = TearOff.ValorProcesso_RatAdiant
                End If
                Return _ValorProcesso_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Porcentual_RatAdiant() As WhereParameter
            Get
                If _Porcentual_RatAdiant_W Is Nothing Then
                    _Porcentual_RatAdiant_W = TearOff.Porcentual_RatAdiant
                End If
                Return _Porcentual_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataPrevistaPgto_RatAdiant() As WhereParameter
            Get
                If _DataPrevistaPgto_RatAdiant_W Is Nothing Then
                    _DataPrevistaPgto_RatAdiant_W = TearOff.DataPrevistaPgto_RatAdiant
                End If
                Return _DataPrevistaPgto_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataPgto_RatAdiant() As WhereParameter
            Get
                If _DataPgto_RatAdiant_W Is Nothing Then
                    _DataPgto_RatAdiant_W = TearOff.DataPgto_RatAdiant
                End If
                Return _DataPgto_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ChequeNominal_RatAdiant() As WhereParameter
            Get
                If _ChequeNominal_RatAdiant_W Is Nothing Then
                    _ChequeNominal_RatAdiant_W = TearOff.ChequeNominal_RatAdiant
                End If
                Return _ChequeNominal_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property CodTv_RatAdiant() As WhereParameter
            Get
                If _CodTv_RatAdiant_W Is Nothing Then
                    _CodTv_RatAdiant_W = TearOff.CodTv_RatAdiant
                End If
                Return _CodTv_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ValorTribIrrf_RatAdiant() As WhereParameter
            Get
                If _ValorTribIrrf_RatAdiant_W Is Nothing Then
                    _ValorTribIrrf_RatAdiant_W = TearOff.ValorTribIrrf_RatAdiant
                End If
                Return _ValorTribIrrf_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property CodPesFav_RatAdiant() As WhereParameter
            Get
                If _CodPesFav_RatAdiant_W Is Nothing Then
                    _CodPesFav_RatAdiant_W = TearOff.CodPesFav_RatAdiant
                End If
                Return _CodPesFav_RatAdiant_W
            End Get
        End Property

		''' <summary>
		''' There is one cache slot per column, each starting as Nothing. WhereClauseReset clears
		''' each slot by name, so a new column needs a slot here, a property above and a line in the
		''' reset.
		''' </summary>
		Private _Num_RatAdiant_W As WhereParameter = Nothing
		Private _Empresa_RatAdiant_W As WhereParameter = Nothing
		Private _Obra_RatAdiant_W As WhereParameter = Nothing
		Private _NumCapRH_RatAdiant_W As WhereParameter = Nothing
		Private _DataFolha_RatAdiant_W As WhereParameter = Nothing
		Private _TipoProcesso_RatAdiant_W As WhereParameter = Nothing
		Private _NumProc_RatAdiant_W As WhereParameter = Nothing
		Private _ValorProcesso_RatAdiant_W As WhereParameter = Nothing
		Private _Porcentual_RatAdiant_W As WhereParameter = Nothing
		Private _DataPrevistaPgto_RatAdiant_W As WhereParameter = Nothing
		Private _DataPgto_RatAdiant_W As WhereParameter = Nothing
		Private _ChequeNominal_RatAdiant_W As WhereParameter = Nothing
		Private _CodTv_RatAdiant_W As WhereParameter = Nothing
		Private _ValorTribIrrf_RatAdiant_W As WhereParameter = Nothing
		Private _CodPesFav_RatAdiant_W As WhereParameter = Nothing
			
		''' <summary>
		''' Clears the cached conditions and flushes the query's where list together. Flushing alone
		''' would leave the cache returning conditions the query no longer holds, and values set on
		''' them would no longer filter anything.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_RatAdiant_W = Nothing
		_Empresa_RatAdiant_W = Nothing
		_Obra_RatAdiant_W = Nothing
		_NumCapRH_RatAdiant_W = Nothing
		_DataFolha_RatAdiant_W = Nothing
		_TipoProcesso_RatAdiant_W = Nothing
		_NumProc_RatAdiant_W = Nothing
		_ValorProcesso_RatAdiant_W = Nothing
		_Porcentual_RatAdiant_W = Nothing
		_DataPrevistaPgto_RatAdiant_W = Nothing
		_DataPgto_RatAdiant_W = Nothing
		_ChequeNominal_RatAdiant_W = Nothing
		_CodTv_RatAdiant_W = Nothing
		_ValorTribIrrf_RatAdiant_W = Nothing
		_CodPesFav_RatAdiant_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' This is the entity given to New. The clause touches it only through Query and
		''' QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
    End Class
    
	''' <summary>
	''' One WhereClause per entity, created on first use. Its cached conditions live as long as the
	''' entity or until reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate columns, following the same caching rules as WhereClause: column properties are
    ''' cached, TearOff adds a new parameter on every read, and AggregateClauseReset clears both the
    ''' cache and the query.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, the entity is stored only to reach its Query, where the aggregate
        ''' parameters are registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off is built once, then the same instance is returned. The tear-off
				' itself keeps no cache, which is why each of its reads adds another aggregate.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read adds a new aggregate parameter for this column to the query.
		''' </summary>
		Public ReadOnly Property Num_RatAdiant() As AggregateParameter
			Get
				' The aggregate parameter receives only the column name and a new ADODB parameter,
				' with no table name. The where conditions, by contrast, also pass QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatAdiant, Parameters.Num_RatAdiant)
				' The parameter is added to the query's aggregate list at once, before the caller
				' does anything with the returned object.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatAdiant, Parameters.Empresa_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatAdiant, Parameters.Obra_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatAdiant, Parameters.NumCapRH_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_RatAdiant, Parameters.DataFolha_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatAdiant, Parameters.TipoProcesso_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatAdiant, Parameters.NumProc_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorProcesso_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatAdiant, Parameters.ValorProcesso_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatAdiant, Parameters.Porcentual_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatAdiant, Parameters.DataPrevistaPgto_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatAdiant, Parameters.DataPgto_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatAdiant, Parameters.ChequeNominal_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTv_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatAdiant, Parameters.CodTv_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatAdiant, Parameters.ValorTribIrrf_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesFav_RatAdiant() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatAdiant, Parameters.CodPesFav_RatAdiant)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	
        ''' <summary>
        ''' The first read registers the parameter through TearOff. Later reads return the same
        ''' object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_RatAdiant() As AggregateParameter
            Get
                If _Num_RatAdiant_W Is Nothing Then
                    ' Later reads return this first aggregate from the cache. Reading
                    ' Aggregate.Num_RatAdiant twice gives one aggregate, while reading
                    ' Aggregate.TearOff.Num_RatAdiant twice gives two.
                    _Num_RatAdiant_W = TearOff.Num_RatAdiant
                End If
                Return _Num_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Empresa_RatAdiant() As AggregateParameter
            Get
                If _Empresa_RatAdiant_W Is Nothing Then
                    _Empresa_RatAdiant_W = TearOff.Empresa_RatAdiant
                End If
                Return _Empresa_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Obra_RatAdiant() As AggregateParameter
            Get
                If _Obra_RatAdiant_W Is Nothing Then
                    _Obra_RatAdiant_W = TearOff.Obra_RatAdiant
                End If
                Return _Obra_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property NumCapRH_RatAdiant() As AggregateParameter
            Get
                If _NumCapRH_RatAdiant_W Is Nothing Then
                    _NumCapRH_RatAdiant_W = TearOff.NumCapRH_RatAdiant
                End If
                Return _NumCapRH_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataFolha_RatAdiant() As AggregateParameter
            Get
                If _DataFolha_RatAdiant_W Is Nothing Then
                    _DataFolha_RatAdiant_W = TearOff.DataFolha_RatAdiant
                End If
                Return _DataFolha_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property TipoProcesso_RatAdiant() As AggregateParameter
            Get
                If _TipoProcesso_RatAdiant_W Is Nothing Then
                    _TipoProcesso_RatAdiant_W = TearOff.TipoProcesso_RatAdiant
                End If
                Return _TipoProcesso_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property NumProc_RatAdiant() As AggregateParameter
            Get
                If _NumProc_RatAdiant_W Is Nothing Then
                    _NumProc_RatAdiant_W = TearOff.NumProc_RatAdiant
                End If
                Return _NumProc_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ValorProcesso_RatAdiant() As AggregateParameter
            Get
                If _ValorProcesso_RatAdiant_W Is Nothing Then
                    _ValorProcesso_RatAdiant_W = TearOff.ValorProcesso_RatAdiant
                End If
                Return _ValorProcesso_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property Porcentual_RatAdiant() As AggregateParameter
            Get
                If _Porcentual_RatAdiant_W Is Nothing Then
                    _Porcentual_RatAdiant_W = TearOff.Porcentual_RatAdiant
                End If
                Return _Porcentual_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataPrevistaPgto_RatAdiant() As AggregateParameter
            Get
                If _DataPrevistaPgto_RatAdiant_W Is Nothing Then
                    _DataPrevistaPgto_RatAdiant_W = TearOff.DataPrevistaPgto_RatAdiant
                End If
                Return _DataPrevistaPgto_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property DataPgto_RatAdiant() As AggregateParameter
            Get
                If _DataPgto_RatAdiant_W Is Nothing Then
                    _DataPgto_RatAdiant_W = TearOff.DataPgto_RatAdiant
                End If
                Return _DataPgto_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ChequeNominal_RatAdiant() As AggregateParameter
            Get
                If _ChequeNominal_RatAdiant_W Is Nothing Then
                    _ChequeNominal_RatAdiant_W = TearOff.ChequeNominal_RatAdiant
                End If
                Return _ChequeNominal_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property CodTv_RatAdiant() As AggregateParameter
            Get
                If _CodTv_RatAdiant_W Is Nothing Then
                    _CodTv_RatAdiant_W = TearOff.CodTv_RatAdiant
                End If
                Return _CodTv_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property ValorTribIrrf_RatAdiant() As AggregateParameter
            Get
                If _ValorTribIrrf_RatAdiant_W Is Nothing Then
                    _ValorTribIrrf_RatAdiant_W = TearOff.ValorTribIrrf_RatAdiant
                End If
                Return _ValorTribIrrf_RatAdiant_W
            End Get
        End Property

		Public ReadOnly Property CodPesFav_RatAdiant() As AggregateParameter
            Get
                If _CodPesFav_RatAdiant_W Is Nothing Then
                    _CodPesFav_RatAdiant_W = TearOff.CodPesFav_RatAdiant
                End If
                Return _CodPesFav_RatAdiant_W
            End Get
        End Property

		''' <summary>
		''' These cache slots are separate from WhereClause's even though the names match. Each
		''' clause class has its own set, and AggregateClauseReset clears only these.
		''' </summary>
		Private _Num_RatAdiant_W As AggregateParameter = Nothing
		Private _Empresa_RatAdiant_W As AggregateParameter = Nothing
		Private _Obra_RatAdiant_W As AggregateParameter = Nothing
		Private _NumCapRH_RatAdiant_W As AggregateParameter = Nothing
		Private _DataFolha_RatAdiant_W As AggregateParameter = Nothing
		Private _TipoProcesso_RatAdiant_W As AggregateParameter = Nothing
		Private _NumProc_RatAdiant_W As AggregateParameter = Nothing
		Private _ValorProcesso_RatAdiant_W As AggregateParameter = Nothing
		Private _Porcentual_RatAdiant_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_RatAdiant_W As AggregateParameter = Nothing
		Private _DataPgto_RatAdiant_W As AggregateParameter = Nothing
		Private _ChequeNominal_RatAdiant_W As AggregateParameter = Nothing
		Private _CodTv_RatAdiant_W As AggregateParameter = Nothing
		Private _ValorTribIrrf_RatAdiant_W As AggregateParameter = Nothing
		Private _CodPesFav_RatAdiant_W As AggregateParameter = Nothing
			
		''' <summary>
		''' Cache and query list are cleared together, for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_RatAdiant_W = Nothing
		_Empresa_RatAdiant_W = Nothing
		_Obra_RatAdiant_W = Nothing
		_NumCapRH_RatAdiant_W = Nothing
		_DataFolha_RatAdiant_W = Nothing
		_TipoProcesso_RatAdiant_W = Nothing
		_NumProc_RatAdiant_W = Nothing
		_ValorProcesso_RatAdiant_W = Nothing
		_Porcentual_RatAdiant_W = Nothing
		_DataPrevistaPgto_RatAdiant_W = Nothing
		_DataPgto_RatAdiant_W = Nothing
		_ChequeNominal_RatAdiant_W = Nothing
		_CodTv_RatAdiant_W = Nothing
		_ValorTribIrrf_RatAdiant_W = Nothing
		_CodPesFav_RatAdiant_W = Nothing
			' Only the aggregate list is flushed here. The where list is reset separately by
			' WhereClauseReset, so the two can be cleared independently.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class
    
	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' The clause is built on first read with a back reference to this entity. Later
                ' reads return the same clause and therefore the same cached aggregates.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	''' <summary>
	''' Builds "INSERT INTO [RateioAdiantamento] (columns) VALUES (?,...) SELECT ? =
	''' SCOPE_IDENTITY()". Placeholders bind by position: the 14 non-key parameters fill the 14
	''' placeholders in VALUES. Num_RatAdiant, appended last by CreateParameters, fills the final
	''' placeholder and receives the new identity.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strInsertStoredProcedure As StringBuilder = New StringBuilder
		Dim strParameters As StringBuilder = New StringBuilder
		
		' adCmdText makes ADODB treat CommandText as SQL text. The batch built below needs this
		' because it holds both an INSERT and a SELECT.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends all fifteen parameters, the key last. The loop below walks them
		' in that order, so the column list and the VALUES placeholders line up with positional
		' binding.
		CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			' The identity column stays out of the column list because the database assigns it.
			' The match is made by parameter name.
			If p.Name <> Parameters.Num_RatAdiant.Name Then
				' For the first two non-key parameters, the lists become
				' "[Empresa_RatAdiant],[Obra_RatAdiant]," and "?,?,". After the trailing comma is
				' trimmed they read "[Empresa_RatAdiant],[Obra_RatAdiant]" and "?,?".
				strInsertStoredProcedure.Append("[")
				' Parameter names carry an "@" prefix. Stripping it gives the column name, so
				' "@Obra_RatAdiant" becomes [Obra_RatAdiant].
				strInsertStoredProcedure.Append(p.Name.Replace("@", ""))
				strInsertStoredProcedure.Append("],")
		
				' Each non-key parameter adds one "?", so the fourteen columns get fourteen
				' placeholders in the same order as the column names built beside them.
				strParameters.Append("?,")
			End If
		Next
		
		Dim paramIdentity As UAUADODB.Parameter = New ParameterClass()
		' Output direction lets the value selected from SCOPE_IDENTITY come back in this parameter
		' after execution.
		cmd.Parameters(Parameters.Num_RatAdiant.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma of each list. Both lists always hold 14
		' entries here, so neither is empty. SCOPE_IDENTITY returns the identity made in this
		' statement's scope, not one made by a trigger on another table.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & 
		" SELECT {3} = SCOPE_IDENTITY() " & 
		" ", New Object(){Me.QuerySource, strInsertStoredProcedure.ToString(0, strInsertStoredProcedure.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?"})
		' The last parameter of the returned command, Num_RatAdiant, is the one set to output
		' direction above, and it pairs with the final "?" in the statement.
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert. The statement text is produced by
	''' GetSQLUpdate from these parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Sharing CreateParameters with the insert keeps both commands on one parameter order.
		' Changing that order also changes the update text that GetSQLUpdate builds.
		CreateParameters(cmd)
		' GetSQLUpdate receives the command's own parameter collection, so it sees the key as the
		' last entry, just as the insert does.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)	
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is bound. The declaration prefix defines it for the WHERE built by
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strDelete As StringBuilder = New StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' Only the key is appended and no other column value is sent, so the row is identified
			' purely by Num_RatAdiant.
			cmd.Parameters.Append(Parameters.Num_RatAdiant)

			' This call passes the command, while LoadByPrimaryKey passes a ListDictionary. Both
			' produce the declaration text that the key condition relies on.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' The table name is bracketed, and the key condition comes from GetWherePrimaryKey,
			' the same source LoadByPrimaryKey uses. Load and delete therefore select rows by the
			' same rule.
			cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			
			Return cmd
	End Function

	''' <summary>
	''' Order matters: the insert binds by position and expects Num_RatAdiant last. A new column
	''' must be appended before it and also added to Parameters, ColumnNames, the typed and string
	''' properties, and RateioAdiantamentoColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Each Append takes a newly created parameter from Parameters, so commands built by
		' GetInsertCommand and GetUpdateCommand never share parameter objects.
		cmd.Parameters.Append(Parameters.Empresa_RatAdiant)
		cmd.Parameters.Append(Parameters.Obra_RatAdiant)
		cmd.Parameters.Append(Parameters.NumCapRH_RatAdiant)
		cmd.Parameters.Append(Parameters.DataFolha_RatAdiant)
		cmd.Parameters.Append(Parameters.TipoProcesso_RatAdiant)
		cmd.Parameters.Append(Parameters.NumProc_RatAdiant)
		cmd.Parameters.Append(Parameters.ValorProcesso_RatAdiant)
		cmd.Parameters.Append(Parameters.Porcentual_RatAdiant)
		cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatAdiant)
		cmd.Parameters.Append(Parameters.DataPgto_RatAdiant)
		cmd.Parameters.Append(Parameters.ChequeNominal_RatAdiant)
		cmd.Parameters.Append(Parameters.CodTv_RatAdiant)
		cmd.Parameters.Append(Parameters.ValorTribIrrf_RatAdiant)
		cmd.Parameters.Append(Parameters.CodPesFav_RatAdiant)
		' This is the fifteenth and last parameter. In the insert it pairs with the "?" in "SELECT
		' ? = SCOPE_IDENTITY()", which is why it must stay at the end.
		cmd.Parameters.Append(Parameters.Num_RatAdiant)
		
	End Sub
	
	''' <summary>
	''' The primary key and the identity are the same column, so a row's key is always generated by
	''' the database.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array naming the same column that GetIdentityField returns. The key
		' condition used by loads and deletes is produced by the base class through
		' GetWherePrimaryKey.
		Return New String(){"Num_RatAdiant"}
	End Function
	
	Protected Overrides function GetIdentityField() As String
		' This must name the same column as GetPrimaryKeyFields and as the parameter
		' GetInsertCommand sets to output direction.
		Return "Num_RatAdiant"
	End Function
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each call
	''' costs up to RowCount moves. With 5 rows, Index 3 lands on the fourth row. Index 5 or more
	''' steps to the last row, and Index 0 or below lands on the first.
	''' </summary>
	Public sub Item(Index as Integer)
		Dim i As Integer
		' With 5 rows and Index 7, this branch rewinds and the loop runs i = 0 To 3, four MoveNext
		' calls, ending on the fifth row. With no rows, any Index of 0 or more lands here, the
		' loop from 0 To -2 does not run, and only Rewind happens.
		If(Index >= Me.RowCount) Then
			Me.Rewind
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		else
			If(Index <= 0) Then
				Me.Rewind
			else
				Me.Rewind
				' For Index 3 the loop runs i = 0, 1 and 2, three moves from the first row,
				' matching the zero-based index.
				For i = 0 to Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub
	
    #Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a stored
    ''' instance. Names must stay "@" plus the column name, because the insert and join code derive
    ''' column names by removing the "@".
    ''' </summary>
    <ComVisible(False)> Public class Parameters 
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again. A caller that sets a value on the returned
		''' parameter and then reads the property again gets a new parameter without that value.
		''' </summary>
		Public Shared ReadOnly Property Num_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_RatAdiant", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_RatAdiant As UAUADODB.Parameter
			Get
				' Empresa_RatAdiant is sent as SmallInt, matching the Short property. Size 0 is
				' passed for every non-text column declared with a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatAdiant", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_RatAdiant As UAUADODB.Parameter
			Get
				' Obra_RatAdiant and CodTv_RatAdiant are sent with size 5, ChequeNominal_RatAdiant
				' with size 150.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatAdiant", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property NumCapRH_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatAdiant", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataFolha_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_RatAdiant", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoProcesso_RatAdiant As UAUADODB.Parameter
			Get
				' TipoProcesso_RatAdiant is declared Bit, the type that matches the Boolean
				' property.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatAdiant", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumProc_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatAdiant", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValorProcesso_RatAdiant As UAUADODB.Parameter
			Get
				' The three Double columns use the overload with DataTypeEnum and two numeric
				' arguments. All the other columns pass a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatAdiant", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Porcentual_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatAdiant", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property
		Public Shared ReadOnly Property DataPrevistaPgto_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatAdiant", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataPgto_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatAdiant", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ChequeNominal_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatAdiant", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property CodTv_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatAdiant", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ValorTribIrrf_RatAdiant As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatAdiant", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property CodPesFav_RatAdiant As UAUADODB.Parameter
			Get
				' This is the last parameter defined here. CreateParameters appends it fourteenth,
				' just before the key.
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatAdiant", SqlDbType.Int, 0)
			End Get
		End Property
	End Class
    #End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column names used as keys for IsColumnNull, SetColumnNull and query building. Each must
	''' equal the table's column name.
	''' </summary>
	<ComVisible(False)> Public class ColumnNames
		
        ''' <summary>
        ''' These constants also name the column in every WhereParameter and AggregateParameter
        ''' built by the clauses above. The matching parameter names are these same names with "@"
        ''' in front.
        ''' </summary>
        Public Const Num_RatAdiant As String = "Num_RatAdiant"
        Public Const Empresa_RatAdiant As String = "Empresa_RatAdiant"
        Public Const Obra_RatAdiant As String = "Obra_RatAdiant"
        Public Const NumCapRH_RatAdiant As String = "NumCapRH_RatAdiant"
        Public Const DataFolha_RatAdiant As String = "DataFolha_RatAdiant"
        Public Const TipoProcesso_RatAdiant As String = "TipoProcesso_RatAdiant"
        Public Const NumProc_RatAdiant As String = "NumProc_RatAdiant"
        Public Const ValorProcesso_RatAdiant As String = "ValorProcesso_RatAdiant"
        Public Const Porcentual_RatAdiant As String = "Porcentual_RatAdiant"
        Public Const DataPrevistaPgto_RatAdiant As String = "DataPrevistaPgto_RatAdiant"
        Public Const DataPgto_RatAdiant As String = "DataPgto_RatAdiant"
        Public Const ChequeNominal_RatAdiant As String = "ChequeNominal_RatAdiant"
        Public Const CodTv_RatAdiant As String = "CodTv_RatAdiant"
        Public Const ValorTribIrrf_RatAdiant As String = "ValorTribIrrf_RatAdiant"
        Public Const CodPesFav_RatAdiant As String = "CodPesFav_RatAdiant"
    End Class
	#End Region	
			
	''' <summary>
	''' Created on first use, one per entity. ColumnNames is marked ComVisible(False), so COM
	''' callers read the names from this class instead.
	''' </summary>
	Public Function ColumnNamesCOM() As RateioAdiantamentoColumnNames
		' The instance is cached in anr, so repeated calls return the same object rather than
		' building a new one.
		If anr Is Nothing Then
			anr = new RateioAdiantamentoColumnNames()
		End If

		Return anr
	End Function

	<System.Runtime.CompilerServices.SpecialName> _
    Private anr As RateioAdiantamentoColumnNames = Nothing

    ''' <summary>
    ''' Each string returned here must equal the matching constant in ColumnNames.
    ''' </summary>
    <ComClass()> Public class RateioAdiantamentoColumnNames
		
        Public ReadOnly Property Num_RatAdiant() As String
            Get
                Return "Num_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property Empresa_RatAdiant() As String
            Get
                Return "Empresa_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property Obra_RatAdiant() As String
            Get
                Return "Obra_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property NumCapRH_RatAdiant() As String
            Get
                Return "NumCapRH_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property DataFolha_RatAdiant() As String
            Get
                Return "DataFolha_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property TipoProcesso_RatAdiant() As String
            Get
                Return "TipoProcesso_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property NumProc_RatAdiant() As String
            Get
                Return "NumProc_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property ValorProcesso_RatAdiant() As String
            Get
                Return "ValorProcesso_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property Porcentual_RatAdiant() As String
            Get
                Return "Porcentual_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property DataPrevistaPgto_RatAdiant() As String
            Get
                Return "DataPrevistaPgto_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property DataPgto_RatAdiant() As String
            Get
                Return "DataPgto_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property ChequeNominal_RatAdiant() As String
            Get
                Return "ChequeNominal_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property CodTv_RatAdiant() As String
            Get
                Return "CodTv_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property ValorTribIrrf_RatAdiant() As String
            Get
                Return "ValorTribIrrf_RatAdiant"
            End Get
        End Property
        Public ReadOnly Property CodPesFav_RatAdiant() As String
            Get
                Return "CodPesFav_RatAdiant"
            End Get
        End Property
	End Class
	
	''' <summary>
	''' Fifteen Field slots, one per column, all starting as Nothing. Nothing in this class assigns
	''' them directly; they only reach GetField from the typed properties.
	''' </summary>
	Private Class MyFields 		
		Public Property Num_RatAdiant As UAUADODB.Field 
		Public Property Empresa_RatAdiant As UAUADODB.Field 
		Public Property Obra_RatAdiant As UAUADODB.Field 
		Public Property NumCapRH_RatAdiant As UAUADODB.Field 
		Public Property DataFolha_RatAdiant As UAUADODB.Field 
		Public Property TipoProcesso_RatAdiant As UAUADODB.Field 
		Public Property NumProc_RatAdiant As UAUADODB.Field 
		Public Property ValorProcesso_RatAdiant As UAUADODB.Field 
		Public Property Porcentual_RatAdiant As UAUADODB.Field 
		Public Property DataPrevistaPgto_RatAdiant As UAUADODB.Field 
		Public Property DataPgto_RatAdiant As UAUADODB.Field 
		Public Property ChequeNominal_RatAdiant As UAUADODB.Field 
		Public Property CodTv_RatAdiant As UAUADODB.Field 
		Public Property ValorTribIrrf_RatAdiant As UAUADODB.Field 
		Public Property CodPesFav_RatAdiant As UAUADODB.Field 
	End Class
	#Region "Join Clause"
    ''' <summary>
    ''' Join conditions for one joined table, kept in the JoinParameter passed in. Column properties
    ''' cache their condition, and the JoinConditions dictionary keeps repeated requests for one
    ''' column from adding duplicates.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
    
		''' <summary>
		''' The JoinParameter carries the joined table's alias, its conditions and its result
		''' columns. Every member of this clause reads or changes that one object.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter 
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built on the JoinParameter rather than on this clause, so
					' the conditions it creates go straight into JoinParameter.JoinConditions.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ColumnName as String)
			
			 ' The name is passed on as given; nothing here checks it against ColumnNames.
			 Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		
		End Sub

		''' <summary>
		''' This method leaves JoinConditions and the per-column caches alone and touches only the
		''' result columns.
		''' </summary>
		Public Sub ClearResultColumn()
					
			 Me._joinparameter.ClearResultColumnFromJoinedTable()
			 
		End Sub

		''' <summary>
		''' Protected, so only this class or a derived class can clear the conditions.
		''' </summary>
		Protected Sub  ClearJoinConditions()
		
		    ' The dictionary and all fifteen per-column caches are cleared together. Clearing only
		    ' the dictionary would leave the caches returning conditions the JoinParameter no
		    ' longer holds.
		    Me._joinparameter.JoinConditions.Clear()
		    Me._Num_RatAdiant_J = Nothing
		    Me._Empresa_RatAdiant_J = Nothing
		    Me._Obra_RatAdiant_J = Nothing
		    Me._NumCapRH_RatAdiant_J = Nothing
		    Me._DataFolha_RatAdiant_J = Nothing
		    Me._TipoProcesso_RatAdiant_J = Nothing
		    Me._NumProc_RatAdiant_J = Nothing
		    Me._ValorProcesso_RatAdiant_J = Nothing
		    Me._Porcentual_RatAdiant_J = Nothing
		    Me._DataPrevistaPgto_RatAdiant_J = Nothing
		    Me._DataPgto_RatAdiant_J = Nothing
		    Me._ChequeNominal_RatAdiant_J = Nothing
		    Me._CodTv_RatAdiant_J = Nothing
		    Me._ValorTribIrrf_RatAdiant_J = Nothing
		    Me._CodPesFav_RatAdiant_J = Nothing
		
	    End Sub
	
		''' <summary>
		''' Adds a condition on a column to this clause's JoinParameter. A condition already stored
		''' under the same written name is reused instead of being added twice.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause,  ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Jc as JoinCondition  
			Dim ColumnName as String
			
			' With no FromJoinClause the key is the bare column name; with one, the name is
			' qualified by that clause's alias.
			If FromJoinClause is Nothing Then
				' For example, Parameters.Obra_RatAdiant gives "Obra_RatAdiant". That is the same
				' key the tear-off properties use, so this returns the condition a tear-off read
				' already added for that column.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' For example, with a FromJoinClause aliased R, Parameters.Obra_RatAdiant gives
				' the key "[R].[Obra_RatAdiant]".
				ColumnName = "["  & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If	
			
			
			' The dictionary is keyed by the written name, so one column qualified by two
			' different aliases yields two separate conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) = True	Then
					' An existing condition is returned unchanged, so the Operand argument only
					' takes effect when the condition is first created. A later call with another
					' operand gets the first condition's operand.
					Jc = Me._joinparameter.JoinConditions.Item(ColumnName)
			Else
					
					' The table-name argument is Nothing here, whereas the tear-off properties
					' pass "RateioAdiantamento".
					Jc = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(Jc)
			End If	
			Return Jc	
			
		End Function
		
        Public ReadOnly Property Num_RatAdiant() As JoinCondition
            Get
                If _Num_RatAdiant_J Is Nothing Then
                    ' TearOff already looks the column up in JoinConditions, so even without this
                    ' cache a repeated read would return the same condition. The cache only skips
                    ' that lookup.
                    _Num_RatAdiant_J = TearOff.Num_RatAdiant
                End If
                Return _Num_RatAdiant_J
            End Get
        End Property

        Private _Num_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property Empresa_RatAdiant() As JoinCondition
            Get
                If _Empresa_RatAdiant_J Is Nothing Then
                    _Empresa_RatAdiant_J = TearOff.Empresa_RatAdiant
                End If
                Return _Empresa_RatAdiant_J
            End Get
        End Property

        Private _Empresa_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property Obra_RatAdiant() As JoinCondition
            Get
                If _Obra_RatAdiant_J Is Nothing Then
                    _Obra_RatAdiant_J = TearOff.Obra_RatAdiant
                End If
                Return _Obra_RatAdiant_J
            End Get
        End Property

        Private _Obra_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property NumCapRH_RatAdiant() As JoinCondition
            Get
                If _NumCapRH_RatAdiant_J Is Nothing Then
                    _NumCapRH_RatAdiant_J = TearOff.NumCapRH_RatAdiant
                End If
                Return _NumCapRH_RatAdiant_J
            End Get
        End Property

        Private _NumCapRH_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property DataFolha_RatAdiant() As JoinCondition
            Get
                If _DataFolha_RatAdiant_J Is Nothing Then
                    _DataFolha_RatAdiant_J = TearOff.DataFolha_RatAdiant
                End If
                Return _DataFolha_RatAdiant_J
            End Get
        End Property

        Private _DataFolha_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property TipoProcesso_RatAdiant() As JoinCondition
            Get
                If _TipoProcesso_RatAdiant_J Is Nothing Then
                    _TipoProcesso_RatAdiant_J = TearOff.TipoProcesso_RatAdiant
                End If
                Return _TipoProcesso_RatAdiant_J
            End Get
        End Property

        Private _TipoProcesso_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property NumProc_RatAdiant() As JoinCondition
            Get
                If _NumProc_RatAdiant_J Is Nothing Then
                    _NumProc_RatAdiant_J = TearOff.NumProc_RatAdiant
                End If
                Return _NumProc_RatAdiant_J
            End Get
        End Property

        Private _NumProc_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property ValorProcesso_RatAdiant() As JoinCondition
            Get
                If _ValorProcesso_RatAdiant_J Is Nothing Then
                    _ValorProcesso_RatAdiant_J = TearOff.ValorProcesso_RatAdiant
                End If
                Return _ValorProcesso_RatAdiant_J
            End Get
        End Property

        Private _ValorProcesso_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property Porcentual_RatAdiant() As JoinCondition
            Get
                If _Porcentual_RatAdiant_J Is Nothing Then
                    _Porcentual_RatAdiant_J = TearOff.Porcentual_RatAdiant
                End If
                Return _Porcentual_RatAdiant_J
            End Get
        End Property

        Private _Porcentual_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property DataPrevistaPgto_RatAdiant() As JoinCondition
            Get
                If _DataPrevistaPgto_RatAdiant_J Is Nothing Then
                    _DataPrevistaPgto_RatAdiant_J = TearOff.DataPrevistaPgto_RatAdiant
                End If
                Return _DataPrevistaPgto_RatAdiant_J
            End Get
        End Property

        Private _DataPrevistaPgto_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property DataPgto_RatAdiant() As JoinCondition
            Get
                If _DataPgto_RatAdiant_J Is Nothing Then
                    _DataPgto_RatAdiant_J = TearOff.DataPgto_RatAdiant
                End If
                Return _DataPgto_RatAdiant_J
            End Get
        End Property

        Private _DataPgto_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property ChequeNominal_RatAdiant() As JoinCondition
            Get
                If _ChequeNominal_RatAdiant_J Is Nothing Then
                    _ChequeNominal_RatAdiant_J = TearOff.ChequeNominal_RatAdiant
                End If
                Return _ChequeNominal_RatAdiant_J
            End Get
        End Property

        Private _ChequeNominal_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property CodTv_RatAdiant() As JoinCondition
            Get
                If _CodTv_RatAdiant_J Is Nothing Then
                    _CodTv_RatAdiant_J = TearOff.CodTv_RatAdiant
                End If
                Return _CodTv_RatAdiant_J
            End Get
        End Property

        Private _CodTv_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property ValorTribIrrf_RatAdiant() As JoinCondition
            Get
                If _ValorTribIrrf_RatAdiant_J Is Nothing Then
                    _ValorTribIrrf_RatAdiant_J = TearOff.ValorTribIrrf_RatAdiant
                End If
                Return _ValorTribIrrf_RatAdiant_J
            End Get
        End Property

        Private _ValorTribIrrf_RatAdiant_J As JoinCondition = Nothing

        
        Public ReadOnly Property CodPesFav_RatAdiant() As JoinCondition
            Get
                If _CodPesFav_RatAdiant_J Is Nothing Then
                    _CodPesFav_RatAdiant_J = TearOff.CodPesFav_RatAdiant
                End If
                Return _CodPesFav_RatAdiant_J
            End Get
        End Property

        Private _CodPesFav_RatAdiant_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter 
    
        <ComVisible(False)> Public class TearOffJoinParameter

			''' <summary>
			''' The tear-off works directly on the JoinParameter, so it needs no reference to the
			''' JoinClause that created it.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Keyed by the bare column name and tagged with the table name RateioAdiantamento. The
			''' first read adds the condition, and later reads return the same one.
			''' </summary>
			Public ReadOnly Property Num_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						' ContainsKey is tested before Item, so a missing key never reaches the
						' indexer and each bare column name maps to at most one condition.
						If _clause.JoinConditions.ContainsKey("Num_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("Num_RatAdiant")
						Else
								' Apart from the column and the parameter, the arguments match
								' those AddJoinCondition uses, except the last, which names the
								' table RateioAdiantamento.
								Jc = new JoinCondition("Num_RatAdiant", Parameters.Num_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property Empresa_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("Empresa_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("Empresa_RatAdiant")
						Else
								Jc = new JoinCondition("Empresa_RatAdiant", Parameters.Empresa_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property Obra_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("Obra_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("Obra_RatAdiant")
						Else
								Jc = new JoinCondition("Obra_RatAdiant", Parameters.Obra_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("NumCapRH_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("NumCapRH_RatAdiant")
						Else
								Jc = new JoinCondition("NumCapRH_RatAdiant", Parameters.NumCapRH_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property DataFolha_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("DataFolha_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("DataFolha_RatAdiant")
						Else
								Jc = new JoinCondition("DataFolha_RatAdiant", Parameters.DataFolha_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property TipoProcesso_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("TipoProcesso_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("TipoProcesso_RatAdiant")
						Else
								Jc = new JoinCondition("TipoProcesso_RatAdiant", Parameters.TipoProcesso_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property NumProc_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("NumProc_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("NumProc_RatAdiant")
						Else
								Jc = new JoinCondition("NumProc_RatAdiant", Parameters.NumProc_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property ValorProcesso_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("ValorProcesso_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("ValorProcesso_RatAdiant")
						Else
								Jc = new JoinCondition("ValorProcesso_RatAdiant", Parameters.ValorProcesso_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property Porcentual_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("Porcentual_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("Porcentual_RatAdiant")
						Else
								Jc = new JoinCondition("Porcentual_RatAdiant", Parameters.Porcentual_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("DataPrevistaPgto_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("DataPrevistaPgto_RatAdiant")
						Else
								Jc = new JoinCondition("DataPrevistaPgto_RatAdiant", Parameters.DataPrevistaPgto_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property DataPgto_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("DataPgto_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("DataPgto_RatAdiant")
						Else
								Jc = new JoinCondition("DataPgto_RatAdiant", Parameters.DataPgto_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("ChequeNominal_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("ChequeNominal_RatAdiant")
						Else
								Jc = new JoinCondition("ChequeNominal_RatAdiant", Parameters.ChequeNominal_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property CodTv_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("CodTv_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("CodTv_RatAdiant")
						Else
								Jc = new JoinCondition("CodTv_RatAdiant", Parameters.CodTv_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property ValorTribIrrf_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("ValorTribIrrf_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("ValorTribIrrf_RatAdiant")
						Else
								Jc = new JoinCondition("ValorTribIrrf_RatAdiant", Parameters.ValorTribIrrf_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Public ReadOnly Property CodPesFav_RatAdiant() As JoinCondition
				Get
						Dim Jc as JoinCondition  
						If _clause.JoinConditions.ContainsKey("CodPesFav_RatAdiant") = True Then
								Jc = _clause.JoinConditions.Item("CodPesFav_RatAdiant")
						Else
								Jc = new JoinCondition("CodPesFav_RatAdiant", Parameters.CodPesFav_RatAdiant, "", WhereParameter.Operand.Equal, False, Nothing, "RateioAdiantamento")		
							_clause.AddJoinCondition(Jc)
						End If	
					return Jc	
					
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class
	
	''' <summary>
	''' Item wraps the stored JoinParameter in a new JoinClause on every lookup, so JoinClause's
	''' per-column caches do not survive between lookups. The conditions themselves persist because
	''' they live in the JoinParameter. An unknown alias returns Nothing, so callers must test
	''' before use.
	''' </summary>
	<ComVisible(False)> Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(JoinedAlias as String) As JoinClause
			Get
				' Contains is checked first so an unknown alias returns Nothing instead of
				' reaching MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then 
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region

	''' <summary>
	''' Stays Nothing until Joins is first read, which is also when the proxy is handed to the
	''' query.
	''' </summary>
	Dim _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is registered with the query only once, on first use. Joins added to it later
	''' reach that same query.
	''' </summary>
	Public ReadOnly Property Joins () As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = new JoinsProxy()
				' SetJoins receives the proxy object itself, so aliases added to it afterwards are
				' seen by the query without calling SetJoins again.
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Valida Dados"
    ''' <summary>
    ''' Runs before AddNew, Insert and Alter, so data that fails the checks never reaches a row or
    ''' the database. Throw rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo)
        Try
            ' The not-null check is the only validation run. Any exception it raises reaches the
            ' caller of AddNew, Insert or Alter unchanged.
            ValidaDadosNotNull(objRateioAdiantamentoInfo)
        Catch ex As Exception
            Throw
        End Try    
    End Sub
    Private Sub ValidaDELETE(ByVal Num_RatAdiant as Integer)
    End Sub
    ''' <summary>
    ''' Collects every missing required date before throwing, so one ExceptionValoresInvalidos lists
    ''' them all, as "DataFolha_RatAdiant,DataPrevistaPgto_RatAdiant," with a trailing comma. No
    ''' other column is checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo)
        ' Names are appended in check order, DataFolha_RatAdiant first, so the exception lists
        ' them in that order.
        Dim stbFaltouValoresNaoNulos As String = ""
        
        Try
        
            ' A date equal to midnight of the default date, the value an unassigned Date holds,
            ' counts as missing. Midnight on any real day passes.
            If objRateioAdiantamentoInfo.DataFolha_RatAdiant = CDate("#12:00:00 AM#") Then
                stbFaltouValoresNaoNulos = stbFaltouValoresNaoNulos & "DataFolha_RatAdiant,"
            End If
        
            If objRateioAdiantamentoInfo.DataPrevistaPgto_RatAdiant = CDate("#12:00:00 AM#") Then
                stbFaltouValoresNaoNulos = stbFaltouValoresNaoNulos & "DataPrevistaPgto_RatAdiant,"
            End If
        
            ' If DataFolha_RatAdiant is set and DataPrevistaPgto_RatAdiant is left at the default,
            ' the string is "DataPrevistaPgto_RatAdiant," and this throw runs. With both dates set
            ' the string stays empty and nothing is thrown.
            If stbFaltouValoresNaoNulos <> "" Then
                ' The first argument is an empty string, and the list of missing column names is
                ' passed as the second.
                Throw New ExceptionValoresInvalidos("", stbFaltouValoresNaoNulos)
            End If
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "ADD_NEW"
    ''' <summary>
    ''' When rows are loaded and one has the info's Num_RatAdiant, that row is overwritten instead
    ''' of a new one being added. With no rows loaded, a row is always added. The key itself is
    ''' never copied, because the database assigns it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo)
        Try
          
            ' Validation runs before any row is found or added, so an info that fails leaves the
            ' loaded rows and the cursor as they were.
            ValidaDados(objRateioAdiantamentoInfo)

            ' FindByPrimaryKey leaves the view at EOF when no loaded row has this key, and only
            ' then is a new row added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objRateioAdiantamentoInfo)
                If (Me.DefaultView.EOF) Then
                    ' A new row is added only when the search reached EOF. Otherwise the current
                    ' row is the loaded row with the matching key, and the assignments below
                    ' overwrite it.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()                
            End If

            ' Nullable columns copy NULL from the info. NumCapRH, DataFolha, TipoProcesso,
            ' ValorProcesso, Porcentual and DataPrevistaPgto are copied as values every time.
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().Empresa_RatAdiant) Then
                ' Both the test and SetColumnNull use the column name from the info's ColumnNames.
                ' This relies on the info returning the same names this entity uses for its
                ' columns.
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().Empresa_RatAdiant)
            Else
                Me.Empresa_RatAdiant = objRateioAdiantamentoInfo.Empresa_RatAdiant
            End If
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().Obra_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().Obra_RatAdiant)
            Else
                Me.Obra_RatAdiant = objRateioAdiantamentoInfo.Obra_RatAdiant
            End If
            
            ' Copied without a NULL test, so the row receives whatever value the info returns for
            ' NumCapRH_RatAdiant.
            Me.NumCapRH_RatAdiant = objRateioAdiantamentoInfo.NumCapRH_RatAdiant
            
            ' ValidaDados has already rejected the default date, so the value copied here is never
            ' midnight of the default date.
            Me.DataFolha_RatAdiant = objRateioAdiantamentoInfo.DataFolha_RatAdiant
            
            Me.TipoProcesso_RatAdiant = objRateioAdiantamentoInfo.TipoProcesso_RatAdiant
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().NumProc_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().NumProc_RatAdiant)
            Else
                Me.NumProc_RatAdiant = objRateioAdiantamentoInfo.NumProc_RatAdiant
            End If
            
            Me.ValorProcesso_RatAdiant = objRateioAdiantamentoInfo.ValorProcesso_RatAdiant
            
            Me.Porcentual_RatAdiant = objRateioAdiantamentoInfo.Porcentual_RatAdiant
            
            ' Also checked by ValidaDados, so this date never arrives as the default date.
            Me.DataPrevistaPgto_RatAdiant = objRateioAdiantamentoInfo.DataPrevistaPgto_RatAdiant
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().DataPgto_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().DataPgto_RatAdiant)
            Else
                Me.DataPgto_RatAdiant = objRateioAdiantamentoInfo.DataPgto_RatAdiant
            End If
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().ChequeNominal_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().ChequeNominal_RatAdiant)
            Else
                Me.ChequeNominal_RatAdiant = objRateioAdiantamentoInfo.ChequeNominal_RatAdiant
            End If
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().CodTv_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().CodTv_RatAdiant)
            Else
                Me.CodTv_RatAdiant = objRateioAdiantamentoInfo.CodTv_RatAdiant
            End If
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().ValorTribIrrf_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().ValorTribIrrf_RatAdiant)
            Else
                Me.ValorTribIrrf_RatAdiant = objRateioAdiantamentoInfo.ValorTribIrrf_RatAdiant
            End If
            
            If objRateioAdiantamentoInfo.IsColumnNull(objRateioAdiantamentoInfo.ColumnNames().CodPesFav_RatAdiant) Then
                MyBase.SetColumnNull(objRateioAdiantamentoInfo.ColumnNames().CodPesFav_RatAdiant)
            Else
                Me.CodPesFav_RatAdiant = objRateioAdiantamentoInfo.CodPesFav_RatAdiant
            End If

        Catch ex As Exception        
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then inserts. The returned key is read from the info after MyBase.Insert, so it
    ''' holds whatever that call stored there.
    ''' </summary>
    Public Overloads Function Insert(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo) As Integer
        Try
            ' ValidaDados runs here as well as in AddNew, so an info passed straight to Insert
            ' still has both required dates checked.
            ValidaDados(objRateioAdiantamentoInfo)

            MyBase.Insert (objRateioAdiantamentoInfo)
            Return objRateioAdiantamentoInfo.Num_RatAdiant
        Catch ex As Exception        
            Throw
        End Try        
    End Function

#End Region

#Region "ALTER"
    ''' <summary>
    ''' Applies the same validation as the insert before the change is sent.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo)
        Try
            ValidaDados(objRateioAdiantamentoInfo)
            ' The info goes to MyBase.Alter only after both required dates pass. On failure the
            ' exception leaves this method before anything is sent.
            MyBase.Alter(objRateioAdiantamentoInfo)    
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "DELETE"
    ''' <summary>
    ''' Only the key is needed. The other fields of the info stay at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RatAdiant as Integer)
        Try
            ValidaDELETE(Num_RatAdiant)
            
            Dim objRateioAdiantamentoInfo As RateioAdiantamentoInfo = New RateioAdiantamentoInfo()
            objRateioAdiantamentoInfo.Num_RatAdiant = Num_RatAdiant
            ' Me.Delete with an info resolves to the overload below, so the loaded-row cleanup
            ' also runs for a delete by key.
            Me.Delete(objRateioAdiantamentoInfo)            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the database delete, the same row is dropped from the loaded rows so they match the
    ''' table. Position and filter are saved first and restored afterwards, because the key search
    ''' moves the cursor.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRateioAdiantamentoInfo As RateioAdiantamentoInfo)
		Dim rec As RateioAdiantamento = New RateioAdiantamento()
        Try
            ValidaDELETE(objRateioAdiantamentoInfo.Num_RatAdiant)
            
	        ' The database delete comes first. If it throws, the loaded rows and the saved
	        ' position are never touched.
	        MyBase.Delete (objRateioAdiantamentoInfo)

			' With no rows loaded there is nothing to remove, so saving and restoring the position
			' is skipped as well.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				
				Dim objInfo As RateioAdiantamentoInfo = New RateioAdiantamentoInfo()
				objInfo.Num_RatAdiant = objRateioAdiantamentoInfo.Num_RatAdiant
				' The search uses a new info holding only the key, so the lookup depends on
				' Num_RatAdiant alone and not on other values in the caller's info.
				Me.FindByPrimaryKey(objInfo)
				
				If ( Me.DefaultView.EOF = False ) Then
					' Only the current row is deleted and accepted, leaving other pending changes
					' in the loaded rows untouched.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found, returning the cursor and filter to where
				' ArmazenarPosicaoEFiltro saved them.
				Me.RestaurarPosicaoFiltro()
			End If    
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info. When the view is at BOF or EOF, the info comes back
    ''' with its defaults. NULL columns are left unassigned on the info.
    ''' </summary>
    Public Function GetInfoData() As RateioAdiantamentoInfo
        Dim objRateioAdiantamentoInfo As RateioAdiantamentoInfo = New RateioAdiantamentoInfo()

        ' Both flags are tested because either one means there is no current row. An empty view is
        ' at BOF and EOF together.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' The key is copied with no NULL test, unlike the nullable columns below.
            objRateioAdiantamentoInfo.Num_RatAdiant = Me.Num_RatAdiant
            
            If Not MyBase.IsColumnNull("Empresa_RatAdiant") Then
                objRateioAdiantamentoInfo.Empresa_RatAdiant = Me.Empresa_RatAdiant
            End If
            
            If Not MyBase.IsColumnNull("Obra_RatAdiant") Then
                objRateioAdiantamentoInfo.Obra_RatAdiant = Me.Obra_RatAdiant
            End If
            
            ' NumCapRH_RatAdiant, DataFolha_RatAdiant, TipoProcesso_RatAdiant,
            ' ValorProcesso_RatAdiant, Porcentual_RatAdiant and DataPrevistaPgto_RatAdiant are
            ' copied without a NULL test. This is the same set AddNew copies as values.
            objRateioAdiantamentoInfo.NumCapRH_RatAdiant = Me.NumCapRH_RatAdiant
            
            objRateioAdiantamentoInfo.DataFolha_RatAdiant = Me.DataFolha_RatAdiant
            
            objRateioAdiantamentoInfo.TipoProcesso_RatAdiant = Me.TipoProcesso_RatAdiant
            
            If Not MyBase.IsColumnNull("NumProc_RatAdiant") Then
                objRateioAdiantamentoInfo.NumProc_RatAdiant = Me.NumProc_RatAdiant
            End If
            
            objRateioAdiantamentoInfo.ValorProcesso_RatAdiant = Me.ValorProcesso_RatAdiant
            
            objRateioAdiantamentoInfo.Porcentual_RatAdiant = Me.Porcentual_RatAdiant
            
            objRateioAdiantamentoInfo.DataPrevistaPgto_RatAdiant = Me.DataPrevistaPgto_RatAdiant
            
            If Not MyBase.IsColumnNull("DataPgto_RatAdiant") Then
                objRateioAdiantamentoInfo.DataPgto_RatAdiant = Me.DataPgto_RatAdiant
            End If
            
            If Not MyBase.IsColumnNull("ChequeNominal_RatAdiant") Then
                objRateioAdiantamentoInfo.ChequeNominal_RatAdiant = Me.ChequeNominal_RatAdiant
            End If
            
            If Not MyBase.IsColumnNull("CodTv_RatAdiant") Then
                objRateioAdiantamentoInfo.CodTv_RatAdiant = Me.CodTv_RatAdiant
            End If
            
            If Not MyBase.IsColumnNull("ValorTribIrrf_RatAdiant") Then
                objRateioAdiantamentoInfo.ValorTribIrrf_RatAdiant = Me.ValorTribIrrf_RatAdiant
            End If
            
            If Not MyBase.IsColumnNull("CodPesFav_RatAdiant") Then
                objRateioAdiantamentoInfo.CodPesFav_RatAdiant = Me.CodPesFav_RatAdiant
            End If
        End If

        ' The info is returned even when nothing was copied into it. At BOF or EOF it is the
        ' untouched new instance, so a caller that needs to know whether a row was read must check
        ' the view itself.
        Return objRateioAdiantamentoInfo
    End Function
End Class
