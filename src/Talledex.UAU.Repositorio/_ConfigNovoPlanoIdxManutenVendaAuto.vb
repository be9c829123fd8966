' Maps one database table to an entity that holds loaded rows in an ADO record set and exposes
' each column through a typed property and a string property that also carries NULL. Info objects
' carry values in and out: AddNew, Insert and Alter run ValidaDados on them first, and GetInfoData
' copies the current row back into a new one. The insert, update and delete commands are built by
' overrides of the base entity's command builders, and CreateParameters fixes the parameter order
' that the insert text depends on. Nested Where, Aggregate and Join classes add conditions,
' aggregates and join conditions to the entity's shared Query, each caching one object per column
' until it is reset. Parameters and ColumnNames supply the ADO parameter definitions and the
' column-name constants that all of these share.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base class for the ConfigNovoPlanoIdxManutenVendaAuto table. The key Num_nvpi is the
''' identity column and is assigned by the database. CodIdx_nvpi and Obra_nvpi are the only
''' fields checked for Nothing before a write.
''' </summary>
Public MustInherit Class _ConfigNovoPlanoIdxManutenVendaAuto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField together
	''' with the column name, so the slot and the name must stay paired when a column is added or
	''' renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' This table name is used in every SQL text the class builds.
		Me.QuerySource = "ConfigNovoPlanoIdxManutenVendaAuto"
	End Sub

	''' <summary>
	''' Only forwards to the base, so it appends an empty row with no validation. The overload
	''' taking an info object further down is the one that validates and copies values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' Passed as Nothing because the SELECT text contains no placeholders that would need
		' binding.
		Dim parametros As ListDictionary = Nothing
		' No filter and no parameters: every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the single row whose identity key equals Num_nvpi. The key travels as a bound
	''' parameter and is never pasted into the SQL text. The Boolean from LoadFromSql is returned
	''' unchanged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_nvpi As Long) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		' The dictionary key is the parameter definition from Parameters.Num_nvpi, so its name
		' "@Num_nvpi" and its BigInt type are the same ones the insert and delete commands use.
		parametros.Add(_ConfigNovoPlanoIdxManutenVendaAuto.Parameters.Num_nvpi, Num_nvpi)

		' CriaDeclaracaoParametros builds the text that opens the statement from the parameter
		' dictionary. The SELECT is appended after it, so that prefix must come first in the final
		' string.
		Dim strSQLStatement As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' The where variable is still empty at this point. The key predicate from
		' GetWherePrimaryKey is appended in the LoadFromSql call, after the parameter
		' declarations built above.
		strSQLStatement += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

		where = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQLStatement + where, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cache for the COM-visible column-name object. It stays Nothing until ColumnNamesCOM is first
	''' called.
	''' </summary>
	Private kl As ConfigNovoPlanoIdxManutenVendaAutoColumnNames

	''' <summary>
	''' Gives COM callers the column names through an object instance, because the ColumnNames class
	''' holding the constants is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigNovoPlanoIdxManutenVendaAutoColumnNames
		' Created once on first use and reused after that.
		If kl Is Nothing Then
			kl = New ConfigNovoPlanoIdxManutenVendaAutoColumnNames()
		End If
		Return kl
	End Function

	''' <summary>
	''' Each typed property reads or writes the current row's column through the matching Get or Set
	''' helper of the base, keyed by its Field slot and the column name. The typed getter returns a
	''' plain Long with no NULL marker; s_Num_nvpi returns an empty string for NULL instead.
	''' </summary>
	Public Overridable Property Num_nvpi As Long
		Get
			Return MyBase.GetLong(Me.GetField(fields.Num_nvpi, "Num_nvpi"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(Me.GetField(fields.Num_nvpi, "Num_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew and GetInfoData copy this column without an IsColumnNull check, the same way as
	''' CodIdx_nvpi, Empresa_nvpi, Obra_nvpi and TipoPeriodoIndice_nvpi.
	''' </summary>
	Public Overridable Property NumMva_nvpi As Long
		Get
			Return MyBase.GetLong(Me.GetField(fields.NumMva_nvpi, "NumMva_nvpi"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(Me.GetField(fields.NumMva_nvpi, "NumMva_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' One of the two columns ValidaDadosNotNull checks on the info object. Parameters declares it
	''' VarChar with size 5, so longer text set here is still sent with that declared size.
	''' </summary>
	Public Overridable Property CodIdx_nvpi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.CodIdx_nvpi, "CodIdx_nvpi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.CodIdx_nvpi, "CodIdx_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' Short here, which matches the SmallInt type Parameters gives this column.
	''' </summary>
	Public Overridable Property Empresa_nvpi As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_nvpi, "Empresa_nvpi"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.Empresa_nvpi, "Empresa_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' The second column checked for Nothing by ValidaDadosNotNull; like CodIdx_nvpi it is declared
	''' VarChar with size 5.
	''' </summary>
	Public Overridable Property Obra_nvpi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Obra_nvpi, "Obra_nvpi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Obra_nvpi, "Obra_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' The date columns are copied by AddNew and by GetInfoData only when they are not NULL, so a
	''' NULL date survives a round trip through an info object instead of turning into a default
	''' DateTime.
	''' </summary>
	Public Overridable Property DataInicioVenda_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataInicioVenda_nvpi, "DataInicioVenda_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataInicioVenda_nvpi, "DataInicioVenda_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property DataFimVenda_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataFimVenda_nvpi, "DataFimVenda_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataFimVenda_nvpi, "DataFimVenda_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte here and TinyInt in Parameters. Unlike AmortParc_nvpi and ParcelaPossuiJuros_vnpi, this
	''' Byte column is copied by AddNew and GetInfoData without a NULL check.
	''' </summary>
	Public Overridable Property TipoPeriodoIndice_nvpi As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoPeriodoIndice_nvpi, "TipoPeriodoIndice_nvpi"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.TipoPeriodoIndice_nvpi, "TipoPeriodoIndice_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property DataInicioIndice_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataInicioIndice_nvpi, "DataInicioIndice_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataInicioIndice_nvpi, "DataInicioIndice_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property DataFimIndice_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataFimIndice_nvpi, "DataFimIndice_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataFimIndice_nvpi, "DataFimIndice_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' Short, matching the SmallInt declared in Parameters. AddNew and GetInfoData keep its NULL
	''' state.
	''' </summary>
	Public Overridable Property PrazoMesesIndice_nvpi As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.PrazoMesesIndice_nvpi, "PrazoMesesIndice_nvpi"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.PrazoMesesIndice_nvpi, "PrazoMesesIndice_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property AmortParc_nvpi As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.AmortParc_nvpi, "AmortParc_nvpi"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.AmortParc_nvpi, "AmortParc_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' The name ends in _vnpi, not _nvpi. The same spelling is used in ColumnNames, Parameters and
	''' every clause class, and the insert takes column names from parameter names, so all of them
	''' must keep matching the table column as written.
	''' </summary>
	Public Overridable Property ParcelaPossuiJuros_vnpi As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.ParcelaPossuiJuros_vnpi, "ParcelaPossuiJuros_vnpi"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.ParcelaPossuiJuros_vnpi, "ParcelaPossuiJuros_vnpi"), Value)
		End Set
	End Property

	''' <summary>
	''' Double here; Parameters declares it adDouble with precision and scale given, unlike the
	''' integer columns, which pass size 0.
	''' </summary>
	Public Overridable Property PorcIniJuros_nvpi As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PorcIniJuros_nvpi, "PorcIniJuros_nvpi"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.PorcIniJuros_nvpi, "PorcIniJuros_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property PorcFimJuros_nvpi As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PorcFimJuros_nvpi, "PorcFimJuros_nvpi"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.PorcFimJuros_nvpi, "PorcFimJuros_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property DataIniAniversarioContr_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataIniAniversarioContr_nvpi, "DataIniAniversarioContr_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataIniAniversarioContr_nvpi, "DataIniAniversarioContr_nvpi"), Value)
		End Set
	End Property

	Public Overridable Property DataFimAniversarioContr_nvpi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataFimAniversarioContr_nvpi, "DataFimAniversarioContr_nvpi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataFimAniversarioContr_nvpi, "DataFimAniversarioContr_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' The only free-text column beyond the two short codes. AddNew and GetInfoData copy it only
	''' when it is not NULL, so a NULL note stays NULL.
	''' </summary>
	Public Overridable Property ObsManutencao_nvpi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ObsManutencao_nvpi, "ObsManutencao_nvpi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.ObsManutencao_nvpi, "ObsManutencao_nvpi"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties expose each column as text so that NULL can be represented: the getter
	''' returns an empty string for NULL and otherwise the base's string form of the value.
	''' </summary>
	Public Overridable Property s_Num_nvpi As String
		Get
			If Me.IsColumnNull("Num_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(Me.GetField(fields.Num_nvpi, "Num_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String.Empty = Value is also True when Value is Nothing, so
			' both "" and Nothing set the column NULL. The getter returns "" for NULL, so a
			' read followed by a write keeps NULL. A string of spaces is not treated as empty.
			If String.Empty = Value Then
				Me.SetColumnNull("Num_nvpi")
			Else
				' The text is converted by SetLongAsString and then written through the typed
				' property, so the conversion rules are those of the base.
				Me.Num_nvpi = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMva_nvpi As String
		Get
			If Me.IsColumnNull("NumMva_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(Me.GetField(fields.NumMva_nvpi, "NumMva_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same pattern as s_Num_nvpi: "" or Nothing clears the column to NULL, and any other
			' text is converted and written through NumMva_nvpi.
			If String.Empty = Value Then
				Me.SetColumnNull("NumMva_nvpi")
			Else
				Me.NumMva_nvpi = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIdx_nvpi As String
		Get
			' For a string column an empty value read back here cannot be told apart from NULL,
			' because both come out as an empty string.
			If Me.IsColumnNull("CodIdx_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.CodIdx_nvpi, "CodIdx_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			' Setting "" through this property stores NULL, not an empty string.
			' ValidaDadosNotNull checks only the info object for Nothing, so this path is not
			' covered by that check.
			If String.Empty = Value Then
				Me.SetColumnNull("CodIdx_nvpi")
			Else
				Me.CodIdx_nvpi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_nvpi As String
		Get
			If Me.IsColumnNull("Empresa_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_nvpi, "Empresa_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			' Text that is not empty goes to SetShortAsString, and its result is written through
			' Empresa_nvpi.
			If String.Empty = Value Then
				Me.SetColumnNull("Empresa_nvpi")
			Else
				Me.Empresa_nvpi = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_nvpi As String
		Get
			If Me.IsColumnNull("Obra_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Obra_nvpi, "Obra_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			' As with s_CodIdx_nvpi, "" becomes NULL here rather than an empty code.
			If String.Empty = Value Then
				Me.SetColumnNull("Obra_nvpi")
			Else
				Me.Obra_nvpi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicioVenda_nvpi As String
		Get
			If Me.IsColumnNull("DataInicioVenda_nvpi") Then
				Return String.Empty
			Else
				' The date is turned into text by GetDateTimeAsString, so the format a caller sees
				' is the base's.
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataInicioVenda_nvpi, "DataInicioVenda_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataInicioVenda_nvpi")
			Else
				' The text is parsed by the base's SetDateTimeAsString, so the formats it accepts
				' decide which strings are valid here.
				Me.DataInicioVenda_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFimVenda_nvpi As String
		Get
			If Me.IsColumnNull("DataFimVenda_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataFimVenda_nvpi, "DataFimVenda_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataFimVenda_nvpi")
			Else
				Me.DataFimVenda_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoPeriodoIndice_nvpi As String
		Get
			If Me.IsColumnNull("TipoPeriodoIndice_nvpi") Then
				Return String.Empty
			Else
				' GetByteAsString formats the TinyInt value; NULL never reaches it because of the
				' IsColumnNull check above.
				Return MyBase.GetByteAsString(Me.GetField(fields.TipoPeriodoIndice_nvpi, "TipoPeriodoIndice_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoPeriodoIndice_nvpi")
			Else
				Me.TipoPeriodoIndice_nvpi = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicioIndice_nvpi As String
		Get
			If Me.IsColumnNull("DataInicioIndice_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataInicioIndice_nvpi, "DataInicioIndice_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataInicioIndice_nvpi")
			Else
				Me.DataInicioIndice_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFimIndice_nvpi As String
		Get
			If Me.IsColumnNull("DataFimIndice_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataFimIndice_nvpi, "DataFimIndice_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataFimIndice_nvpi")
			Else
				Me.DataFimIndice_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PrazoMesesIndice_nvpi As String
		Get
			If Me.IsColumnNull("PrazoMesesIndice_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.PrazoMesesIndice_nvpi, "PrazoMesesIndice_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PrazoMesesIndice_nvpi")
			Else
				' Converted by SetShortAsString before being written through the typed property.
				Me.PrazoMesesIndice_nvpi = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AmortParc_nvpi As String
		Get
			If Me.IsColumnNull("AmortParc_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.AmortParc_nvpi, "AmortParc_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AmortParc_nvpi")
			Else
				Me.AmortParc_nvpi = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ParcelaPossuiJuros_vnpi As String
		Get
			If Me.IsColumnNull("ParcelaPossuiJuros_vnpi") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.ParcelaPossuiJuros_vnpi, "ParcelaPossuiJuros_vnpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ParcelaPossuiJuros_vnpi")
			Else
				Me.ParcelaPossuiJuros_vnpi = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIniJuros_nvpi As String
		Get
			If Me.IsColumnNull("PorcIniJuros_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcIniJuros_nvpi, "PorcIniJuros_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PorcIniJuros_nvpi")
			Else
				' Parsed by SetDoubleAsString, so the decimal separator accepted is whatever that
				' method expects.
				Me.PorcIniJuros_nvpi = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcFimJuros_nvpi As String
		Get
			If Me.IsColumnNull("PorcFimJuros_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcFimJuros_nvpi, "PorcFimJuros_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PorcFimJuros_nvpi")
			Else
				Me.PorcFimJuros_nvpi = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataIniAniversarioContr_nvpi As String
		Get
			If Me.IsColumnNull("DataIniAniversarioContr_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataIniAniversarioContr_nvpi, "DataIniAniversarioContr_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataIniAniversarioContr_nvpi")
			Else
				Me.DataIniAniversarioContr_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFimAniversarioContr_nvpi As String
		Get
			If Me.IsColumnNull("DataFimAniversarioContr_nvpi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataFimAniversarioContr_nvpi, "DataFimAniversarioContr_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataFimAniversarioContr_nvpi")
			Else
				Me.DataFimAniversarioContr_nvpi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsManutencao_nvpi As String
		Get
			If Me.IsColumnNull("ObsManutencao_nvpi") Then
				Return String.Empty
			Else
				' GetStringAsString is reached only when the column holds a value, so a stored
				' empty string and NULL both come out as "".
				Return MyBase.GetStringAsString(Me.GetField(fields.ObsManutencao_nvpi, "ObsManutencao_nvpi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObsManutencao_nvpi")
			Else
				Me.ObsManutencao_nvpi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#Region "Where Clause"
	''' <summary>
	''' Collects filter conditions on the owning entity's Query. The column properties cache one
	''' WhereParameter each, while TearOff gives uncached access that adds a new condition on every
	''' read; mixing both for one column gives two conditions on it.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so that each parameter can be registered on its Query under its
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then shared by every cached column property of this clause.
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
		''' Builds and registers WhereParameter objects column by column. Every property creates its
		''' parameter with Operand.Equal, taking the column name from ColumnNames and the parameter
		''' definition from Parameters.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_nvpi() As WhereParameter
				Get
					' Each read builds and registers a new WhereParameter. Reading a TearOff
					' property twice adds two conditions on the column, for example a lower
					' and an upper bound.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nvpi, Parameters.Num_nvpi, WhereParameter.Operand.Equal)
					' Registering under QuerySource ties the condition to this table's name inside
					' the shared query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMva_nvpi() As WhereParameter
				Get
					' Like every TearOff property, registration happens inside the getter, so
					' merely reading the property changes the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMva_nvpi, Parameters.NumMva_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_nvpi, Parameters.CodIdx_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nvpi, Parameters.Empresa_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_nvpi, Parameters.Obra_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioVenda_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioVenda_nvpi, Parameters.DataInicioVenda_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimVenda_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimVenda_nvpi, Parameters.DataFimVenda_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPeriodoIndice_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPeriodoIndice_nvpi, Parameters.TipoPeriodoIndice_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioIndice_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioIndice_nvpi, Parameters.DataInicioIndice_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimIndice_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimIndice_nvpi, Parameters.DataFimIndice_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoMesesIndice_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrazoMesesIndice_nvpi, Parameters.PrazoMesesIndice_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AmortParc_nvpi, Parameters.AmortParc_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcelaPossuiJuros_vnpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcelaPossuiJuros_vnpi, Parameters.ParcelaPossuiJuros_vnpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIniJuros_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIniJuros_nvpi, Parameters.PorcIniJuros_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcFimJuros_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcFimJuros_nvpi, Parameters.PorcFimJuros_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniAniversarioContr_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniAniversarioContr_nvpi, Parameters.DataIniAniversarioContr_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimAniversarioContr_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimAniversarioContr_nvpi, Parameters.DataFimAniversarioContr_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsManutencao_nvpi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsManutencao_nvpi, Parameters.ObsManutencao_nvpi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause, reached to get its entity and through it the Query and
			''' QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The cached parameter makes repeated reads of Where.Num_nvpi add the condition only
		''' once until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_nvpi() As WhereParameter
			Get
				If _Num_nvpi_W Is Nothing Then
					_Num_nvpi_W = TearOff.Num_nvpi
				End If
				Return _Num_nvpi_W
			End Get
		End Property

		Public ReadOnly Property NumMva_nvpi() As WhereParameter
			Get
				If _NumMva_nvpi_W Is Nothing Then
					_NumMva_nvpi_W = TearOff.NumMva_nvpi
				End If
				Return _NumMva_nvpi_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_nvpi() As WhereParameter
			Get
				If _CodIdx_nvpi_W Is Nothing Then
					_CodIdx_nvpi_W = TearOff.CodIdx_nvpi
				End If
				Return _CodIdx_nvpi_W
			End Get
		End Property

		Public ReadOnly Property Empresa_nvpi() As WhereParameter
			Get
				If _Empresa_nvpi_W Is Nothing Then
					_Empresa_nvpi_W = TearOff.Empresa_nvpi
				End If
				Return _Empresa_nvpi_W
			End Get
		End Property

		Public ReadOnly Property Obra_nvpi() As WhereParameter
			Get
				If _Obra_nvpi_W Is Nothing Then
					_Obra_nvpi_W = TearOff.Obra_nvpi
				End If
				Return _Obra_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataInicioVenda_nvpi() As WhereParameter
			Get
				If _DataInicioVenda_nvpi_W Is Nothing Then
					_DataInicioVenda_nvpi_W = TearOff.DataInicioVenda_nvpi
				End If
				Return _DataInicioVenda_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimVenda_nvpi() As WhereParameter
			Get
				If _DataFimVenda_nvpi_W Is Nothing Then
					_DataFimVenda_nvpi_W = TearOff.DataFimVenda_nvpi
				End If
				Return _DataFimVenda_nvpi_W
			End Get
		End Property

		Public ReadOnly Property TipoPeriodoIndice_nvpi() As WhereParameter
			Get
				If _TipoPeriodoIndice_nvpi_W Is Nothing Then
					_TipoPeriodoIndice_nvpi_W = TearOff.TipoPeriodoIndice_nvpi
				End If
				Return _TipoPeriodoIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataInicioIndice_nvpi() As WhereParameter
			Get
				If _DataInicioIndice_nvpi_W Is Nothing Then
					_DataInicioIndice_nvpi_W = TearOff.DataInicioIndice_nvpi
				End If
				Return _DataInicioIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimIndice_nvpi() As WhereParameter
			Get
				If _DataFimIndice_nvpi_W Is Nothing Then
					_DataFimIndice_nvpi_W = TearOff.DataFimIndice_nvpi
				End If
				Return _DataFimIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property PrazoMesesIndice_nvpi() As WhereParameter
			Get
				If _PrazoMesesIndice_nvpi_W Is Nothing Then
					_PrazoMesesIndice_nvpi_W = TearOff.PrazoMesesIndice_nvpi
				End If
				Return _PrazoMesesIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property AmortParc_nvpi() As WhereParameter
			Get
				If _AmortParc_nvpi_W Is Nothing Then
					_AmortParc_nvpi_W = TearOff.AmortParc_nvpi
				End If
				Return _AmortParc_nvpi_W
			End Get
		End Property

		Public ReadOnly Property ParcelaPossuiJuros_vnpi() As WhereParameter
			Get
				If _ParcelaPossuiJuros_vnpi_W Is Nothing Then
					_ParcelaPossuiJuros_vnpi_W = TearOff.ParcelaPossuiJuros_vnpi
				End If
				Return _ParcelaPossuiJuros_vnpi_W
			End Get
		End Property

		Public ReadOnly Property PorcIniJuros_nvpi() As WhereParameter
			Get
				If _PorcIniJuros_nvpi_W Is Nothing Then
					_PorcIniJuros_nvpi_W = TearOff.PorcIniJuros_nvpi
				End If
				Return _PorcIniJuros_nvpi_W
			End Get
		End Property

		Public ReadOnly Property PorcFimJuros_nvpi() As WhereParameter
			Get
				If _PorcFimJuros_nvpi_W Is Nothing Then
					_PorcFimJuros_nvpi_W = TearOff.PorcFimJuros_nvpi
				End If
				Return _PorcFimJuros_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataIniAniversarioContr_nvpi() As WhereParameter
			Get
				If _DataIniAniversarioContr_nvpi_W Is Nothing Then
					_DataIniAniversarioContr_nvpi_W = TearOff.DataIniAniversarioContr_nvpi
				End If
				Return _DataIniAniversarioContr_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimAniversarioContr_nvpi() As WhereParameter
			Get
				If _DataFimAniversarioContr_nvpi_W Is Nothing Then
					_DataFimAniversarioContr_nvpi_W = TearOff.DataFimAniversarioContr_nvpi
				End If
				Return _DataFimAniversarioContr_nvpi_W
			End Get
		End Property

		Public ReadOnly Property ObsManutencao_nvpi() As WhereParameter
			Get
				If _ObsManutencao_nvpi_W Is Nothing Then
					_ObsManutencao_nvpi_W = TearOff.ObsManutencao_nvpi
				End If
				Return _ObsManutencao_nvpi_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the cached property has not yet added a
		''' condition for that column since the last reset.
		''' </summary>
		Private _Num_nvpi_W As WhereParameter = Nothing
		Private _NumMva_nvpi_W As WhereParameter = Nothing
		Private _CodIdx_nvpi_W As WhereParameter = Nothing
		Private _Empresa_nvpi_W As WhereParameter = Nothing
		Private _Obra_nvpi_W As WhereParameter = Nothing
		Private _DataInicioVenda_nvpi_W As WhereParameter = Nothing
		Private _DataFimVenda_nvpi_W As WhereParameter = Nothing
		Private _TipoPeriodoIndice_nvpi_W As WhereParameter = Nothing
		Private _DataInicioIndice_nvpi_W As WhereParameter = Nothing
		Private _DataFimIndice_nvpi_W As WhereParameter = Nothing
		Private _PrazoMesesIndice_nvpi_W As WhereParameter = Nothing
		Private _AmortParc_nvpi_W As WhereParameter = Nothing
		Private _ParcelaPossuiJuros_vnpi_W As WhereParameter = Nothing
		Private _PorcIniJuros_nvpi_W As WhereParameter = Nothing
		Private _PorcFimJuros_nvpi_W As WhereParameter = Nothing
		Private _DataIniAniversarioContr_nvpi_W As WhereParameter = Nothing
		Private _DataFimAniversarioContr_nvpi_W As WhereParameter = Nothing
		Private _ObsManutencao_nvpi_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cache leaves the old conditions in the
		''' query. Flushing only the query leaves cached parameters that the query no longer
		''' holds, so later settings on them have no effect.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_nvpi_W = Nothing
			_NumMva_nvpi_W = Nothing
			_CodIdx_nvpi_W = Nothing
			_Empresa_nvpi_W = Nothing
			_Obra_nvpi_W = Nothing
			_DataInicioVenda_nvpi_W = Nothing
			_DataFimVenda_nvpi_W = Nothing
			_TipoPeriodoIndice_nvpi_W = Nothing
			_DataInicioIndice_nvpi_W = Nothing
			_DataFimIndice_nvpi_W = Nothing
			_PrazoMesesIndice_nvpi_W = Nothing
			_AmortParc_nvpi_W = Nothing
			_ParcelaPossuiJuros_vnpi_W = Nothing
			_PorcIniJuros_nvpi_W = Nothing
			_PorcFimJuros_nvpi_W = Nothing
			_DataIniAniversarioContr_nvpi_W = Nothing
			_DataFimAniversarioContr_nvpi_W = Nothing
			_ObsManutencao_nvpi_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, so conditions build up across queries until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created lazily with this entity as its owner, so every later read of Where adds to
			' the same clause object.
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
	''' Collects aggregate columns on the owning entity's Query, using the same pairing of cached
	''' properties and an uncached TearOff as the where clause.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity whose Query receives each aggregate.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and shared by the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Builds one AggregateParameter per column from ColumnNames and Parameters and adds it to
		''' the query on each read.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_nvpi() As AggregateParameter
				Get
					' Each read adds a new aggregate to the query. Use the cached properties
					' on AggregateClause to add a column once.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nvpi, Parameters.Num_nvpi)
					' AddAggregateParameter takes only the parameter, with no QuerySource, unlike
					' the where-clause registration.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMva_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMva_nvpi, Parameters.NumMva_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdx_nvpi, Parameters.CodIdx_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nvpi, Parameters.Empresa_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_nvpi, Parameters.Obra_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioVenda_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioVenda_nvpi, Parameters.DataInicioVenda_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimVenda_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimVenda_nvpi, Parameters.DataFimVenda_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPeriodoIndice_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPeriodoIndice_nvpi, Parameters.TipoPeriodoIndice_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioIndice_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioIndice_nvpi, Parameters.DataInicioIndice_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimIndice_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimIndice_nvpi, Parameters.DataFimIndice_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoMesesIndice_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrazoMesesIndice_nvpi, Parameters.PrazoMesesIndice_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AmortParc_nvpi, Parameters.AmortParc_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcelaPossuiJuros_vnpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcelaPossuiJuros_vnpi, Parameters.ParcelaPossuiJuros_vnpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIniJuros_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIniJuros_nvpi, Parameters.PorcIniJuros_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcFimJuros_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcFimJuros_nvpi, Parameters.PorcFimJuros_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniAniversarioContr_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIniAniversarioContr_nvpi, Parameters.DataIniAniversarioContr_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFimAniversarioContr_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimAniversarioContr_nvpi, Parameters.DataFimAniversarioContr_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsManutencao_nvpi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsManutencao_nvpi, Parameters.ObsManutencao_nvpi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning aggregate clause, used to reach its entity's Query.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Num_nvpi() As AggregateParameter
			Get
				' Cached so repeated reads add the aggregate only once until
				' AggregateClauseReset.
				If _Num_nvpi_W Is Nothing Then
					_Num_nvpi_W = TearOff.Num_nvpi
				End If
				Return _Num_nvpi_W
			End Get
		End Property

		Public ReadOnly Property NumMva_nvpi() As AggregateParameter
			Get
				If _NumMva_nvpi_W Is Nothing Then
					_NumMva_nvpi_W = TearOff.NumMva_nvpi
				End If
				Return _NumMva_nvpi_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_nvpi() As AggregateParameter
			Get
				If _CodIdx_nvpi_W Is Nothing Then
					_CodIdx_nvpi_W = TearOff.CodIdx_nvpi
				End If
				Return _CodIdx_nvpi_W
			End Get
		End Property

		Public ReadOnly Property Empresa_nvpi() As AggregateParameter
			Get
				If _Empresa_nvpi_W Is Nothing Then
					_Empresa_nvpi_W = TearOff.Empresa_nvpi
				End If
				Return _Empresa_nvpi_W
			End Get
		End Property

		Public ReadOnly Property Obra_nvpi() As AggregateParameter
			Get
				If _Obra_nvpi_W Is Nothing Then
					_Obra_nvpi_W = TearOff.Obra_nvpi
				End If
				Return _Obra_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataInicioVenda_nvpi() As AggregateParameter
			Get
				If _DataInicioVenda_nvpi_W Is Nothing Then
					_DataInicioVenda_nvpi_W = TearOff.DataInicioVenda_nvpi
				End If
				Return _DataInicioVenda_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimVenda_nvpi() As AggregateParameter
			Get
				If _DataFimVenda_nvpi_W Is Nothing Then
					_DataFimVenda_nvpi_W = TearOff.DataFimVenda_nvpi
				End If
				Return _DataFimVenda_nvpi_W
			End Get
		End Property

		Public ReadOnly Property TipoPeriodoIndice_nvpi() As AggregateParameter
			Get
				If _TipoPeriodoIndice_nvpi_W Is Nothing Then
					_TipoPeriodoIndice_nvpi_W = TearOff.TipoPeriodoIndice_nvpi
				End If
				Return _TipoPeriodoIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataInicioIndice_nvpi() As AggregateParameter
			Get
				If _DataInicioIndice_nvpi_W Is Nothing Then
					_DataInicioIndice_nvpi_W = TearOff.DataInicioIndice_nvpi
				End If
				Return _DataInicioIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimIndice_nvpi() As AggregateParameter
			Get
				If _DataFimIndice_nvpi_W Is Nothing Then
					_DataFimIndice_nvpi_W = TearOff.DataFimIndice_nvpi
				End If
				Return _DataFimIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property PrazoMesesIndice_nvpi() As AggregateParameter
			Get
				If _PrazoMesesIndice_nvpi_W Is Nothing Then
					_PrazoMesesIndice_nvpi_W = TearOff.PrazoMesesIndice_nvpi
				End If
				Return _PrazoMesesIndice_nvpi_W
			End Get
		End Property

		Public ReadOnly Property AmortParc_nvpi() As AggregateParameter
			Get
				If _AmortParc_nvpi_W Is Nothing Then
					_AmortParc_nvpi_W = TearOff.AmortParc_nvpi
				End If
				Return _AmortParc_nvpi_W
			End Get
		End Property

		Public ReadOnly Property ParcelaPossuiJuros_vnpi() As AggregateParameter
			Get
				If _ParcelaPossuiJuros_vnpi_W Is Nothing Then
					_ParcelaPossuiJuros_vnpi_W = TearOff.ParcelaPossuiJuros_vnpi
				End If
				Return _ParcelaPossuiJuros_vnpi_W
			End Get
		End Property

		Public ReadOnly Property PorcIniJuros_nvpi() As AggregateParameter
			Get
				If _PorcIniJuros_nvpi_W Is Nothing Then
					_PorcIniJuros_nvpi_W = TearOff.PorcIniJuros_nvpi
				End If
				Return _PorcIniJuros_nvpi_W
			End Get
		End Property

		Public ReadOnly Property PorcFimJuros_nvpi() As AggregateParameter
			Get
				If _PorcFimJuros_nvpi_W Is Nothing Then
					_PorcFimJuros_nvpi_W = TearOff.PorcFimJuros_nvpi
				End If
				Return _PorcFimJuros_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataIniAniversarioContr_nvpi() As AggregateParameter
			Get
				If _DataIniAniversarioContr_nvpi_W Is Nothing Then
					_DataIniAniversarioContr_nvpi_W = TearOff.DataIniAniversarioContr_nvpi
				End If
				Return _DataIniAniversarioContr_nvpi_W
			End Get
		End Property

		Public ReadOnly Property DataFimAniversarioContr_nvpi() As AggregateParameter
			Get
				If _DataFimAniversarioContr_nvpi_W Is Nothing Then
					_DataFimAniversarioContr_nvpi_W = TearOff.DataFimAniversarioContr_nvpi
				End If
				Return _DataFimAniversarioContr_nvpi_W
			End Get
		End Property

		Public ReadOnly Property ObsManutencao_nvpi() As AggregateParameter
			Get
				If _ObsManutencao_nvpi_W Is Nothing Then
					_ObsManutencao_nvpi_W = TearOff.ObsManutencao_nvpi
				End If
				Return _ObsManutencao_nvpi_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no aggregate has been added for that column
		''' through the cached property since the last reset.
		''' </summary>
		Private _Num_nvpi_W As AggregateParameter = Nothing
		Private _NumMva_nvpi_W As AggregateParameter = Nothing
		Private _CodIdx_nvpi_W As AggregateParameter = Nothing
		Private _Empresa_nvpi_W As AggregateParameter = Nothing
		Private _Obra_nvpi_W As AggregateParameter = Nothing
		Private _DataInicioVenda_nvpi_W As AggregateParameter = Nothing
		Private _DataFimVenda_nvpi_W As AggregateParameter = Nothing
		Private _TipoPeriodoIndice_nvpi_W As AggregateParameter = Nothing
		Private _DataInicioIndice_nvpi_W As AggregateParameter = Nothing
		Private _DataFimIndice_nvpi_W As AggregateParameter = Nothing
		Private _PrazoMesesIndice_nvpi_W As AggregateParameter = Nothing
		Private _AmortParc_nvpi_W As AggregateParameter = Nothing
		Private _ParcelaPossuiJuros_vnpi_W As AggregateParameter = Nothing
		Private _PorcIniJuros_nvpi_W As AggregateParameter = Nothing
		Private _PorcFimJuros_nvpi_W As AggregateParameter = Nothing
		Private _DataIniAniversarioContr_nvpi_W As AggregateParameter = Nothing
		Private _DataFimAniversarioContr_nvpi_W As AggregateParameter = Nothing
		Private _ObsManutencao_nvpi_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the query's aggregates together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_nvpi_W = Nothing
			_NumMva_nvpi_W = Nothing
			_CodIdx_nvpi_W = Nothing
			_Empresa_nvpi_W = Nothing
			_Obra_nvpi_W = Nothing
			_DataInicioVenda_nvpi_W = Nothing
			_DataFimVenda_nvpi_W = Nothing
			_TipoPeriodoIndice_nvpi_W = Nothing
			_DataInicioIndice_nvpi_W = Nothing
			_DataFimIndice_nvpi_W = Nothing
			_PrazoMesesIndice_nvpi_W = Nothing
			_AmortParc_nvpi_W = Nothing
			_ParcelaPossuiJuros_vnpi_W = Nothing
			_PorcIniJuros_nvpi_W = Nothing
			_PorcFimJuros_nvpi_W = Nothing
			_DataIniAniversarioContr_nvpi_W = Nothing
			_DataFimAniversarioContr_nvpi_W = Nothing
			_ObsManutencao_nvpi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity; aggregates build up until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created lazily with this entity as owner, so all aggregates build up on one clause.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter held by JoinsProxy and adds conditions and result columns to it. It
	''' holds no reference to the entity; everything it changes lives in the wrapped join parameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' The join parameter comes from JoinsProxy.GetJoin, which builds a new clause on each call
		''' around the stored parameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built around the join parameter itself, not around this clause, so its
		''' conditions land directly in JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the name to AddResultColumnFromJoinedTable on the wrapped join parameter;
		''' nothing is checked or cached here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Forwards to ClearResultColumnFromJoinedTable, leaving the join conditions and their
		''' caches as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the join parameter's conditions and this clause's caches together, so a cached
		''' property cannot hand back a condition the join no longer holds. Being Protected, only
		''' this class or a derived class can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_nvpi_J = Nothing
			_NumMva_nvpi_J = Nothing
			_CodIdx_nvpi_J = Nothing
			_Empresa_nvpi_J = Nothing
			_Obra_nvpi_J = Nothing
			_DataInicioVenda_nvpi_J = Nothing
			_DataFimVenda_nvpi_J = Nothing
			_TipoPeriodoIndice_nvpi_J = Nothing
			_DataInicioIndice_nvpi_J = Nothing
			_DataFimIndice_nvpi_J = Nothing
			_PrazoMesesIndice_nvpi_J = Nothing
			_AmortParc_nvpi_J = Nothing
			_ParcelaPossuiJuros_vnpi_J = Nothing
			_PorcIniJuros_nvpi_J = Nothing
			_PorcFimJuros_nvpi_J = Nothing
			_DataIniAniversarioContr_nvpi_J = Nothing
			_DataFimAniversarioContr_nvpi_J = Nothing
			_ObsManutencao_nvpi_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, creating it on first request.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As ConfigNovoPlanoIdxManutenVendaAuto.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnName As String
			' Without FromJoinClause the bare column name is used. With one, the name is
			' qualified by that clause's alias: alias "V" and "@Obra_nvpi" give
			' "[V].[Obra_nvpi]". The bare and qualified forms are different keys.
			If FromJoinClause Is Nothing Then
				' Replace removes every "@", so "@Obra_nvpi" becomes "Obra_nvpi", the same key the
				' TearOff properties use; a later TearOff read for that column then returns this
				' condition.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias of the other clause is wrapped in brackets along with the column, so
				' the key stored for a qualified column differs from the bare key used by TearOff.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jc As JoinCondition

			' An existing condition under the same name is returned, so repeated calls do not
			' add duplicates.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = _joinparameter.JoinConditions(columnName)
			Else
				' Unlike the TearOff path, the caller's Operand is used and no table name is
				' passed as the last argument. An existing condition found above is returned as it
				' is, keeping its first operand even if a different one is passed now.
				jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function

#Region "TearOff's"
		''' <summary>
		''' Creates join conditions keyed by bare column name, each with Operand.Equal and this
		''' table's name as its last argument.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					' The lookup comes before creation, so reading the same property from any
					' tear-off on this join parameter returns the one condition already stored.
					If _clause.JoinConditions.ContainsKey("Num_nvpi") Then
						jc = _clause.JoinConditions("Num_nvpi")
					Else
						' Keyed by the bare column name, so a second read returns this same
						' condition. The last argument names this table.
						jc = New JoinCondition("Num_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.Num_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumMva_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumMva_nvpi") Then
						jc = _clause.JoinConditions("NumMva_nvpi")
					Else
						jc = New JoinCondition("NumMva_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.NumMva_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodIdx_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodIdx_nvpi") Then
						jc = _clause.JoinConditions("CodIdx_nvpi")
					Else
						jc = New JoinCondition("CodIdx_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.CodIdx_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Empresa_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_nvpi") Then
						jc = _clause.JoinConditions("Empresa_nvpi")
					Else
						jc = New JoinCondition("Empresa_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.Empresa_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Obra_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_nvpi") Then
						jc = _clause.JoinConditions("Obra_nvpi")
					Else
						jc = New JoinCondition("Obra_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.Obra_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataInicioVenda_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataInicioVenda_nvpi") Then
						jc = _clause.JoinConditions("DataInicioVenda_nvpi")
					Else
						jc = New JoinCondition("DataInicioVenda_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataInicioVenda_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataFimVenda_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFimVenda_nvpi") Then
						jc = _clause.JoinConditions("DataFimVenda_nvpi")
					Else
						jc = New JoinCondition("DataFimVenda_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataFimVenda_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property TipoPeriodoIndice_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoPeriodoIndice_nvpi") Then
						jc = _clause.JoinConditions("TipoPeriodoIndice_nvpi")
					Else
						jc = New JoinCondition("TipoPeriodoIndice_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.TipoPeriodoIndice_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataInicioIndice_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataInicioIndice_nvpi") Then
						jc = _clause.JoinConditions("DataInicioIndice_nvpi")
					Else
						jc = New JoinCondition("DataInicioIndice_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataInicioIndice_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataFimIndice_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFimIndice_nvpi") Then
						jc = _clause.JoinConditions("DataFimIndice_nvpi")
					Else
						jc = New JoinCondition("DataFimIndice_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataFimIndice_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property PrazoMesesIndice_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("PrazoMesesIndice_nvpi") Then
						jc = _clause.JoinConditions("PrazoMesesIndice_nvpi")
					Else
						jc = New JoinCondition("PrazoMesesIndice_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.PrazoMesesIndice_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property AmortParc_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("AmortParc_nvpi") Then
						jc = _clause.JoinConditions("AmortParc_nvpi")
					Else
						jc = New JoinCondition("AmortParc_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.AmortParc_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property ParcelaPossuiJuros_vnpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("ParcelaPossuiJuros_vnpi") Then
						jc = _clause.JoinConditions("ParcelaPossuiJuros_vnpi")
					Else
						jc = New JoinCondition("ParcelaPossuiJuros_vnpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.ParcelaPossuiJuros_vnpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property PorcIniJuros_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcIniJuros_nvpi") Then
						jc = _clause.JoinConditions("PorcIniJuros_nvpi")
					Else
						jc = New JoinCondition("PorcIniJuros_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.PorcIniJuros_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property PorcFimJuros_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcFimJuros_nvpi") Then
						jc = _clause.JoinConditions("PorcFimJuros_nvpi")
					Else
						jc = New JoinCondition("PorcFimJuros_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.PorcFimJuros_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataIniAniversarioContr_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataIniAniversarioContr_nvpi") Then
						jc = _clause.JoinConditions("DataIniAniversarioContr_nvpi")
					Else
						jc = New JoinCondition("DataIniAniversarioContr_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataIniAniversarioContr_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataFimAniversarioContr_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFimAniversarioContr_nvpi") Then
						jc = _clause.JoinConditions("DataFimAniversarioContr_nvpi")
					Else
						jc = New JoinCondition("DataFimAniversarioContr_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.DataFimAniversarioContr_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property ObsManutencao_nvpi() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObsManutencao_nvpi") Then
						jc = _clause.JoinConditions("ObsManutencao_nvpi")
					Else
						jc = New JoinCondition("ObsManutencao_nvpi", ConfigNovoPlanoIdxManutenVendaAuto.Parameters.ObsManutencao_nvpi, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigNovoPlanoIdxManutenVendaAuto")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property


			''' <summary>
			''' The wrapped join parameter whose JoinConditions dictionary holds the conditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' The cache lives only as long as this JoinClause. Because GetJoin builds a new clause
		''' each time, the dictionary lookup in TearOff is what keeps the condition unique.
		''' </summary>
		Public ReadOnly Property Num_nvpi() As JoinCondition
			Get
				If _Num_nvpi_J Is Nothing Then
					_Num_nvpi_J = TearOff.Num_nvpi
				End If
				Return _Num_nvpi_J
			End Get
		End Property

		Public ReadOnly Property NumMva_nvpi() As JoinCondition
			Get
				If _NumMva_nvpi_J Is Nothing Then
					_NumMva_nvpi_J = TearOff.NumMva_nvpi
				End If
				Return _NumMva_nvpi_J
			End Get
		End Property

		Public ReadOnly Property CodIdx_nvpi() As JoinCondition
			Get
				If _CodIdx_nvpi_J Is Nothing Then
					_CodIdx_nvpi_J = TearOff.CodIdx_nvpi
				End If
				Return _CodIdx_nvpi_J
			End Get
		End Property

		Public ReadOnly Property Empresa_nvpi() As JoinCondition
			Get
				If _Empresa_nvpi_J Is Nothing Then
					_Empresa_nvpi_J = TearOff.Empresa_nvpi
				End If
				Return _Empresa_nvpi_J
			End Get
		End Property

		Public ReadOnly Property Obra_nvpi() As JoinCondition
			Get
				If _Obra_nvpi_J Is Nothing Then
					_Obra_nvpi_J = TearOff.Obra_nvpi
				End If
				Return _Obra_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataInicioVenda_nvpi() As JoinCondition
			Get
				If _DataInicioVenda_nvpi_J Is Nothing Then
					_DataInicioVenda_nvpi_J = TearOff.DataInicioVenda_nvpi
				End If
				Return _DataInicioVenda_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataFimVenda_nvpi() As JoinCondition
			Get
				If _DataFimVenda_nvpi_J Is Nothing Then
					_DataFimVenda_nvpi_J = TearOff.DataFimVenda_nvpi
				End If
				Return _DataFimVenda_nvpi_J
			End Get
		End Property

		Public ReadOnly Property TipoPeriodoIndice_nvpi() As JoinCondition
			Get
				If _TipoPeriodoIndice_nvpi_J Is Nothing Then
					_TipoPeriodoIndice_nvpi_J = TearOff.TipoPeriodoIndice_nvpi
				End If
				Return _TipoPeriodoIndice_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataInicioIndice_nvpi() As JoinCondition
			Get
				If _DataInicioIndice_nvpi_J Is Nothing Then
					_DataInicioIndice_nvpi_J = TearOff.DataInicioIndice_nvpi
				End If
				Return _DataInicioIndice_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataFimIndice_nvpi() As JoinCondition
			Get
				If _DataFimIndice_nvpi_J Is Nothing Then
					_DataFimIndice_nvpi_J = TearOff.DataFimIndice_nvpi
				End If
				Return _DataFimIndice_nvpi_J
			End Get
		End Property

		Public ReadOnly Property PrazoMesesIndice_nvpi() As JoinCondition
			Get
				If _PrazoMesesIndice_nvpi_J Is Nothing Then
					_PrazoMesesIndice_nvpi_J = TearOff.PrazoMesesIndice_nvpi
				End If
				Return _PrazoMesesIndice_nvpi_J
			End Get
		End Property

		Public ReadOnly Property AmortParc_nvpi() As JoinCondition
			Get
				If _AmortParc_nvpi_J Is Nothing Then
					_AmortParc_nvpi_J = TearOff.AmortParc_nvpi
				End If
				Return _AmortParc_nvpi_J
			End Get
		End Property

		Public ReadOnly Property ParcelaPossuiJuros_vnpi() As JoinCondition
			Get
				If _ParcelaPossuiJuros_vnpi_J Is Nothing Then
					_ParcelaPossuiJuros_vnpi_J = TearOff.ParcelaPossuiJuros_vnpi
				End If
				Return _ParcelaPossuiJuros_vnpi_J
			End Get
		End Property

		Public ReadOnly Property PorcIniJuros_nvpi() As JoinCondition
			Get
				If _PorcIniJuros_nvpi_J Is Nothing Then
					_PorcIniJuros_nvpi_J = TearOff.PorcIniJuros_nvpi
				End If
				Return _PorcIniJuros_nvpi_J
			End Get
		End Property

		Public ReadOnly Property PorcFimJuros_nvpi() As JoinCondition
			Get
				If _PorcFimJuros_nvpi_J Is Nothing Then
					_PorcFimJuros_nvpi_J = TearOff.PorcFimJuros_nvpi
				End If
				Return _PorcFimJuros_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataIniAniversarioContr_nvpi() As JoinCondition
			Get
				If _DataIniAniversarioContr_nvpi_J Is Nothing Then
					_DataIniAniversarioContr_nvpi_J = TearOff.DataIniAniversarioContr_nvpi
				End If
				Return _DataIniAniversarioContr_nvpi_J
			End Get
		End Property

		Public ReadOnly Property DataFimAniversarioContr_nvpi() As JoinCondition
			Get
				If _DataFimAniversarioContr_nvpi_J Is Nothing Then
					_DataFimAniversarioContr_nvpi_J = TearOff.DataFimAniversarioContr_nvpi
				End If
				Return _DataFimAniversarioContr_nvpi_J
			End Get
		End Property

		Public ReadOnly Property ObsManutencao_nvpi() As JoinCondition
			Get
				If _ObsManutencao_nvpi_J Is Nothing Then
					_ObsManutencao_nvpi_J = TearOff.ObsManutencao_nvpi
				End If
				Return _ObsManutencao_nvpi_J
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, cleared by ClearJoinConditions together with the dictionary.
		''' </summary>
		Private _Num_nvpi_J As JoinCondition = Nothing
		Private _NumMva_nvpi_J As JoinCondition = Nothing
		Private _CodIdx_nvpi_J As JoinCondition = Nothing
		Private _Empresa_nvpi_J As JoinCondition = Nothing
		Private _Obra_nvpi_J As JoinCondition = Nothing
		Private _DataInicioVenda_nvpi_J As JoinCondition = Nothing
		Private _DataFimVenda_nvpi_J As JoinCondition = Nothing
		Private _TipoPeriodoIndice_nvpi_J As JoinCondition = Nothing
		Private _DataInicioIndice_nvpi_J As JoinCondition = Nothing
		Private _DataFimIndice_nvpi_J As JoinCondition = Nothing
		Private _PrazoMesesIndice_nvpi_J As JoinCondition = Nothing
		Private _AmortParc_nvpi_J As JoinCondition = Nothing
		Private _ParcelaPossuiJuros_vnpi_J As JoinCondition = Nothing
		Private _PorcIniJuros_nvpi_J As JoinCondition = Nothing
		Private _PorcFimJuros_nvpi_J As JoinCondition = Nothing
		Private _DataIniAniversarioContr_nvpi_J As JoinCondition = Nothing
		Private _DataFimAniversarioContr_nvpi_J As JoinCondition = Nothing
		Private _ObsManutencao_nvpi_J As JoinCondition = Nothing

		''' <summary>
		''' The join parameter taken from JoinsProxy; every method of this clause works on it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region

	''' <summary>
	''' Runs before every AddNew, Insert and Alter.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo)

		Try
			Me.ValidaDadosNotNull(objConfigNovoPlanoIdxManutenVendaAutoInfo)

		Catch e As Exception
			' Throw with no argument rethrows with the original stack trace. The Try adds no
			' handling of its own.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_nvpi As Long)

	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so the caller sees them all at
	''' once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo)
		' Starts empty and stays empty when both checked fields are set, which is the case that
		' throws nothing.
		Dim camposInvalidos As String = ""
		Try
			' Only the two string fields can be Nothing. Value-type fields are not checked,
			' and an empty string passes.
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.CodIdx_nvpi Is Nothing Then
				' The list keeps a trailing comma. With both fields missing it reads
				' "CodIdx_nvpi,Obra_nvpi,".
				camposInvalidos = camposInvalidos + "CodIdx_nvpi,"
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.Obra_nvpi Is Nothing Then
				camposInvalidos = camposInvalidos + "Obra_nvpi,"
			End If

			If camposInvalidos <> "" Then
				' ExceptionValoresInvalidos gets an empty first argument and the comma-separated
				' list of missing fields second.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes the info into the in-memory set. If a row with the same key is already loaded,
	''' that row is overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo)
		Try
			' Validation comes first, so an info rejected here leaves the loaded set without a new
			' or changed row.
			ValidaDados(objConfigNovoPlanoIdxManutenVendaAutoInfo)
			' With no rows loaded there is nothing to match, so the lookup is skipped.
			If Not Me.RowCount = 0 Then
				' The lookup uses the info's Num_nvpi. When it finds the row, the cursor stays
				' on it, so the assignments below overwrite it instead of adding a duplicate.
				Me.FindByPrimaryKey(objConfigNovoPlanoIdxManutenVendaAutoInfo)
				' After FindByPrimaryKey, EOF means no loaded row has the info's key, so a fresh
				' row is appended for the values below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded a new row is appended directly.
				MyBase.AddNew()
			End If

			' Num_nvpi is never copied; a new row gets its key from the database. These five
			' columns and TipoPeriodoIndice_nvpi are copied without a null check. Every other
			' column copies the null state as well.
			Me.NumMva_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.NumMva_nvpi
			Me.CodIdx_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.CodIdx_nvpi
			Me.Empresa_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.Empresa_nvpi
			Me.Obra_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.Obra_nvpi
			' A NULL in the info stays NULL here rather than being replaced by a type default.
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataInicioVenda_nvpi) Then
				' The column name comes from the info's ColumnNames(), so it must equal the
				' entity's own column name for SetColumnNull to hit the right column.
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataInicioVenda_nvpi)
			Else
				Me.DataInicioVenda_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataInicioVenda_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimVenda_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimVenda_nvpi)
			Else
				Me.DataFimVenda_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimVenda_nvpi
			End If
			Me.TipoPeriodoIndice_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.TipoPeriodoIndice_nvpi
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataInicioIndice_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataInicioIndice_nvpi)
			Else
				Me.DataInicioIndice_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataInicioIndice_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimIndice_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimIndice_nvpi)
			Else
				Me.DataFimIndice_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimIndice_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PrazoMesesIndice_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PrazoMesesIndice_nvpi)
			Else
				Me.PrazoMesesIndice_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.PrazoMesesIndice_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().AmortParc_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().AmortParc_nvpi)
			Else
				Me.AmortParc_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.AmortParc_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().ParcelaPossuiJuros_vnpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().ParcelaPossuiJuros_vnpi)
			Else
				Me.ParcelaPossuiJuros_vnpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.ParcelaPossuiJuros_vnpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PorcIniJuros_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PorcIniJuros_nvpi)
			Else
				Me.PorcIniJuros_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.PorcIniJuros_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PorcFimJuros_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().PorcFimJuros_nvpi)
			Else
				Me.PorcFimJuros_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.PorcFimJuros_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataIniAniversarioContr_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataIniAniversarioContr_nvpi)
			Else
				Me.DataIniAniversarioContr_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataIniAniversarioContr_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimAniversarioContr_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().DataFimAniversarioContr_nvpi)
			Else
				Me.DataFimAniversarioContr_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimAniversarioContr_nvpi
			End If
			If objConfigNovoPlanoIdxManutenVendaAutoInfo.IsColumnNull(
			objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().ObsManutencao_nvpi) Then
				Me.SetColumnNull(objConfigNovoPlanoIdxManutenVendaAutoInfo.ColumnNames().ObsManutencao_nvpi)
			Else
				Me.ObsManutencao_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.ObsManutencao_nvpi
			End If


		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before sending the row, so a Nothing CodIdx_nvpi or Obra_nvpi never reaches
	''' the database.
	''' </summary>
	Public Overloads Function Insert(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo) As Integer
		Try
			' A Nothing CodIdx_nvpi or Obra_nvpi throws here, before MyBase.Insert is reached.
			ValidaDados(objConfigNovoPlanoIdxManutenVendaAutoInfo)

			MyBase.Insert(objConfigNovoPlanoIdxManutenVendaAutoInfo)
			' The key is read from the info object after MyBase.Insert and narrowed from Long.
			' CInt raises OverflowException for values above 2,147,483,647.
			Return CInt(objConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi)
		Catch e As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same validation as Insert. The update text is built by GetSQLUpdate from the parameters
	''' made in CreateParameters.
	''' </summary>
	Public Overloads Sub Alter(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo)
		Try
			' The same two-field check runs before the base builds and runs the update.
			ValidaDados(objConfigNovoPlanoIdxManutenVendaAutoInfo)

			MyBase.Alter(objConfigNovoPlanoIdxManutenVendaAutoInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Builds the parameterised INSERT from the parameter list: each non-key parameter becomes a
	''' bracketed column and a "?". With just NumMva_nvpi and CodIdx_nvpi besides the key, the text
	''' would read INSERT INTO [ConfigNovoPlanoIdxManutenVendaAuto] ([NumMva_nvpi],[CodIdx_nvpi])
	''' VALUES (?,?) SELECT ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim sqlInto As New StringBuilder()
		Dim sqlValues As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Appends all 18 parameters in the fixed order of CreateParameters; the loop below depends
		' on that order.
		CreateParameters(cmd)

		' Each non-key parameter adds a bracketed column to sqlInto and a "?," to sqlValues,
		' leaving one trailing comma in each builder.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' The key is left out of the column list because the database generates it. It
			' comes back through the output parameter set by the SELECT after the insert.
			If param.Name <> Parameters.Num_nvpi.Name Then
				sqlInto.Append("[")
				' Column names come from parameter names with "@" removed, so each name in
				' Parameters must match its table column exactly.
				sqlInto.Append(param.Name.Replace("@", ""))
				sqlInto.Append("],")
				sqlValues.Append("?,")
			End If
		Next

		Dim p As UAUADODB.Parameter = New ParameterClass()
		' Marked as output so the value assigned by SCOPE_IDENTITY is returned in this
		' parameter.
		cmd.Parameters(Parameters.Num_nvpi.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ADO binds "?" placeholders by position. The VALUES list has one "?" for each non-key
		' parameter, and the last "?" feeds the output key. This only lines up because
		' CreateParameters appends Num_nvpi last: 17 data parameters give 17 placeholders in
		' VALUES plus 1 in the SELECT, matching the 18 appended parameters. SCOPE_IDENTITY
		' returns the identity made in this scope, so a key created by a trigger elsewhere is
		' not picked up. ToString(0, Length - 1) drops the trailing comma.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
										" SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlInto.ToString(0, sqlInto.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?")

		Return cmd
	End Function

	''' <summary>
	''' Uses the same 18 parameters as the insert, in the same order. The key parameter stays an
	''' input here, whereas the insert switches it to output.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' GetSQLUpdate in the base receives the whole collection, key included.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' The delete needs only the key parameter. The predicate comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Parameters.Num_nvpi yields the same BigInt "@Num_nvpi" definition that LoadByPrimaryKey
		' binds.
		cmd.Parameters.Append(Parameters.Num_nvpi)

		' The collection, holding only the key, is turned into the opening declaration text; the
		' DELETE statement is then appended to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Builds an info with only the key set. All other fields keep their defaults, which is
	''' enough for the key-based delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_nvpi As Long)
		Try
			ValidaDELETE(Num_nvpi)
			Dim objConfigNovoPlanoIdxManutenVendaAutoInfo As New ConfigNovoPlanoIdxManutenVendaAutoInfo()
			' Only Num_nvpi is set, because the delete command binds nothing but the key.
			objConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi = Num_nvpi

			Delete(objConfigNovoPlanoIdxManutenVendaAutoInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database first, then removes the same key from the loaded rows so the
	''' in-memory set matches.
	''' </summary>
	Public Overloads Sub Delete(ByVal objConfigNovoPlanoIdxManutenVendaAutoInfo As ConfigNovoPlanoIdxManutenVendaAutoInfo)
		Dim objConfigNovoPlanoIdxManutenVendaAuto As New ConfigNovoPlanoIdxManutenVendaAuto()
		Try
			ValidaDELETE(objConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi)
			' If the database delete throws, control goes to the Catch and the loaded rows are
			' left as they were.
			MyBase.Delete(objConfigNovoPlanoIdxManutenVendaAutoInfo)
			' The local removal only happens when rows are loaded.
			If Not Me.RowCount = 0 Then

				' FindByPrimaryKey moves the cursor, so position and filter are saved here and
				' restored after the local removal.
				Me.ArmazenarPosicaoEFiltro()
				Dim objChaveConfigNovoPlanoIdxManutenVendaAutoInfo As New ConfigNovoPlanoIdxManutenVendaAutoInfo()
				objChaveConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi = objConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi
				' A new info holding only the key is used for the lookup, so the caller's object
				' is not handed to FindByPrimaryKey.
				Me.FindByPrimaryKey(objChaveConfigNovoPlanoIdxManutenVendaAutoInfo)
				If Not Me.DefaultView.EOF Then
					' Affects only the row found by key.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepts the change for the current row only, leaving other pending edits
					' in the set untouched.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object.
	''' </summary>
	Public Function GetInfoData() As ConfigNovoPlanoIdxManutenVendaAutoInfo
		' A fresh info is built each call, so later changes to it do not touch the loaded row.
		Dim objConfigNovoPlanoIdxManutenVendaAutoInfo As New ConfigNovoPlanoIdxManutenVendaAutoInfo()
		' With no current row, EOF or BOF is true, and the returned info holds only defaults.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key and the columns NumMva_nvpi, CodIdx_nvpi, Empresa_nvpi, Obra_nvpi and
			' TipoPeriodoIndice_nvpi are copied unconditionally; every other column is copied only
			' when it is not NULL, so a NULL column leaves the info's default in place.
			objConfigNovoPlanoIdxManutenVendaAutoInfo.Num_nvpi = Me.Num_nvpi
			objConfigNovoPlanoIdxManutenVendaAutoInfo.NumMva_nvpi = Me.NumMva_nvpi
			objConfigNovoPlanoIdxManutenVendaAutoInfo.CodIdx_nvpi = Me.CodIdx_nvpi
			objConfigNovoPlanoIdxManutenVendaAutoInfo.Empresa_nvpi = Me.Empresa_nvpi
			objConfigNovoPlanoIdxManutenVendaAutoInfo.Obra_nvpi = Me.Obra_nvpi
			If Not Me.IsColumnNull("DataInicioVenda_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataInicioVenda_nvpi = Me.DataInicioVenda_nvpi
			End If
			If Not Me.IsColumnNull("DataFimVenda_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimVenda_nvpi = Me.DataFimVenda_nvpi
			End If
			objConfigNovoPlanoIdxManutenVendaAutoInfo.TipoPeriodoIndice_nvpi = Me.TipoPeriodoIndice_nvpi
			If Not Me.IsColumnNull("DataInicioIndice_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataInicioIndice_nvpi = Me.DataInicioIndice_nvpi
			End If
			If Not Me.IsColumnNull("DataFimIndice_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimIndice_nvpi = Me.DataFimIndice_nvpi
			End If
			If Not Me.IsColumnNull("PrazoMesesIndice_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.PrazoMesesIndice_nvpi = Me.PrazoMesesIndice_nvpi
			End If
			If Not Me.IsColumnNull("AmortParc_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.AmortParc_nvpi = Me.AmortParc_nvpi
			End If
			If Not Me.IsColumnNull("ParcelaPossuiJuros_vnpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.ParcelaPossuiJuros_vnpi = Me.ParcelaPossuiJuros_vnpi
			End If
			If Not Me.IsColumnNull("PorcIniJuros_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.PorcIniJuros_nvpi = Me.PorcIniJuros_nvpi
			End If
			If Not Me.IsColumnNull("PorcFimJuros_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.PorcFimJuros_nvpi = Me.PorcFimJuros_nvpi
			End If
			If Not Me.IsColumnNull("DataIniAniversarioContr_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataIniAniversarioContr_nvpi = Me.DataIniAniversarioContr_nvpi
			End If
			If Not Me.IsColumnNull("DataFimAniversarioContr_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.DataFimAniversarioContr_nvpi = Me.DataFimAniversarioContr_nvpi
			End If
			If Not Me.IsColumnNull("ObsManutencao_nvpi") Then
				objConfigNovoPlanoIdxManutenVendaAutoInfo.ObsManutencao_nvpi = Me.ObsManutencao_nvpi
			End If
		End If
		Return objConfigNovoPlanoIdxManutenVendaAutoInfo
	End Function

	''' <summary>
	''' The order here is the positional order of the insert placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Each Append takes a parameter produced by a fresh read of a Parameters property. Insert
		' and update both use this list, so reordering it changes which value each insert
		' placeholder receives.
		cmd.Parameters.Append(Parameters.NumMva_nvpi)
		cmd.Parameters.Append(Parameters.CodIdx_nvpi)
		cmd.Parameters.Append(Parameters.Empresa_nvpi)
		cmd.Parameters.Append(Parameters.Obra_nvpi)
		cmd.Parameters.Append(Parameters.DataInicioVenda_nvpi)
		cmd.Parameters.Append(Parameters.DataFimVenda_nvpi)
		cmd.Parameters.Append(Parameters.TipoPeriodoIndice_nvpi)
		cmd.Parameters.Append(Parameters.DataInicioIndice_nvpi)
		cmd.Parameters.Append(Parameters.DataFimIndice_nvpi)
		cmd.Parameters.Append(Parameters.PrazoMesesIndice_nvpi)
		cmd.Parameters.Append(Parameters.AmortParc_nvpi)
		cmd.Parameters.Append(Parameters.ParcelaPossuiJuros_vnpi)
		cmd.Parameters.Append(Parameters.PorcIniJuros_nvpi)
		cmd.Parameters.Append(Parameters.PorcFimJuros_nvpi)
		cmd.Parameters.Append(Parameters.DataIniAniversarioContr_nvpi)
		cmd.Parameters.Append(Parameters.DataFimAniversarioContr_nvpi)
		cmd.Parameters.Append(Parameters.ObsManutencao_nvpi)
		' Num_nvpi must stay last: the insert text binds its final "?" to the last parameter.
		cmd.Parameters.Append(Parameters.Num_nvpi)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Dim pk(0) makes a one-element array, because the key is the single column Num_nvpi.
		Dim pk(0) As String
		pk(0) = "Num_nvpi"
		Return pk
	End Function

	Protected Overrides Function GetIdentityField() As String
		' The same column as the key, so inserts leave it out and read it back.
		Return "Num_nvpi"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' If Index is at or past RowCount, the cursor moves to the last row. For example,
		' RowCount 3 and Index 5 give a rewind, then 2 MoveNext calls, ending on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' 0 To RowCount - 2 makes RowCount - 1 steps. With RowCount 0 or 1 the range is empty,
			' so the cursor stays where Rewind left it.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			' Zero or negative Index leaves the cursor on the first row.
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' Index 2 gives two MoveNext calls, which lands on the third row.
				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' The proxy is registered with the query once, on first access; later reads return the
	''' same proxy.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			' Created and registered on first access.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only in this branch, so the query keeps this first proxy for the
				' life of the entity.
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' A ListJoinsParameter whose default indexer wraps the stored join for an alias in a
	''' JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Builds a new JoinClause on each call around the stored join parameter.
		''' </summary>
		Default Public ReadOnly Property GetJoin(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Each call builds a new JoinClause, so its cached condition fields start
					' empty, while the wrapped join parameter keeps every condition already added.
					Return New JoinClause(Me.Item(JoinedAlias))
				Else
					' Returns Nothing for an alias that was never added, so callers must check
					' before use.
					Return Nothing
				End If
			End Get
		End Property
	End Class

#Region "Parameters"
	''' <summary>
	''' Supplies the ADO parameter definitions: the column name with "@", the type, and a size that
	''' is 0 for every non-character type here. GetInsertCommand takes column names from these
	''' parameter names, so each must match its column once "@" is removed.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Each read calls CriaADODBAParameter again; nothing is cached in this class.
		''' </summary>
		Public Shared ReadOnly Property Num_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nvpi", SqlDbType.BigInt, 0)
			End Get
		End Property
		''' <summary>
		''' BigInt, matching the Long property and the key's type.
		''' </summary>
		Public Shared ReadOnly Property NumMva_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMva_nvpi", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodIdx_nvpi As UAUADODB.Parameter
			Get
				' Declared as VarChar with size 5, the same as Obra_nvpi.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIdx_nvpi", SqlDbType.VarChar, 5)
			End Get
		End Property
		''' <summary>
		''' SmallInt, matching the Short property.
		''' </summary>
		Public Shared ReadOnly Property Empresa_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nvpi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_nvpi", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property DataInicioVenda_nvpi As UAUADODB.Parameter
			Get
				' The date columns are all declared DateTime with size 0, matching their DateTime
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVenda_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataFimVenda_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFimVenda_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		''' <summary>
		''' TinyInt, matching the Byte property; AmortParc_nvpi and ParcelaPossuiJuros_vnpi use the
		''' same type.
		''' </summary>
		Public Shared ReadOnly Property TipoPeriodoIndice_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPeriodoIndice_nvpi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataInicioIndice_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicioIndice_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataFimIndice_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFimIndice_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PrazoMesesIndice_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrazoMesesIndice_nvpi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property AmortParc_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AmortParc_nvpi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ParcelaPossuiJuros_vnpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParcelaPossuiJuros_vnpi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcIniJuros_nvpi As UAUADODB.Parameter
			Get
				' Declared as adDouble with precision 18 and scale 15, the same as
				' PorcFimJuros_nvpi.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIniJuros_nvpi", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		Public Shared ReadOnly Property PorcFimJuros_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcFimJuros_nvpi", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		Public Shared ReadOnly Property DataIniAniversarioContr_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataIniAniversarioContr_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataFimAniversarioContr_nvpi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFimAniversarioContr_nvpi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObsManutencao_nvpi As UAUADODB.Parameter
			Get
				' Declared as VarChar with size 140.
				Return UAUADODBUtil.CriaADODBAParameter("@ObsManutencao_nvpi", SqlDbType.VarChar, 140)
			End Get
		End Property
	End Class
#End Region

#Region "ConfigNovoPlanoIdxManutenVendaAutoColumnNames COM"
	''' <summary>
	''' COM-visible copy of the ColumnNames constants, which are hidden from COM by
	''' ComVisible(False).
	''' </summary>
	<ComClass()> _
	Public Class ConfigNovoPlanoIdxManutenVendaAutoColumnNames

		''' <summary>
		''' Each property returns the matching ColumnNames constant, so this class and ColumnNames
		''' cannot drift apart.
		''' </summary>
		Public ReadOnly Property Num_nvpi() As String
			Get
				Return ColumnNames.Num_nvpi
			End Get
		End Property
		Public ReadOnly Property NumMva_nvpi() As String
			Get
				Return ColumnNames.NumMva_nvpi
			End Get
		End Property
		Public ReadOnly Property CodIdx_nvpi() As String
			Get
				Return ColumnNames.CodIdx_nvpi
			End Get
		End Property
		Public ReadOnly Property Empresa_nvpi() As String
			Get
				Return ColumnNames.Empresa_nvpi
			End Get
		End Property
		Public ReadOnly Property Obra_nvpi() As String
			Get
				Return ColumnNames.Obra_nvpi
			End Get
		End Property
		Public ReadOnly Property DataInicioVenda_nvpi() As String
			Get
				Return ColumnNames.DataInicioVenda_nvpi
			End Get
		End Property
		Public ReadOnly Property DataFimVenda_nvpi() As String
			Get
				Return ColumnNames.DataFimVenda_nvpi
			End Get
		End Property
		Public ReadOnly Property TipoPeriodoIndice_nvpi() As String
			Get
				Return ColumnNames.TipoPeriodoIndice_nvpi
			End Get
		End Property
		Public ReadOnly Property DataInicioIndice_nvpi() As String
			Get
				Return ColumnNames.DataInicioIndice_nvpi
			End Get
		End Property
		Public ReadOnly Property DataFimIndice_nvpi() As String
			Get
				Return ColumnNames.DataFimIndice_nvpi
			End Get
		End Property
		Public ReadOnly Property PrazoMesesIndice_nvpi() As String
			Get
				Return ColumnNames.PrazoMesesIndice_nvpi
			End Get
		End Property
		Public ReadOnly Property AmortParc_nvpi() As String
			Get
				Return ColumnNames.AmortParc_nvpi
			End Get
		End Property
		Public ReadOnly Property ParcelaPossuiJuros_vnpi() As String
			Get
				Return ColumnNames.ParcelaPossuiJuros_vnpi
			End Get
		End Property
		Public ReadOnly Property PorcIniJuros_nvpi() As String
			Get
				Return ColumnNames.PorcIniJuros_nvpi
			End Get
		End Property
		Public ReadOnly Property PorcFimJuros_nvpi() As String
			Get
				Return ColumnNames.PorcFimJuros_nvpi
			End Get
		End Property
		Public ReadOnly Property DataIniAniversarioContr_nvpi() As String
			Get
				Return ColumnNames.DataIniAniversarioContr_nvpi
			End Get
		End Property
		Public ReadOnly Property DataFimAniversarioContr_nvpi() As String
			Get
				Return ColumnNames.DataFimAniversarioContr_nvpi
			End Get
		End Property
		Public ReadOnly Property ObsManutencao_nvpi() As String
			Get
				Return ColumnNames.ObsManutencao_nvpi
			End Get
		End Property
	End Class
#End Region

#Region "ConfigNovoPlanoIdxManutenVendaAutoColumnNames"

	''' <summary>
	''' Each constant's value equals its name. The s_ properties, GetInfoData and the join tear-offs
	''' use the same text as literal strings, so renaming a column means changing those literals as
	''' well.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_nvpi As String = "Num_nvpi"
		Public Const NumMva_nvpi As String = "NumMva_nvpi"
		Public Const CodIdx_nvpi As String = "CodIdx_nvpi"
		Public Const Empresa_nvpi As String = "Empresa_nvpi"
		Public Const Obra_nvpi As String = "Obra_nvpi"
		Public Const DataInicioVenda_nvpi As String = "DataInicioVenda_nvpi"
		Public Const DataFimVenda_nvpi As String = "DataFimVenda_nvpi"
		Public Const TipoPeriodoIndice_nvpi As String = "TipoPeriodoIndice_nvpi"
		Public Const DataInicioIndice_nvpi As String = "DataInicioIndice_nvpi"
		Public Const DataFimIndice_nvpi As String = "DataFimIndice_nvpi"
		Public Const PrazoMesesIndice_nvpi As String = "PrazoMesesIndice_nvpi"
		Public Const AmortParc_nvpi As String = "AmortParc_nvpi"
		Public Const ParcelaPossuiJuros_vnpi As String = "ParcelaPossuiJuros_vnpi"
		Public Const PorcIniJuros_nvpi As String = "PorcIniJuros_nvpi"
		Public Const PorcFimJuros_nvpi As String = "PorcFimJuros_nvpi"
		Public Const DataIniAniversarioContr_nvpi As String = "DataIniAniversarioContr_nvpi"
		Public Const DataFimAniversarioContr_nvpi As String = "DataFimAniversarioContr_nvpi"
		Public Const ObsManutencao_nvpi As String = "ObsManutencao_nvpi"
	End Class
#End Region

	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Auto-properties, each starting as Nothing until something assigns it.
		''' </summary>
		Public Property Num_nvpi As Field
		Public Property NumMva_nvpi As Field
		Public Property CodIdx_nvpi As Field
		Public Property Empresa_nvpi As Field
		Public Property Obra_nvpi As Field
		Public Property DataInicioVenda_nvpi As Field
		Public Property DataFimVenda_nvpi As Field
		Public Property TipoPeriodoIndice_nvpi As Field
		Public Property DataInicioIndice_nvpi As Field
		Public Property DataFimIndice_nvpi As Field
		Public Property PrazoMesesIndice_nvpi As Field
		Public Property AmortParc_nvpi As Field
		Public Property ParcelaPossuiJuros_vnpi As Field
		Public Property PorcIniJuros_nvpi As Field
		Public Property PorcFimJuros_nvpi As Field
		Public Property DataIniAniversarioContr_nvpi As Field
		Public Property DataFimAniversarioContr_nvpi As Field
		Public Property ObsManutencao_nvpi As Field
	End Class

End Class
