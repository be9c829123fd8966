' Maps the ProspectInteresse table onto the in-memory row set that SqlClientEntity holds, with one
' typed property and one string property per column, loaders, and builders for insert, update and
' delete commands. Loaders fill the set, Item moves the cursor, and the column properties read or
' change the current row. AddNew and GetInfoData copy values between a ProspectInteresseInfo and
' the current row, while Insert, Alter and Delete validate an info and pass it to the base class.
' Where, Aggregate and Joins lazily create helper objects that register parameters on the base
' Query, keyed by the ColumnNames strings and typed by the factories in Parameters.
Imports System
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL

Imports System.Data
Imports System.Data.SqlTypes

''' <summary>
''' Abstract, so only a derived class can be instantiated. The composite key is NumPpt_ppi plus
''' Num_ppi, as GetPrimaryKeyFields returns. LoadByPrimaryKey, GetDeleteCommand, AddNew and Delete
''' all rely on the base class to turn that pair into WHERE text or a row lookup.
''' </summary>
Public MustInherit Class _ProspectInteresse
	Inherits SqlClientEntity

	''' <summary>
	''' Per-column cache of Field objects, shared by the typed and string properties. Each property
	''' passes its cached Field to GetField with the column name, then writes its local variable
	''' back here. Whatever that variable holds after the call is what the next access starts from.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime. Conditions cached
	''' inside it therefore survive between calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused after that, like the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created and handed to Query.SetJoins on the first read of Joins. It stays Nothing until
	''' then, so no join list is registered for an entity that never uses joins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New() 
		' This table name is used by every command built in this class: LoadAll, LoadByPrimaryKey,
		' the insert and delete commands, and the where parameters that TearOffWhereParameter
		' registers. Changing it here retargets all of them at once.
		Me.QuerySource = "ProspectInteresse"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The overload below that takes a
	''' ProspectInteresseInfo decides whether to call this or to reuse an already loaded row with
	''' the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew() 
	End Sub


	''' <summary>
	''' Loads every row of the table with a plain text command. No parameters are needed, so
	''' listParameters stays Nothing and the command text is SELECT * FROM followed by the table
	''' name. The result is whatever the base loader reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParameters as ListDictionary = nothing
		
		Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource), listParameters, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Loads the row whose composite key matches. Both key values go into listParameters as
	''' Parameter-value pairs. CriaDeclaracaoParametros turns that list into a declaration prefix,
	''' the WHERE text comes from GetWherePrimaryKey in the base class, and the base loader's result
	''' is returned.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumPpt_ppi As Integer, Num_ppi As Integer) As Boolean
		
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim _SelBy As String = ""
		' Num_ppi is added before NumPpt_ppi, although GetPrimaryKeyFields lists NumPpt_ppi first.
		' Each value travels with its own Parameter key, which carries the parameter name.
		listParameters.Add(Parameters.Num_ppi, Num_ppi)
		listParameters.Add(Parameters.NumPpt_ppi, NumPpt_ppi)
		Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' _SelBy is still empty at this point, so this appends only the SELECT text ending in
		' WHERE. The condition is attached on the return line, after _SelBy has been filled. The
		' final text is the declaration prefix, then the SELECT, then the base class's key
		' condition.
		_Sql += ("SELECT * FROM [" & Me.QuerySource & "] WHERE " & _SelBy)
		_SelBy = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(_Sql & _SelBy, listParameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Holds the column-name object that ColumnNamesCOM creates lazily, one per entity.
	''' </summary>
	Private amr as ProspectInteresseColumnNames
	''' <summary>
	''' Returns the same ProspectInteresseColumnNames instance on every call after the first.
	''' Callers get the column names as instance properties instead of the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() as ProspectInteresseColumnNames
		If amr is nothing Then 
			amr = New ProspectInteresseColumnNames()
		End If
		Return amr
	End Function

	''' <summary>
	''' Every typed column property has this shape. It fetches the cached Field, lets GetField
	''' resolve it for the named column of the current row, stores the local back into the cache,
	''' and then reads or writes through a base typed accessor. The literal column name must match
	''' ColumnNames exactly, because it is the only link between the property and the column.
	''' </summary>
	Public Overridable Property Num_ppi As Integer
		Get
			Dim myField As Field = fields.Num_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Num_ppi")
			fields.Num_ppi = myField
			
			' GetInteger reads from loadedField, the value GetField returned, not from the cached
			' myField.
			Return MyBase.GetInteger(loadedField)
		End Get
		Set
			' The setter repeats the same lookup as the getter before writing, so a write made
			' before any read still fills the cache.
			Dim myField As Field = fields.Num_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Num_ppi")
			fields.Num_ppi = myField
			
			MyBase.SetInteger(loadedField, Value)
		End Set
	End Property

	Public Overridable Property NumPpt_ppi As Integer
		Get
			Dim myField As Field = fields.NumPpt_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "NumPpt_ppi")
			fields.NumPpt_ppi = myField
			
			Return MyBase.GetInteger(loadedField)
		End Get
		Set
			Dim myField As Field = fields.NumPpt_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "NumPpt_ppi")
			fields.NumPpt_ppi = myField
			
			MyBase.SetInteger(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' Double column, read and written through GetDouble and SetDouble. Its parameter in Parameters
	''' is built from DataTypeEnum.adDouble with 18 and 6 instead of an SqlDbType, and PrecoFim_ppi
	''' is built the same way.
	''' </summary>
	Public Overridable Property PrecoIni_ppi As Double
		Get
			Dim myField As Field = fields.PrecoIni_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "PrecoIni_ppi")
			fields.PrecoIni_ppi = myField
			
			Return MyBase.GetDouble(loadedField)
		End Get
		Set
			Dim myField As Field = fields.PrecoIni_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "PrecoIni_ppi")
			fields.PrecoIni_ppi = myField
			
			MyBase.SetDouble(loadedField, Value)
		End Set
	End Property

	Public Overridable Property PrecoFim_ppi As Double
		Get
			Dim myField As Field = fields.PrecoFim_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "PrecoFim_ppi")
			fields.PrecoFim_ppi = myField
			
			Return MyBase.GetDouble(loadedField)
		End Get
		Set
			Dim myField As Field = fields.PrecoFim_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "PrecoFim_ppi")
			fields.PrecoFim_ppi = myField
			
			MyBase.SetDouble(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' Byte column backed by a TinyInt parameter, so the property accepts 0 to 255. Anexos_ppi and
	''' Status_ppi use the same Byte and TinyInt pairing.
	''' </summary>
	Public Overridable Property TipoImovel_ppi As Byte
		Get
			Dim myField As Field = fields.TipoImovel_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "TipoImovel_ppi")
			fields.TipoImovel_ppi = myField
			
			Return MyBase.GetByte(loadedField)
		End Get
		Set
			Dim myField As Field = fields.TipoImovel_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "TipoImovel_ppi")
			fields.TipoImovel_ppi = myField
			
			MyBase.SetByte(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is VarChar with 8 as its size argument. UsrAltStatus_ppi uses
	''' the same definition.
	''' </summary>
	Public Overridable Property UsrCad_ppi As String
		Get
			Dim myField As Field = fields.UsrCad_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "UsrCad_ppi")
			fields.UsrCad_ppi = myField
			
			Return MyBase.GetString(loadedField)
		End Get
		Set
			Dim myField As Field = fields.UsrCad_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "UsrCad_ppi")
			fields.UsrCad_ppi = myField
			
			MyBase.SetString(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column converted by GetDateTime and SetDateTime. Its string form, s_DataCad_ppi,
	''' goes through GetDateTimeAsString and SetDateTimeAsString instead.
	''' </summary>
	Public Overridable Property DataCad_ppi As DateTime
		Get
			Dim myField As Field = fields.DataCad_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "DataCad_ppi")
			fields.DataCad_ppi = myField
			
			Return MyBase.GetDateTime(loadedField)
		End Get
		Set
			Dim myField As Field = fields.DataCad_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "DataCad_ppi")
			fields.DataCad_ppi = myField
			
			MyBase.SetDateTime(loadedField, Value)
		End Set
	End Property

	Public Overridable Property Anexos_ppi As Byte
		Get
			Dim myField As Field = fields.Anexos_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Anexos_ppi")
			fields.Anexos_ppi = myField
			
			Return MyBase.GetByte(loadedField)
		End Get
		Set
			Dim myField As Field = fields.Anexos_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Anexos_ppi")
			fields.Anexos_ppi = myField
			
			MyBase.SetByte(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is SqlDbType.NText, unlike the VarChar user columns.
	''' </summary>
	Public Overridable Property Obs_ppi As String
		Get
			Dim myField As Field = fields.Obs_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Obs_ppi")
			fields.Obs_ppi = myField
			
			Return MyBase.GetString(loadedField)
		End Get
		Set
			Dim myField As Field = fields.Obs_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Obs_ppi")
			fields.Obs_ppi = myField
			
			MyBase.SetString(loadedField, Value)
		End Set
	End Property

	Public Overridable Property UsrAltStatus_ppi As String
		Get
			Dim myField As Field = fields.UsrAltStatus_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "UsrAltStatus_ppi")
			fields.UsrAltStatus_ppi = myField
			
			Return MyBase.GetString(loadedField)
		End Get
		Set
			Dim myField As Field = fields.UsrAltStatus_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "UsrAltStatus_ppi")
			fields.UsrAltStatus_ppi = myField
			
			MyBase.SetString(loadedField, Value)
		End Set
	End Property

	Public Overridable Property DataAltStatus_ppi As DateTime
		Get
			Dim myField As Field = fields.DataAltStatus_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "DataAltStatus_ppi")
			fields.DataAltStatus_ppi = myField
			
			Return MyBase.GetDateTime(loadedField)
		End Get
		Set
			Dim myField As Field = fields.DataAltStatus_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "DataAltStatus_ppi")
			fields.DataAltStatus_ppi = myField
			
			MyBase.SetDateTime(loadedField, Value)
		End Set
	End Property

	Public Overridable Property Status_ppi As Byte
		Get
			Dim myField As Field = fields.Status_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Status_ppi")
			fields.Status_ppi = myField
			
			Return MyBase.GetByte(loadedField)
		End Get
		Set
			Dim myField As Field = fields.Status_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "Status_ppi")
			fields.Status_ppi = myField
			
			MyBase.SetByte(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' Short column backed by SmallInt, so a VB Short limits it to -32768 through 32767.
	''' QtdeSuite_ppi and QtdeGaragem_ppi follow the same pattern.
	''' </summary>
	Public Overridable Property QtdeQuarto_ppi As Short
		Get
			Dim myField As Field = fields.QtdeQuarto_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeQuarto_ppi")
			fields.QtdeQuarto_ppi = myField
			
			Return MyBase.GetShort(loadedField)
		End Get
		Set
			Dim myField As Field = fields.QtdeQuarto_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeQuarto_ppi")
			fields.QtdeQuarto_ppi = myField
			
			MyBase.SetShort(loadedField, Value)
		End Set
	End Property

	Public Overridable Property QtdeSuite_ppi As Short
		Get
			Dim myField As Field = fields.QtdeSuite_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeSuite_ppi")
			fields.QtdeSuite_ppi = myField
			
			Return MyBase.GetShort(loadedField)
		End Get
		Set
			Dim myField As Field = fields.QtdeSuite_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeSuite_ppi")
			fields.QtdeSuite_ppi = myField
			
			MyBase.SetShort(loadedField, Value)
		End Set
	End Property

	Public Overridable Property QtdeGaragem_ppi As Short
		Get
			Dim myField As Field = fields.QtdeGaragem_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeGaragem_ppi")
			fields.QtdeGaragem_ppi = myField
			
			Return MyBase.GetShort(loadedField)
		End Get
		Set
			Dim myField As Field = fields.QtdeGaragem_ppi
			Dim loadedField As Field = MyBase.GetField(myField, "QtdeGaragem_ppi")
			fields.QtdeGaragem_ppi = myField
			
			MyBase.SetShort(loadedField, Value)
		End Set
	End Property

	''' <summary>
	''' Every string view of a column has this shape. Get returns String.Empty when the column is
	''' null and otherwise the text from the base AsString formatter. Set takes String.Empty to mean
	''' null the column, while any other text is parsed by the base converter and assigned through
	''' the typed property, which repeats the Field lookup.
	''' </summary>
	Public Overridable Property s_Num_ppi As String
		Get
			' The null check comes first, so a null column never reaches GetIntegerAsString.
			If Me.IsColumnNull("Num_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.Num_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "Num_ppi")
				fields.Num_ppi = myField
				
				Return MyBase.GetIntegerAsString(loadedField)
			End if
		End Get
		Set
			' VB's = operator on strings treats Nothing as equal to an empty string. Assigning
			' Nothing therefore nulls the column too, instead of being parsed.
			If string.Empty = Value Then
				MyBase.SetColumnNull("Num_ppi")
			Else
				' For example, assigning "42" is parsed to 42 by SetIntegerAsString and stored
				' through Num_ppi. What happens to text that cannot be parsed is decided by that
				' base converter.
				Me.Num_ppi = MyBase.SetIntegerAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_NumPpt_ppi As String
		Get
			If Me.IsColumnNull("NumPpt_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.NumPpt_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "NumPpt_ppi")
				fields.NumPpt_ppi = myField
				
				Return MyBase.GetIntegerAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("NumPpt_ppi")
			Else
				Me.NumPpt_ppi = MyBase.SetIntegerAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Because empty text means null, the string form cannot tell "no price" from an empty entry.
	''' Both become a null PrecoIni_ppi.
	''' </summary>
	Public Overridable Property s_PrecoIni_ppi As String
		Get
			If Me.IsColumnNull("PrecoIni_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.PrecoIni_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "PrecoIni_ppi")
				fields.PrecoIni_ppi = myField
				
				Return MyBase.GetDoubleAsString(loadedField)
			End if
		End Get
		Set
			' As with every string view, the empty check runs before any parsing, so
			' SetDoubleAsString never sees an empty string.
			If string.Empty = Value Then
				MyBase.SetColumnNull("PrecoIni_ppi")
			Else
				Me.PrecoIni_ppi = MyBase.SetDoubleAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_PrecoFim_ppi As String
		Get
			If Me.IsColumnNull("PrecoFim_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.PrecoFim_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "PrecoFim_ppi")
				fields.PrecoFim_ppi = myField
				
				Return MyBase.GetDoubleAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("PrecoFim_ppi")
			Else
				Me.PrecoFim_ppi = MyBase.SetDoubleAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_TipoImovel_ppi As String
		Get
			If Me.IsColumnNull("TipoImovel_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.TipoImovel_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "TipoImovel_ppi")
				fields.TipoImovel_ppi = myField
				
				Return MyBase.GetByteAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("TipoImovel_ppi")
			Else
				Me.TipoImovel_ppi = MyBase.SetByteAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' For string columns this rule has a visible effect: setting s_UsrCad_ppi to "" stores null,
	''' not an empty string. The typed property UsrCad_ppi does not apply this rule.
	''' </summary>
	Public Overridable Property s_UsrCad_ppi As String
		Get
			If Me.IsColumnNull("UsrCad_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.UsrCad_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "UsrCad_ppi")
				fields.UsrCad_ppi = myField
				
				Return MyBase.GetStringAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_ppi")
			Else
				Me.UsrCad_ppi = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Get returns the DateTime formatted by GetDateTimeAsString, and Set parses text with
	''' SetDateTimeAsString. The accepted and produced formats are decided by those base converters.
	''' </summary>
	Public Overridable Property s_DataCad_ppi As String
		Get
			If Me.IsColumnNull("DataCad_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.DataCad_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "DataCad_ppi")
				fields.DataCad_ppi = myField
				
				Return MyBase.GetDateTimeAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("DataCad_ppi")
			Else
				Me.DataCad_ppi = MyBase.SetDateTimeAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_Anexos_ppi As String
		Get
			If Me.IsColumnNull("Anexos_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.Anexos_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "Anexos_ppi")
				fields.Anexos_ppi = myField
				
				Return MyBase.GetByteAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("Anexos_ppi")
			Else
				Me.Anexos_ppi = MyBase.SetByteAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule as s_UsrCad_ppi. Writing "" to s_Obs_ppi clears the observation
	''' to null.
	''' </summary>
	Public Overridable Property s_Obs_ppi As String
		Get
			If Me.IsColumnNull("Obs_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.Obs_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "Obs_ppi")
				fields.Obs_ppi = myField
				
				Return MyBase.GetStringAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("Obs_ppi")
			Else
				Me.Obs_ppi = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_UsrAltStatus_ppi As String
		Get
			If Me.IsColumnNull("UsrAltStatus_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.UsrAltStatus_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "UsrAltStatus_ppi")
				fields.UsrAltStatus_ppi = myField
				
				Return MyBase.GetStringAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("UsrAltStatus_ppi")
			Else
				Me.UsrAltStatus_ppi = MyBase.SetStringAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_DataAltStatus_ppi As String
		Get
			If Me.IsColumnNull("DataAltStatus_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.DataAltStatus_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "DataAltStatus_ppi")
				fields.DataAltStatus_ppi = myField
				
				Return MyBase.GetDateTimeAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("DataAltStatus_ppi")
			Else
				Me.DataAltStatus_ppi = MyBase.SetDateTimeAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' For example, reading a null Status_ppi yields "", and writing "" back leaves it null. A
	''' round trip through the string form therefore keeps nulls intact.
	''' </summary>
	Public Overridable Property s_Status_ppi As String
		Get
			If Me.IsColumnNull("Status_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.Status_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "Status_ppi")
				fields.Status_ppi = myField
				
				Return MyBase.GetByteAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("Status_ppi")
			Else
				Me.Status_ppi = MyBase.SetByteAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_QtdeQuarto_ppi As String
		Get
			If Me.IsColumnNull("QtdeQuarto_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.QtdeQuarto_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "QtdeQuarto_ppi")
				fields.QtdeQuarto_ppi = myField
				
				Return MyBase.GetShortAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("QtdeQuarto_ppi")
			Else
				Me.QtdeQuarto_ppi = MyBase.SetShortAsString(Value)
			End if
		End Set
	End Property

	Public Overridable Property s_QtdeSuite_ppi As String
		Get
			If Me.IsColumnNull("QtdeSuite_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.QtdeSuite_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "QtdeSuite_ppi")
				fields.QtdeSuite_ppi = myField
				
				Return MyBase.GetShortAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("QtdeSuite_ppi")
			Else
				Me.QtdeSuite_ppi = MyBase.SetShortAsString(Value)
			End if
		End Set
	End Property

	''' <summary>
	''' This is the last string view. Its text is parsed by SetShortAsString, so out-of-range text
	''' is handled by that converter.
	''' </summary>
	Public Overridable Property s_QtdeGaragem_ppi As String
		Get
			If Me.IsColumnNull("QtdeGaragem_ppi") = True Then
				Return string.Empty
			Else
				Dim myField As Field = fields.QtdeGaragem_ppi
				Dim loadedField As Field = MyBase.GetField(myField, "QtdeGaragem_ppi")
				fields.QtdeGaragem_ppi = myField
				
				Return MyBase.GetShortAsString(loadedField)
			End if
		End Get
		Set
			If string.Empty = Value Then
				MyBase.SetColumnNull("QtdeGaragem_ppi")
			Else
				Me.QtdeGaragem_ppi = MyBase.SetShortAsString(Value)
			End if
		End Set
	End Property


#Region "Where Clause"
    ''' <summary>
    ''' Lazily creates the WhereClause bound to this entity and returns the same instance
    ''' afterwards. The property-level caching inside it therefore persists across calls.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

	''' <summary>
	''' Lazily creates the AggregateClause for this entity and returns that same instance on every
	''' later read.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
	End Property

	''' <summary>
	''' Builds INSERT INTO [ProspectInteresse] (columns) VALUES (placeholders) from the parameters
	''' that CreateParameters appends. Each column name is the parameter name without its '@', and
	''' each parameter gets one positional '?', so values bind in append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim sqlInsert As New System.Text.StringBuilder()
		Dim sqlValues As New System.Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' Each pass adds '[name],' to the column list and '?,' to the value list. With the fifteen
		' parameters from CreateParameters this yields
		' '[Num_ppi],[NumPpt_ppi],...,[QtdeGaragem_ppi],' and fifteen '?,' entries.
		For Each param As Parameter In cmd.Parameters
			sqlInsert.Append("[")
			sqlInsert.Append(param.Name.Replace("@",""))
			sqlInsert.Append("],")
			sqlValues.Append("?,")
		Next

			
		' ToString(0, Length - 1) drops the trailing comma from both lists. The lists are never
		' empty here because CreateParameters always appends fifteen parameters; an empty list
		' would make the length argument -1.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
			sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1 ))

		Return cmd
	End Function

    ''' <summary>
    ''' Uses the same fifteen parameters as the insert, and GetSQLUpdate in the base class builds
    ''' the UPDATE text from that collection. Any change to CreateParameters therefore affects both
    ''' the insert and the update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
    End Function

	''' <summary>
	''' Builds a delete command that carries only the two key parameters. The other columns play no
	''' part in removing a row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as Command
		Dim deleteCmd As Command = New CommandClass()
		deleteCmd.CommandType = CommandTypeEnum.adCmdText

        deleteCmd.Parameters.Append(Parameters.Num_ppi)

        deleteCmd.Parameters.Append(Parameters.NumPpt_ppi)

		' The declaration prefix is generated from the parameters already appended, which is why
		' both Append calls come first. The DELETE statement is then added after that prefix.
		deleteCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCmd)

		deleteCmd.CommandText = deleteCmd.CommandText & ("DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey())

		Return deleteCmd
	End Function


	''' <summary>
	''' Appends a new Parameter for each column, in table order. This order fixes the insert's
	''' column list and '?' positions and the parameter set passed to GetSQLUpdate. A column added
	''' to the table must also appear here, in Parameters and in ColumnNames for it to be written.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Num_ppi)
		cmd.Parameters.Append(Parameters.NumPpt_ppi)
		cmd.Parameters.Append(Parameters.PrecoIni_ppi)
		cmd.Parameters.Append(Parameters.PrecoFim_ppi)
		cmd.Parameters.Append(Parameters.TipoImovel_ppi)
		cmd.Parameters.Append(Parameters.UsrCad_ppi)
		cmd.Parameters.Append(Parameters.DataCad_ppi)
		cmd.Parameters.Append(Parameters.Anexos_ppi)
		cmd.Parameters.Append(Parameters.Obs_ppi)
		cmd.Parameters.Append(Parameters.UsrAltStatus_ppi)
		cmd.Parameters.Append(Parameters.DataAltStatus_ppi)
		cmd.Parameters.Append(Parameters.Status_ppi)
		cmd.Parameters.Append(Parameters.QtdeQuarto_ppi)
		cmd.Parameters.Append(Parameters.QtdeSuite_ppi)
		cmd.Parameters.Append(Parameters.QtdeGaragem_ppi)
	End Sub

	''' <summary>
	''' Composite key, with NumPpt_ppi first. This method overrides a base member, so the base class
	''' reads the key from here when it builds key WHERE text or searches by key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As string()
		Return New String(){"NumPpt_ppi", "Num_ppi"}
	End Function
	
	''' <summary>
	''' Moves the row cursor to the zero-based row Index by rewinding and stepping forward. For
	''' example, Index 2 on five rows rewinds and calls MoveNext twice, landing on the third row.
	''' Each call walks from the first row, so the cost grows with Index.
	''' </summary>
	Public Sub Item( Index as Integer)
		
		' An out-of-range index does not throw; it is clamped. From the first row, RowCount - 1
		' steps reach the last row. For example, with 3 rows and Index 5 the cursor makes 2
		' steps.
		If Index >= RowCount then
			Me.Rewind()
			For i as Integer = 0 to RowCount -2 
				Me.MoveNext()
			Next
			Exit sub
		End if
		' An Index of 0 or less lands on the first row. With RowCount 0, any Index of 0 or more is
		' caught by the first branch; its loop runs from 0 to -2 and does nothing, so only Rewind
		' happens.
		If Index <= 0 then
			Me.Rewind()
			Exit sub
		End If
		
		Me.Rewind()
		For i as Integer = 0 to Index -1
			Me.MoveNext()
		Next
	
	End Sub

#End Region

#Region "Map To DataSource"

	''' <summary>
	''' The JoinsProxy is created once and registered with Query.SetJoins at that moment. Joins
	''' added through it later are seen by the query without registering again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End if
			Return _joins
		End Get
	End Property


#End Region

#Region "Methods to Implement"

	''' <summary>
	''' Runs the not-null check for the info. The Catch uses a bare Throw, which rethrows the same
	''' exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objProspectInteresseInfo as ProspectInteresseInfo)
		Try
			ValidaDadosNotNull( objProspectInteresseInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(NumPpt_ppi as Integer, Num_ppi as Integer)
		
	End Sub

	''' <summary>
	''' Raises ExceptionValoresInvalidos with the text in msgExeption only when that text is not
	''' empty. When it is empty the method returns normally.
	''' </summary>
	Private Sub ValidaDadosNotNull(objProspectInteresseInfo as ProspectInteresseInfo)
		Dim msgExeption As String = ""
		Try
			If Not msgExeption = "" Then 
				Throw New ExceptionValoresInvalidos("", msgExeption) 
			End If
		Catch ex as Exception 
			Throw
		End Try
	End Sub

	''' <summary>
	''' Puts the info's values into the row set. It reuses the loaded row with the same key or adds
	''' a blank row, then copies every column. Keys are copied unconditionally; each other column is
	''' nulled when the info reports it null and copied otherwise, so the row ends up matching the
	''' info.
	''' </summary>
	Public Overloads Sub AddNew(objProspectInteresseInfo As ProspectInteresseInfo)
		Try 
			ValidaDados(objProspectInteresseInfo)
			
			' With no rows loaded there is nothing to search, so a new row is added directly.
			' Otherwise FindByPrimaryKey positions the view, and EOF afterwards means no match, so
			' only then is a row added. When a match exists the cursor stays on it and the
			' assignments below overwrite that row.
			If RowCount = 0 then
				MyBase.AddNew()
			Else
				MyBase.FindByPrimaryKey(objProspectInteresseInfo)
				If Me.DefaultView.EOF=True then
					MyBase.AddNew()
				End if
			End If
			
			' The key columns are copied without a null check, unlike every column after them.
			Me.Num_ppi = objProspectInteresseInfo.Num_ppi
			Me.NumPpt_ppi = objProspectInteresseInfo.NumPpt_ppi
			' Nullness is taken from the info's IsColumnNull, using the info's own column names,
			' not from whether its value looks empty. For example, when the info reports
			' PrecoIni_ppi null and the row held 100.5, the row's column becomes null.
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().PrecoIni_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().PrecoIni_ppi )
			Else
				Me.PrecoIni_ppi = objProspectInteresseInfo.PrecoIni_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().PrecoFim_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().PrecoFim_ppi )
			Else
				Me.PrecoFim_ppi = objProspectInteresseInfo.PrecoFim_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().TipoImovel_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().TipoImovel_ppi )
			Else
				Me.TipoImovel_ppi = objProspectInteresseInfo.TipoImovel_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().UsrCad_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().UsrCad_ppi )
			Else
				Me.UsrCad_ppi = objProspectInteresseInfo.UsrCad_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().DataCad_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().DataCad_ppi )
			Else
				Me.DataCad_ppi = objProspectInteresseInfo.DataCad_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().Anexos_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().Anexos_ppi )
			Else
				Me.Anexos_ppi = objProspectInteresseInfo.Anexos_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().Obs_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().Obs_ppi )
			Else
				Me.Obs_ppi = objProspectInteresseInfo.Obs_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().UsrAltStatus_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().UsrAltStatus_ppi )
			Else
				Me.UsrAltStatus_ppi = objProspectInteresseInfo.UsrAltStatus_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().DataAltStatus_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().DataAltStatus_ppi )
			Else
				Me.DataAltStatus_ppi = objProspectInteresseInfo.DataAltStatus_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().Status_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().Status_ppi )
			Else
				Me.Status_ppi = objProspectInteresseInfo.Status_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().QtdeQuarto_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().QtdeQuarto_ppi )
			Else
				Me.QtdeQuarto_ppi = objProspectInteresseInfo.QtdeQuarto_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().QtdeSuite_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().QtdeSuite_ppi )
			Else
				Me.QtdeSuite_ppi = objProspectInteresseInfo.QtdeSuite_ppi
			End if
			If objProspectInteresseInfo.IsColumnNull(objProspectInteresseInfo.ColumnNames().QtdeGaragem_ppi) Then
				Me.SetColumnNull( objProspectInteresseInfo.ColumnNames().QtdeGaragem_ppi )
			Else
				Me.QtdeGaragem_ppi = objProspectInteresseInfo.QtdeGaragem_ppi
			End if
		Catch ex as Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Validates the info and then passes it to the base Insert. Any exception from either step
	''' reaches the caller unchanged.
	''' </summary>
	Public Sub Insert(objProspectInteresseInfo as ProspectInteresseInfo)
		Try
			ValidaDados(objProspectInteresseInfo)
			MyBase.Insert(objProspectInteresseInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same sequence as Insert, but ends in the base Alter. Validation always runs before the base
	''' class sees the info.
	''' </summary>
	Public Sub Alter(objProspectInteresseInfo as ProspectInteresseInfo)
		Try
			ValidaDados(objProspectInteresseInfo)
			MyBase.Alter(objProspectInteresseInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the two key values and sends it through the info overload,
	''' so both Delete entry points share one removal path.
	''' </summary>
	Public Sub Delete(NumPpt_ppi as Integer, Num_ppi as Integer)
		Try
			ValidaDELETE(NumPpt_ppi, Num_ppi)
			Dim objProspectInteresseInfo As ProspectInteresseInfo = New ProspectInteresseInfo()
				objProspectInteresseInfo.Num_ppi = Num_ppi
				objProspectInteresseInfo.NumPpt_ppi = NumPpt_ppi
				Delete(objProspectInteresseInfo)
		Catch ex as Exception 
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then removes the matching row from the loaded set so the
	''' in-memory view stays in step. Position and filter are saved before the search and restored
	''' afterwards, so the caller's cursor and filter are unchanged apart from the removed row.
	''' </summary>
	Public Sub Delete(objProspectInteresseInfo as ProspectInteresseInfo)
		Try 
			ValidaDELETE(objProspectInteresseInfo.NumPpt_ppi ,objProspectInteresseInfo.Num_ppi )
			MyBase.Delete(objProspectInteresseInfo)
			' With no rows loaded there is nothing to remove locally, so the method stops after
			' the base delete and never saves or restores a position.
			If Me.RowCount = 0 then Exit Sub
			Me.ArmazenarPosicaoEFiltro()

			' A new info holding only the key is used for the search, so the caller's info is
			' passed to FindByPrimaryKey for nothing but the base delete.
			Dim itemInfo As ProspectInteresseInfo = New ProspectInteresseInfo()
			itemInfo.Num_ppi = objProspectInteresseInfo.Num_ppi
			itemInfo.NumPpt_ppi = objProspectInteresseInfo.NumPpt_ppi
			MyBase.FindByPrimaryKey(itemInfo)

			' EOF means the key is not among the loaded rows, and only the restore runs. Otherwise
			' the current row is deleted from DefaultView, and that change is accepted for the
			' current row alone.
			If Me.DefaultView.EOF = False then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End if
			Me.RestaurarPosicaoFiltro()
			Exit sub
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new ProspectInteresseInfo. The keys are always copied. Each
	''' other column is copied only when it is not null, so a null column leaves that property of
	''' the info at whatever the new info starts with.
	''' </summary>
	Public Function GetInfoData() As ProspectInteresseInfo
		Dim info as ProspectInteresseInfo = New ProspectInteresseInfo()
		' A view with BOF or EOF set has no current row, so a blank info is returned. No column
		' property is read in that case.
		If DefaultView.EOF = True OR DefaultView.BOF = True then Return info

		info.Num_ppi = Me.Num_ppi
		info.NumPpt_ppi = Me.NumPpt_ppi
		If Not MyBase.IsColumnNull("PrecoIni_ppi") Then
			info.PrecoIni_ppi = Me.PrecoIni_ppi
		End if
		If Not MyBase.IsColumnNull("PrecoFim_ppi") Then
			info.PrecoFim_ppi = Me.PrecoFim_ppi
		End if
		If Not MyBase.IsColumnNull("TipoImovel_ppi") Then
			info.TipoImovel_ppi = Me.TipoImovel_ppi
		End if
		If Not MyBase.IsColumnNull("UsrCad_ppi") Then
			info.UsrCad_ppi = Me.UsrCad_ppi
		End if
		If Not MyBase.IsColumnNull("DataCad_ppi") Then
			info.DataCad_ppi = Me.DataCad_ppi
		End if
		If Not MyBase.IsColumnNull("Anexos_ppi") Then
			info.Anexos_ppi = Me.Anexos_ppi
		End if
		If Not MyBase.IsColumnNull("Obs_ppi") Then
			info.Obs_ppi = Me.Obs_ppi
		End if
		If Not MyBase.IsColumnNull("UsrAltStatus_ppi") Then
			info.UsrAltStatus_ppi = Me.UsrAltStatus_ppi
		End if
		If Not MyBase.IsColumnNull("DataAltStatus_ppi") Then
			info.DataAltStatus_ppi = Me.DataAltStatus_ppi
		End if
		If Not MyBase.IsColumnNull("Status_ppi") Then
			info.Status_ppi = Me.Status_ppi
		End if
		If Not MyBase.IsColumnNull("QtdeQuarto_ppi") Then
			info.QtdeQuarto_ppi = Me.QtdeQuarto_ppi
		End if
		If Not MyBase.IsColumnNull("QtdeSuite_ppi") Then
			info.QtdeSuite_ppi = Me.QtdeSuite_ppi
		End if
		If Not MyBase.IsColumnNull("QtdeGaragem_ppi") Then
			info.QtdeGaragem_ppi = Me.QtdeGaragem_ppi
		End if

	
		Return info
	End Function

#End Region

#Region "_ProspectInteresse Parameters"
    ''' <summary>
    ''' Factory for each column's ADODB parameter. Every getter builds a new Parameter on each call
    ''' through CriaADODBAParameter, so appending Parameters.X to two commands gives each command
    ''' its own object. Names are the column name with an '@' prefix, which GetInsertCommand and
    ''' AddJoinCondition strip off again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property Num_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ppi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumPpt_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_ppi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PrecoIni_ppi As Parameter
			Get
				' Both price parameters use the overload that takes DataTypeEnum.adDouble with 18
				' and 6, unlike the SqlDbType-based parameters around them.
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoIni_ppi", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property PrecoFim_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoFim_ppi", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property TipoImovel_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoImovel_ppi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_ppi As Parameter
			Get
				' UsrCad_ppi and UsrAltStatus_ppi share this VarChar definition, with 8 as the
				' size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ppi", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ppi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ppi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obs_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_ppi", SqlDbType.NText, 1073741823)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAltStatus_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAltStatus_ppi", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAltStatus_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAltStatus_ppi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Status_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ppi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeQuarto_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeQuarto_ppi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeSuite_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSuite_ppi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeGaragem_ppi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeGaragem_ppi", SqlDbType.SmallInt, 0)
			End Get
		End Property
	End Class
#End Region	

#Region "ProspectInteresse Column Names COM"
	''' <summary>
	''' COM-visible twin of ColumnNames, exposing the same names as read-only instance properties
	''' that are reached through ColumnNamesCOM. The two classes must stay in step when columns
	''' change.
	''' </summary>
	<ComClass()> _
	Public Class ProspectInteresseColumnNames

		Public ReadOnly Property Num_ppi As String
			Get
				Return "Num_ppi"
			End Get
		End Property
		Public ReadOnly Property NumPpt_ppi As String
			Get
				Return "NumPpt_ppi"
			End Get
		End Property
		Public ReadOnly Property PrecoIni_ppi As String
			Get
				Return "PrecoIni_ppi"
			End Get
		End Property
		Public ReadOnly Property PrecoFim_ppi As String
			Get
				Return "PrecoFim_ppi"
			End Get
		End Property
		Public ReadOnly Property TipoImovel_ppi As String
			Get
				Return "TipoImovel_ppi"
			End Get
		End Property
		Public ReadOnly Property UsrCad_ppi As String
			Get
				Return "UsrCad_ppi"
			End Get
		End Property
		Public ReadOnly Property DataCad_ppi As String
			Get
				Return "DataCad_ppi"
			End Get
		End Property
		Public ReadOnly Property Anexos_ppi As String
			Get
				Return "Anexos_ppi"
			End Get
		End Property
		Public ReadOnly Property Obs_ppi As String
			Get
				Return "Obs_ppi"
			End Get
		End Property
		Public ReadOnly Property UsrAltStatus_ppi As String
			Get
				Return "UsrAltStatus_ppi"
			End Get
		End Property
		Public ReadOnly Property DataAltStatus_ppi As String
			Get
				Return "DataAltStatus_ppi"
			End Get
		End Property
		Public ReadOnly Property Status_ppi As String
			Get
				Return "Status_ppi"
			End Get
		End Property
		Public ReadOnly Property QtdeQuarto_ppi As String
			Get
				Return "QtdeQuarto_ppi"
			End Get
		End Property
		Public ReadOnly Property QtdeSuite_ppi As String
			Get
				Return "QtdeSuite_ppi"
			End Get
		End Property
		Public ReadOnly Property QtdeGaragem_ppi As String
			Get
				Return "QtdeGaragem_ppi"
			End Get
		End Property
	End Class
#End Region

#Region "ProspectInteresse Column Names"
    ''' <summary>
    ''' Constant column names used as keys by the where, aggregate and join helpers. Each one equals
    ''' its parameter name without '@' and the string that the column properties pass to GetField
    ''' and IsColumnNull.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class ColumnNames
		
		Public Const Num_ppi As String = "Num_ppi"
		Public Const NumPpt_ppi As String = "NumPpt_ppi"
		Public Const PrecoIni_ppi As String = "PrecoIni_ppi"
		Public Const PrecoFim_ppi As String = "PrecoFim_ppi"
		Public Const TipoImovel_ppi As String = "TipoImovel_ppi"
		Public Const UsrCad_ppi As String = "UsrCad_ppi"
		Public Const DataCad_ppi As String = "DataCad_ppi"
		Public Const Anexos_ppi As String = "Anexos_ppi"
		Public Const Obs_ppi As String = "Obs_ppi"
		Public Const UsrAltStatus_ppi As String = "UsrAltStatus_ppi"
		Public Const DataAltStatus_ppi As String = "DataAltStatus_ppi"
		Public Const Status_ppi As String = "Status_ppi"
		Public Const QtdeQuarto_ppi As String = "QtdeQuarto_ppi"
		Public Const QtdeSuite_ppi As String = "QtdeSuite_ppi"
		Public Const QtdeGaragem_ppi As String = "QtdeGaragem_ppi"
	End Class
#End Region	

	''' <summary>
	''' Plain holder for the Field cache kept in fields, with one property per column. It has no
	''' logic of its own.
	''' </summary>
	Private Class MyFields
		Public Property Num_ppi As Field
		Public Property NumPpt_ppi As Field
		Public Property PrecoIni_ppi As Field
		Public Property PrecoFim_ppi As Field
		Public Property TipoImovel_ppi As Field
		Public Property UsrCad_ppi As Field
		Public Property DataCad_ppi As Field
		Public Property Anexos_ppi As Field
		Public Property Obs_ppi As Field
		Public Property UsrAltStatus_ppi As Field
		Public Property DataAltStatus_ppi As Field
		Public Property Status_ppi As Field
		Public Property QtdeQuarto_ppi As Field
		Public Property QtdeSuite_ppi As Field
		Public Property QtdeGaragem_ppi As Field
	End Class

#Region "WhereClause"
    ''' <summary>
    ''' Builds equality filters for the query. The first read of a column property registers a
    ''' WhereParameter on the entity's Query through TearOff and caches it. Later reads return that
    ''' cached object, so repeated access adds no duplicate condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Creates one TearOffWhereParameter per clause on first use and reuses it after that.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End if

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' For example, reading Where.Num_ppi twice registers a single condition. The second read
		''' returns the same WhereParameter, so later changes made through it affect that one
		''' condition.
		''' </summary>
		Public ReadOnly Property Num_ppi() As WhereParameter
			Get
				If Not _Num_ppi_W Is Nothing Then
					Return _Num_ppi_W
				End If
				_Num_ppi_W = TearOff.Num_ppi
				Return _Num_ppi_W
			End Get
		End Property

		Public ReadOnly Property NumPpt_ppi() As WhereParameter
			Get
				If Not _NumPpt_ppi_W Is Nothing Then
					Return _NumPpt_ppi_W
				End If
				_NumPpt_ppi_W = TearOff.NumPpt_ppi
				Return _NumPpt_ppi_W
			End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As WhereParameter
			Get
				If Not _PrecoIni_ppi_W Is Nothing Then
					Return _PrecoIni_ppi_W
				End If
				_PrecoIni_ppi_W = TearOff.PrecoIni_ppi
				Return _PrecoIni_ppi_W
			End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As WhereParameter
			Get
				If Not _PrecoFim_ppi_W Is Nothing Then
					Return _PrecoFim_ppi_W
				End If
				_PrecoFim_ppi_W = TearOff.PrecoFim_ppi
				Return _PrecoFim_ppi_W
			End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As WhereParameter
			Get
				If Not _TipoImovel_ppi_W Is Nothing Then
					Return _TipoImovel_ppi_W
				End If
				_TipoImovel_ppi_W = TearOff.TipoImovel_ppi
				Return _TipoImovel_ppi_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As WhereParameter
			Get
				If Not _UsrCad_ppi_W Is Nothing Then
					Return _UsrCad_ppi_W
				End If
				_UsrCad_ppi_W = TearOff.UsrCad_ppi
				Return _UsrCad_ppi_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As WhereParameter
			Get
				If Not _DataCad_ppi_W Is Nothing Then
					Return _DataCad_ppi_W
				End If
				_DataCad_ppi_W = TearOff.DataCad_ppi
				Return _DataCad_ppi_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As WhereParameter
			Get
				If Not _Anexos_ppi_W Is Nothing Then
					Return _Anexos_ppi_W
				End If
				_Anexos_ppi_W = TearOff.Anexos_ppi
				Return _Anexos_ppi_W
			End Get
		End Property

		Public ReadOnly Property Obs_ppi() As WhereParameter
			Get
				If Not _Obs_ppi_W Is Nothing Then
					Return _Obs_ppi_W
				End If
				_Obs_ppi_W = TearOff.Obs_ppi
				Return _Obs_ppi_W
			End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As WhereParameter
			Get
				If Not _UsrAltStatus_ppi_W Is Nothing Then
					Return _UsrAltStatus_ppi_W
				End If
				_UsrAltStatus_ppi_W = TearOff.UsrAltStatus_ppi
				Return _UsrAltStatus_ppi_W
			End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As WhereParameter
			Get
				If Not _DataAltStatus_ppi_W Is Nothing Then
					Return _DataAltStatus_ppi_W
				End If
				_DataAltStatus_ppi_W = TearOff.DataAltStatus_ppi
				Return _DataAltStatus_ppi_W
			End Get
		End Property

		Public ReadOnly Property Status_ppi() As WhereParameter
			Get
				If Not _Status_ppi_W Is Nothing Then
					Return _Status_ppi_W
				End If
				_Status_ppi_W = TearOff.Status_ppi
				Return _Status_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As WhereParameter
			Get
				If Not _QtdeQuarto_ppi_W Is Nothing Then
					Return _QtdeQuarto_ppi_W
				End If
				_QtdeQuarto_ppi_W = TearOff.QtdeQuarto_ppi
				Return _QtdeQuarto_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As WhereParameter
			Get
				If Not _QtdeSuite_ppi_W Is Nothing Then
					Return _QtdeSuite_ppi_W
				End If
				_QtdeSuite_ppi_W = TearOff.QtdeSuite_ppi
				Return _QtdeSuite_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As WhereParameter
			Get
				If Not _QtdeGaragem_ppi_W Is Nothing Then
					Return _QtdeGaragem_ppi_W
				End If
				_QtdeGaragem_ppi_W = TearOff.QtdeGaragem_ppi
				Return _QtdeGaragem_ppi_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache of registered WhereParameters. Nothing means the column has not been
		''' used since the clause was created or last reset.
		''' </summary>
		Private _Num_ppi_W As WhereParameter = Nothing
		Private _NumPpt_ppi_W As WhereParameter = Nothing
		Private _PrecoIni_ppi_W As WhereParameter = Nothing
		Private _PrecoFim_ppi_W As WhereParameter = Nothing
		Private _TipoImovel_ppi_W As WhereParameter = Nothing
		Private _UsrCad_ppi_W As WhereParameter = Nothing
		Private _DataCad_ppi_W As WhereParameter = Nothing
		Private _Anexos_ppi_W As WhereParameter = Nothing
		Private _Obs_ppi_W As WhereParameter = Nothing
		Private _UsrAltStatus_ppi_W As WhereParameter = Nothing
		Private _DataAltStatus_ppi_W As WhereParameter = Nothing
		Private _Status_ppi_W As WhereParameter = Nothing
		Private _QtdeQuarto_ppi_W As WhereParameter = Nothing
		Private _QtdeSuite_ppi_W As WhereParameter = Nothing
		Private _QtdeGaragem_ppi_W As WhereParameter = Nothing
		''' <summary>
		''' Clears every cached condition and flushes the Query's where parameters, so the next
		''' property read registers a new condition. Both steps are needed: clearing only the cache
		''' would leave old conditions in the query, and flushing only the query would leave
		''' properties returning objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_ppi_W = Nothing
			_NumPpt_ppi_W = Nothing
			_PrecoIni_ppi_W = Nothing
			_PrecoFim_ppi_W = Nothing
			_TipoImovel_ppi_W = Nothing
			_UsrCad_ppi_W = Nothing
			_DataCad_ppi_W = Nothing
			_Anexos_ppi_W = Nothing
			_Obs_ppi_W = Nothing
			_UsrAltStatus_ppi_W = Nothing
			_DataAltStatus_ppi_W = Nothing
			_Status_ppi_W = Nothing
			_QtdeQuarto_ppi_W = Nothing
			_QtdeSuite_ppi_W = Nothing
			_QtdeGaragem_ppi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it through
		''' this field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    ''' <summary>
    ''' Each property here creates and registers a new equality WhereParameter on every read, under
    ''' the entity's QuerySource. Reading TearOff.Num_ppi twice therefore adds two conditions,
    ''' unlike the cached properties of WhereClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_ppi() As WhereParameter
			Get
				' Every condition built here uses WhereParameter.Operand.Equal, the Num_ppi column
				' name and a new Int parameter from Parameters.
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_ppi, Parameters.Num_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumPpt_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPpt_ppi, Parameters.NumPpt_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PrecoIni_ppi, Parameters.PrecoIni_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PrecoFim_ppi, Parameters.PrecoFim_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoImovel_ppi, Parameters.TipoImovel_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ppi, Parameters.UsrCad_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_ppi, Parameters.DataCad_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_ppi, Parameters.Anexos_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Obs_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obs_ppi, Parameters.Obs_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAltStatus_ppi, Parameters.UsrAltStatus_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAltStatus_ppi, Parameters.DataAltStatus_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Status_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Status_ppi, Parameters.Status_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QtdeQuarto_ppi, Parameters.QtdeQuarto_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QtdeSuite_ppi, Parameters.QtdeSuite_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QtdeGaragem_ppi, Parameters.QtdeGaragem_ppi, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. Each column property registers one
    ''' AggregateParameter through TearOff on its first read and returns the cached object after
    ''' that.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End if

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' For example, reading Aggregate.Num_ppi twice registers one aggregate parameter; only a
		''' reset or a direct TearOff read adds another.
		''' </summary>
		Public ReadOnly Property Num_ppi() As AggregateParameter
			Get
				If Not _Num_ppi_W Is Nothing Then
					Return _Num_ppi_W
				End If
				_Num_ppi_W = TearOff.Num_ppi
				Return _Num_ppi_W
			End Get
		End Property

		Public ReadOnly Property NumPpt_ppi() As AggregateParameter
			Get
				If Not _NumPpt_ppi_W Is Nothing Then
					Return _NumPpt_ppi_W
				End If
				_NumPpt_ppi_W = TearOff.NumPpt_ppi
				Return _NumPpt_ppi_W
			End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As AggregateParameter
			Get
				If Not _PrecoIni_ppi_W Is Nothing Then
					Return _PrecoIni_ppi_W
				End If
				_PrecoIni_ppi_W = TearOff.PrecoIni_ppi
				Return _PrecoIni_ppi_W
			End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As AggregateParameter
			Get
				If Not _PrecoFim_ppi_W Is Nothing Then
					Return _PrecoFim_ppi_W
				End If
				_PrecoFim_ppi_W = TearOff.PrecoFim_ppi
				Return _PrecoFim_ppi_W
			End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As AggregateParameter
			Get
				If Not _TipoImovel_ppi_W Is Nothing Then
					Return _TipoImovel_ppi_W
				End If
				_TipoImovel_ppi_W = TearOff.TipoImovel_ppi
				Return _TipoImovel_ppi_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As AggregateParameter
			Get
				If Not _UsrCad_ppi_W Is Nothing Then
					Return _UsrCad_ppi_W
				End If
				_UsrCad_ppi_W = TearOff.UsrCad_ppi
				Return _UsrCad_ppi_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As AggregateParameter
			Get
				If Not _DataCad_ppi_W Is Nothing Then
					Return _DataCad_ppi_W
				End If
				_DataCad_ppi_W = TearOff.DataCad_ppi
				Return _DataCad_ppi_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As AggregateParameter
			Get
				If Not _Anexos_ppi_W Is Nothing Then
					Return _Anexos_ppi_W
				End If
				_Anexos_ppi_W = TearOff.Anexos_ppi
				Return _Anexos_ppi_W
			End Get
		End Property

		Public ReadOnly Property Obs_ppi() As AggregateParameter
			Get
				If Not _Obs_ppi_W Is Nothing Then
					Return _Obs_ppi_W
				End If
				_Obs_ppi_W = TearOff.Obs_ppi
				Return _Obs_ppi_W
			End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As AggregateParameter
			Get
				If Not _UsrAltStatus_ppi_W Is Nothing Then
					Return _UsrAltStatus_ppi_W
				End If
				_UsrAltStatus_ppi_W = TearOff.UsrAltStatus_ppi
				Return _UsrAltStatus_ppi_W
			End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As AggregateParameter
			Get
				If Not _DataAltStatus_ppi_W Is Nothing Then
					Return _DataAltStatus_ppi_W
				End If
				_DataAltStatus_ppi_W = TearOff.DataAltStatus_ppi
				Return _DataAltStatus_ppi_W
			End Get
		End Property

		Public ReadOnly Property Status_ppi() As AggregateParameter
			Get
				If Not _Status_ppi_W Is Nothing Then
					Return _Status_ppi_W
				End If
				_Status_ppi_W = TearOff.Status_ppi
				Return _Status_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As AggregateParameter
			Get
				If Not _QtdeQuarto_ppi_W Is Nothing Then
					Return _QtdeQuarto_ppi_W
				End If
				_QtdeQuarto_ppi_W = TearOff.QtdeQuarto_ppi
				Return _QtdeQuarto_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As AggregateParameter
			Get
				If Not _QtdeSuite_ppi_W Is Nothing Then
					Return _QtdeSuite_ppi_W
				End If
				_QtdeSuite_ppi_W = TearOff.QtdeSuite_ppi
				Return _QtdeSuite_ppi_W
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As AggregateParameter
			Get
				If Not _QtdeGaragem_ppi_W Is Nothing Then
					Return _QtdeGaragem_ppi_W
				End If
				_QtdeGaragem_ppi_W = TearOff.QtdeGaragem_ppi
				Return _QtdeGaragem_ppi_W
			End Get
		End Property

		Private _Num_ppi_W As AggregateParameter = Nothing
		Private _NumPpt_ppi_W As AggregateParameter = Nothing
		Private _PrecoIni_ppi_W As AggregateParameter = Nothing
		Private _PrecoFim_ppi_W As AggregateParameter = Nothing
		Private _TipoImovel_ppi_W As AggregateParameter = Nothing
		Private _UsrCad_ppi_W As AggregateParameter = Nothing
		Private _DataCad_ppi_W As AggregateParameter = Nothing
		Private _Anexos_ppi_W As AggregateParameter = Nothing
		Private _Obs_ppi_W As AggregateParameter = Nothing
		Private _UsrAltStatus_ppi_W As AggregateParameter = Nothing
		Private _DataAltStatus_ppi_W As AggregateParameter = Nothing
		Private _Status_ppi_W As AggregateParameter = Nothing
		Private _QtdeQuarto_ppi_W As AggregateParameter = Nothing
		Private _QtdeSuite_ppi_W As AggregateParameter = Nothing
		Private _QtdeGaragem_ppi_W As AggregateParameter = Nothing
		''' <summary>
		''' Clears the cached aggregates and flushes the Query's aggregate parameters, so the next
		''' read registers a new one. Like the where reset, it keeps the cache and the query
		''' consistent with each other.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ppi_W = Nothing
		_NumPpt_ppi_W = Nothing
		_PrecoIni_ppi_W = Nothing
		_PrecoFim_ppi_W = Nothing
		_TipoImovel_ppi_W = Nothing
		_UsrCad_ppi_W = Nothing
		_DataCad_ppi_W = Nothing
		_Anexos_ppi_W = Nothing
		_Obs_ppi_W = Nothing
		_UsrAltStatus_ppi_W = Nothing
		_DataAltStatus_ppi_W = Nothing
		_Status_ppi_W = Nothing
		_QtdeQuarto_ppi_W = Nothing
		_QtdeSuite_ppi_W = Nothing
		_QtdeGaragem_ppi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    ''' <summary>
    ''' Each read builds and registers a new AggregateParameter. Unlike the where tear-off, no
    ''' QuerySource is passed to AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property Num_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ppi, Parameters.Num_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumPpt_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_ppi, Parameters.NumPpt_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PrecoIni_ppi, Parameters.PrecoIni_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PrecoFim_ppi, Parameters.PrecoFim_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoImovel_ppi, Parameters.TipoImovel_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ppi, Parameters.UsrCad_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ppi, Parameters.DataCad_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ppi, Parameters.Anexos_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Obs_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ppi, Parameters.Obs_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAltStatus_ppi, Parameters.UsrAltStatus_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAltStatus_ppi, Parameters.DataAltStatus_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Status_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Status_ppi, Parameters.Status_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QtdeQuarto_ppi, Parameters.QtdeQuarto_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSuite_ppi, Parameters.QtdeSuite_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QtdeGaragem_ppi, Parameters.QtdeGaragem_ppi)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	End Class
#End Region	

#Region "Where Join"
    ''' <summary>
    ''' Alias-keyed list of join parameters. The indexer wraps the stored JoinParameter in a new
    ''' JoinClause on every call and returns Nothing for an alias that is not present.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Public Default ReadOnly Property Item( JoinedAlias as String ) as JoinClause
		Get
			If Me.Contains( JoinedAlias ) then
				' The wrapper is new on each call, so its cached condition fields start empty. The
				' conditions themselves live in the JoinParameter and persist across calls.
				return New JoinClause( MyBase.Item(JoinedAlias) )
			Else
				return Nothing
			End If
		End Get
		End Property
	End Class
    ''' <summary>
    ''' Wraps one JoinParameter and exposes its join conditions per column. Property reads go
    ''' through TearOff, which looks a condition up by column name in JoinConditions and adds it
    ''' only when it is absent.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End if

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Names a column of the joined table to include in the result. ClearResultColumn removes
		''' all such columns.
		''' </summary>
		Public sub AddResultColumn(ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' The JoinParameter's collection is cleared and the _X_J fields of this JoinClause are
		''' set back to Nothing.
		''' </summary>
		Protected sub ClearJoinConditions()
			' Clearing the dictionary while keeping the cached fields would let properties return
			' conditions that are no longer in the join. Resetting both together means the next
			' read adds a new condition.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ppi_J = Nothing
			Me._NumPpt_ppi_J = Nothing
			Me._PrecoIni_ppi_J = Nothing
			Me._PrecoFim_ppi_J = Nothing
			Me._TipoImovel_ppi_J = Nothing
			Me._UsrCad_ppi_J = Nothing
			Me._DataCad_ppi_J = Nothing
			Me._Anexos_ppi_J = Nothing
			Me._Obs_ppi_J = Nothing
			Me._UsrAltStatus_ppi_J = Nothing
			Me._DataAltStatus_ppi_J = Nothing
			Me._Status_ppi_J = Nothing
			Me._QtdeQuarto_ppi_J = Nothing
			Me._QtdeSuite_ppi_J = Nothing
			Me._QtdeGaragem_ppi_J = Nothing
		End sub
		
		
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition
			Dim JCondition As DAL.JoinCondition
			Dim Column as String
			if FromJoinClause is nothing then
				Column = ColumnParameter.Name.Replace("@","")
			Else
				Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' An existing condition with the same key is returned unchanged, so Operand has no
			' effect on a repeat call. The bare-name key is the one TearOffJoinParameter uses, so
			' AddJoinCondition(Nothing, Parameters.Num_ppi) and the Num_ppi property share one
			' condition.
			if _joinparameter.JoinConditions.ContainsKey(Column) then
				JCondition = _joinparameter.JoinConditions(Column) 
			Else
				' A new condition here passes Nothing as its last argument, whereas the tear-off
				' properties pass the table name.
				JCondition = New DAL.JoinCondition(Column, _
								ColumnParameter, "", Operand, False, Nothing, nothing)
				Me._joinparameter.AddJoinCondition(JCondition)
			End If
			Return JCondition
		End Function
		

		''' <summary>
		''' Cached for each JoinClause instance. The first read goes through TearOff, which finds
		''' the condition or adds it.
		''' </summary>
		Public ReadOnly Property Num_ppi() As DAL.JoinCondition
		Get
			If not _Num_ppi_J Is Nothing Then
				Return _Num_ppi_J
			End If
			
			_Num_ppi_J = TearOff.Num_ppi
			Return _Num_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property NumPpt_ppi() As DAL.JoinCondition
		Get
			If not _NumPpt_ppi_J Is Nothing Then
				Return _NumPpt_ppi_J
			End If
			
			_NumPpt_ppi_J = TearOff.NumPpt_ppi
			Return _NumPpt_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As DAL.JoinCondition
		Get
			If not _PrecoIni_ppi_J Is Nothing Then
				Return _PrecoIni_ppi_J
			End If
			
			_PrecoIni_ppi_J = TearOff.PrecoIni_ppi
			Return _PrecoIni_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As DAL.JoinCondition
		Get
			If not _PrecoFim_ppi_J Is Nothing Then
				Return _PrecoFim_ppi_J
			End If
			
			_PrecoFim_ppi_J = TearOff.PrecoFim_ppi
			Return _PrecoFim_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As DAL.JoinCondition
		Get
			If not _TipoImovel_ppi_J Is Nothing Then
				Return _TipoImovel_ppi_J
			End If
			
			_TipoImovel_ppi_J = TearOff.TipoImovel_ppi
			Return _TipoImovel_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As DAL.JoinCondition
		Get
			If not _UsrCad_ppi_J Is Nothing Then
				Return _UsrCad_ppi_J
			End If
			
			_UsrCad_ppi_J = TearOff.UsrCad_ppi
			Return _UsrCad_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As DAL.JoinCondition
		Get
			If not _DataCad_ppi_J Is Nothing Then
				Return _DataCad_ppi_J
			End If
			
			_DataCad_ppi_J = TearOff.DataCad_ppi
			Return _DataCad_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As DAL.JoinCondition
		Get
			If not _Anexos_ppi_J Is Nothing Then
				Return _Anexos_ppi_J
			End If
			
			_Anexos_ppi_J = TearOff.Anexos_ppi
			Return _Anexos_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property Obs_ppi() As DAL.JoinCondition
		Get
			If not _Obs_ppi_J Is Nothing Then
				Return _Obs_ppi_J
			End If
			
			_Obs_ppi_J = TearOff.Obs_ppi
			Return _Obs_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As DAL.JoinCondition
		Get
			If not _UsrAltStatus_ppi_J Is Nothing Then
				Return _UsrAltStatus_ppi_J
			End If
			
			_UsrAltStatus_ppi_J = TearOff.UsrAltStatus_ppi
			Return _UsrAltStatus_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As DAL.JoinCondition
		Get
			If not _DataAltStatus_ppi_J Is Nothing Then
				Return _DataAltStatus_ppi_J
			End If
			
			_DataAltStatus_ppi_J = TearOff.DataAltStatus_ppi
			Return _DataAltStatus_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property Status_ppi() As DAL.JoinCondition
		Get
			If not _Status_ppi_J Is Nothing Then
				Return _Status_ppi_J
			End If
			
			_Status_ppi_J = TearOff.Status_ppi
			Return _Status_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As DAL.JoinCondition
		Get
			If not _QtdeQuarto_ppi_J Is Nothing Then
				Return _QtdeQuarto_ppi_J
			End If
			
			_QtdeQuarto_ppi_J = TearOff.QtdeQuarto_ppi
			Return _QtdeQuarto_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As DAL.JoinCondition
		Get
			If not _QtdeSuite_ppi_J Is Nothing Then
				Return _QtdeSuite_ppi_J
			End If
			
			_QtdeSuite_ppi_J = TearOff.QtdeSuite_ppi
			Return _QtdeSuite_ppi_J
			
		End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As DAL.JoinCondition
		Get
			If not _QtdeGaragem_ppi_J Is Nothing Then
				Return _QtdeGaragem_ppi_J
			End If
			
			_QtdeGaragem_ppi_J = TearOff.QtdeGaragem_ppi
			Return _QtdeGaragem_ppi_J
			
		End Get
		End Property

		''' <summary>
		''' Cached conditions that belong to this wrapper. A new JoinClause from JoinsProxy starts
		''' with all of them Nothing.
		''' </summary>
		Private _Num_ppi_J As DAL.JoinCondition = Nothing
		Private _NumPpt_ppi_J As DAL.JoinCondition = Nothing
		Private _PrecoIni_ppi_J As DAL.JoinCondition = Nothing
		Private _PrecoFim_ppi_J As DAL.JoinCondition = Nothing
		Private _TipoImovel_ppi_J As DAL.JoinCondition = Nothing
		Private _UsrCad_ppi_J As DAL.JoinCondition = Nothing
		Private _DataCad_ppi_J As DAL.JoinCondition = Nothing
		Private _Anexos_ppi_J As DAL.JoinCondition = Nothing
		Private _Obs_ppi_J As DAL.JoinCondition = Nothing
		Private _UsrAltStatus_ppi_J As DAL.JoinCondition = Nothing
		Private _DataAltStatus_ppi_J As DAL.JoinCondition = Nothing
		Private _Status_ppi_J As DAL.JoinCondition = Nothing
		Private _QtdeQuarto_ppi_J As DAL.JoinCondition = Nothing
		Private _QtdeSuite_ppi_J As DAL.JoinCondition = Nothing
		Private _QtdeGaragem_ppi_J As DAL.JoinCondition = Nothing
			
		''' <summary>
		''' The join parameter this clause wraps; AddResultColumn, ClearJoinConditions and
		''' AddJoinCondition all act on it.
		''' </summary>
		Private _joinparameter as Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Finds or creates one equality condition per column in the wrapped JoinParameter, keyed
        ''' by the plain ColumnNames value. A repeated read returns the stored condition and adds no
        ''' other, unlike the where and aggregate tear-offs.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					' Lookup and insertion use the same key, ColumnNames.Num_ppi, which is what
					' stops repeated reads from adding duplicates.
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Num_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.Num_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.Num_ppi, _
								Parameters.Num_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		''' <summary>
		''' Same find-or-add logic keyed by ColumnNames.NumPpt_ppi. Together with Num_ppi it can
		''' join on the full composite key.
		''' </summary>
		Public ReadOnly Property NumPpt_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumPpt_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumPpt_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.NumPpt_ppi, _
								Parameters.NumPpt_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property PrecoIni_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.PrecoIni_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.PrecoIni_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.PrecoIni_ppi, _
								Parameters.PrecoIni_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property PrecoFim_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.PrecoFim_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.PrecoFim_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.PrecoFim_ppi, _
								Parameters.PrecoFim_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property TipoImovel_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.TipoImovel_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.TipoImovel_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.TipoImovel_ppi, _
								Parameters.TipoImovel_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property UsrCad_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrCad_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.UsrCad_ppi, _
								Parameters.UsrCad_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property DataCad_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataCad_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataCad_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.DataCad_ppi, _
								Parameters.DataCad_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property Anexos_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Anexos_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.Anexos_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.Anexos_ppi, _
								Parameters.Anexos_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property Obs_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Obs_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.Obs_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.Obs_ppi, _
								Parameters.Obs_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property UsrAltStatus_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrAltStatus_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrAltStatus_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.UsrAltStatus_ppi, _
								Parameters.UsrAltStatus_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property DataAltStatus_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataAltStatus_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataAltStatus_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.DataAltStatus_ppi, _
								Parameters.DataAltStatus_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property Status_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Status_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.Status_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.Status_ppi, _
								Parameters.Status_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.QtdeQuarto_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.QtdeQuarto_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.QtdeQuarto_ppi, _
								Parameters.QtdeQuarto_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.QtdeSuite_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.QtdeSuite_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.QtdeSuite_ppi, _
								Parameters.QtdeSuite_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_ppi() As DAL.JoinCondition
			Get
				
					Dim condition As DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.QtdeGaragem_ppi ) Then
						condition = Me._clause.JoinConditions(ColumnNames.QtdeGaragem_ppi) 
					Else
						condition = New DAL.JoinCondition(ColumnNames.QtdeGaragem_ppi, _
								Parameters.QtdeGaragem_ppi,"", _
								Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, _
								Nothing, "ProspectInteresse")
								
						Me._clause.AddJoinCondition(condition)
					end if
				
				Return condition
				
			End Get
		End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every property here reads and adds
			''' to.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		End Class
#End Region	

End Class
