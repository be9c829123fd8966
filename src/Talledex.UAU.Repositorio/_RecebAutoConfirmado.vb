' Maps one database table to an entity that loads rows into an ADO recordset, reads and writes the
' current row's columns through typed and string properties, and sends insert, update and delete
' commands built from per-column parameter definitions. Column names, parameter definitions and
' the nine-column key are each declared once in nested classes. The properties, the filter,
' aggregate and join builders, and the command builders all reuse them, so their names and order
' must stay in step. Filters and aggregates are registered on the base Query through clause
' objects that are created on first use and cache one handle per column until reset. Writes go
' through an info object: AddNew, Insert and Alter first check the required columns, and Delete
' removes the record from the table before dropping any loaded copy of it.
Imports Talledex.UAU.DAL
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

''' <summary>
''' Base data-access entity for the RecebAutoConfirmado table. It has typed column access, a
''' nine-column primary key, builders for filters, aggregates and joins, and validated insert,
''' update and delete that keep the loaded recordset in line with the table.
''' </summary>
Public MustInherit Class _RecebAutoConfirmado
	Inherits SqlClientEntity

	''' <summary>
	''' One slot holder per entity instance. Each typed property passes its own slot and its column
	''' name to GetField, so this single object serves every column property. It is never replaced
	''' after construction.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' A derived class that sets another QuerySource after this constructor changes the table for
	''' LoadAll, LoadByPrimaryKey, the INSERT and DELETE text and every where registration at once,
	''' because none of them hard-codes the name. Only the join tear-off properties pass the literal
	''' table name.
	''' </summary>
	Public Sub New() 
		' Every SQL statement built here uses QuerySource as the table name.
		Me.QuerySource = "RecebAutoConfirmado"
	End Sub

	''' <summary>
	''' Only forwards to the base. It skips ValidaDados and copies no values, so a row added this
	''' way starts with whatever the base gives a new row. The overload that takes a
	''' RecebAutoConfirmadoInfo is the validated path that also fills the columns.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub

	''' <summary>
	''' Returns the Boolean from LoadFromSql unchanged. With QuerySource at its constructor value,
	''' the statement sent is "SELECT * FROM RecebAutoConfirmado" and carries no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' No filter values are needed, so no parameter list is passed.
		Dim parameters As ListDictionary = Nothing

		
		' Loads every row of the table into this entity with no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Arguments follow the alphabetical key order of GetPrimaryKeyFields. The parameters are added
	''' to the dictionary in column order instead, and each is tied to its value by name.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_Rea As Short, ByVal Empresa_Rea As Short, ByVal NumBol_Rea As Integer, ByVal NumParcGerPrc_Rea As Integer, ByVal NumParcPrc_Rea As Integer, ByVal NumVendPrc_Rea As Integer, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Long, ByVal TipoPrc_Rea As String) As Boolean

		' Each entry pairs a Parameter definition with the value it will carry.
		Dim parameters As ListDictionary = New ListDictionary
		' Still empty when the SELECT text is assembled below, so that concatenation adds nothing.
		' The key predicate enters the command only through the final argument passed to
		' LoadFromSql.
		Dim wherePrimaryKey As String = ""
		' Each Parameters getter builds a new Parameter object, so the nine dictionary keys are
		' distinct objects. Each boxed value keeps its argument's type: Long for SeuNum_Rea, Short
		' for Banco_Rea and Empresa_Rea, Integer for NumParcPrc_Rea, NumParcGerPrc_Rea,
		' NumVendPrc_Rea and NumBol_Rea, and String for TipoPrc_Rea and ObraPrc_Rea.
		parameters.Add(_RecebAutoConfirmado.Parameters.SeuNum_Rea, SeuNum_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.Banco_Rea, Banco_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.NumParcPrc_Rea, NumParcPrc_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.TipoPrc_Rea, TipoPrc_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.NumParcGerPrc_Rea, NumParcGerPrc_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.Empresa_Rea, Empresa_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.ObraPrc_Rea, ObraPrc_Rea)
		parameters.Add(_RecebAutoConfirmado.Parameters.NumVendPrc_Rea, NumVendPrc_Rea)
		' NumBol_Rea goes last. That matches its place among the key parameters in
		' CreateParameters and GetDeleteCommand, not its third place in the alphabetical
		' GetPrimaryKeyFields list.
		parameters.Add(_RecebAutoConfirmado.Parameters.NumBol_Rea, NumBol_Rea)

		' The SELECT text is appended after the text produced from the parameters, so that text
		' comes first in the batch.
		Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' With QuerySource unchanged, sqlcmd now ends in "SELECT * FROM [RecebAutoConfirmado]
		' WHERE ", placed after whatever CriaDeclaracaoParametros produced for the nine dictionary
		' entries.
		sqlcmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' GetWherePrimaryKey supplies the key predicate. It is appended in the LoadFromSql call
		' that follows, after the "WHERE " text already in sqlcmd.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		' The dictionary passed here is the one filled above, so the values bound to the batch are
		' this method's arguments. The Boolean from LoadFromSql is returned as is.
		Return MyBase.LoadFromSql(sqlcmd + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on first call and kept, so COM callers get the same wrapper instance each time.
	''' </summary>
	Public Function ColumnNamesCOM() As RecebAutoConfirmadoColumnNames
		If _wrapperColumnNames Is Nothing Then
			_wrapperColumnNames = New RecebAutoConfirmadoColumnNames
		End If
		Return _wrapperColumnNames
	End Function

	''' <summary>
	''' Nothing until the first ColumnNamesCOM call and never cleared afterwards, so one wrapper
	''' lasts for the life of the entity.
	''' </summary>
	private _wrapperColumnNames As RecebAutoConfirmadoColumnNames

	''' <summary>
	''' Typed access to the current row's column. MyFields keeps one Field slot per column, and it
	''' is passed to GetField together with the column name.
	''' </summary>
	Public Overridable Property SeuNum_Rea As Long
		Get
			 ' Every typed getter has this shape: the cached Field slot and the column name go to
			 ' GetField, and a type-specific base reader converts the result. None of the typed
			 ' getters tests for NULL. The s_ properties are the ones that map NULL to an empty
			 ' string.
			 Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_Rea, ColumnNames.SeuNum_Rea))
		End Get
		Set(ByVal Value As Long)
			' The setter uses the same GetField lookup as the getter, so it writes to the row the
			' entity is positioned on. AddNew(info) depends on this when it overwrites a row that
			' FindByPrimaryKey has just moved to.
			MyBase.SetLong(MyBase.GetField(fields.SeuNum_Rea, ColumnNames.SeuNum_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column, read as Short and sent as SmallInt, so its values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property Banco_Rea As Short
		Get
			 Return MyBase.GetShort(MyBase.GetField(fields.Banco_Rea, ColumnNames.Banco_Rea))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Banco_Rea, ColumnNames.Banco_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Integer and sent as Int. It is the fifth argument of LoadByPrimaryKey,
	''' following the alphabetical key order.
	''' </summary>
	Public Overridable Property NumParcPrc_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.NumParcPrc_Rea, ColumnNames.NumParcPrc_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcPrc_Rea, ColumnNames.NumParcPrc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column, and one of the four that ValidaDadosNotNull requires. That check rejects only
	''' Nothing, so an empty string still counts as present. The parameter declares a width of 3.
	''' </summary>
	Public Overridable Property TipoPrc_Rea As String
		Get
			 Return MyBase.GetString(MyBase.GetField(fields.TipoPrc_Rea, ColumnNames.TipoPrc_Rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoPrc_Rea, ColumnNames.TipoPrc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Integer. LoadByPrimaryKey takes it as its fourth argument, following the
	''' alphabetical key order.
	''' </summary>
	Public Overridable Property NumParcGerPrc_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGerPrc_Rea, ColumnNames.NumParcGerPrc_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGerPrc_Rea, ColumnNames.NumParcGerPrc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Short. It is the second argument of LoadByPrimaryKey and of the Delete
	''' overload that takes the key values one by one.
	''' </summary>
	Public Overridable Property Empresa_Rea As Short
		Get
			 Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Rea, ColumnNames.Empresa_Rea))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Rea, ColumnNames.Empresa_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column and a required one: ValidaDadosNotNull reports it when the info object holds
	''' Nothing. The parameter declares a width of 5.
	''' </summary>
	Public Overridable Property ObraPrc_Rea As String
		Get
			 Return MyBase.GetString(MyBase.GetField(fields.ObraPrc_Rea, ColumnNames.ObraPrc_Rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraPrc_Rea, ColumnNames.ObraPrc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Integer. AddNew(info) copies it by value with no NULL test, as it does
	''' every other key column.
	''' </summary>
	Public Overridable Property NumVendPrc_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.NumVendPrc_Rea, ColumnNames.NumVendPrc_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVendPrc_Rea, ColumnNames.NumVendPrc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column sent as TinyInt. AddNew(info) copies it by value, and GetInfoData reads it
	''' without an IsColumnNull test.
	''' </summary>
	Public Overridable Property Agrupado_Rea As Byte
		Get
			 Return MyBase.GetByte(MyBase.GetField(fields.Agrupado_Rea, ColumnNames.Agrupado_Rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Agrupado_Rea, ColumnNames.Agrupado_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column, and the first of the eight columns whose NULL state AddNew(info) and
	''' GetInfoData carry over instead of copying a value.
	''' </summary>
	Public Overridable Property ValorPar_Rea As Double
		Get
			 Return MyBase.GetDouble(MyBase.GetField(fields.ValorPar_Rea, ColumnNames.ValorPar_Rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorPar_Rea, ColumnNames.ValorPar_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column. AddNew(info) carries its NULL state over, and GetInfoData skips it when it
	''' is NULL.
	''' </summary>
	Public Overridable Property Status_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.Status_Rea, ColumnNames.Status_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Status_Rea, ColumnNames.Status_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column copied by value in both directions, with no NULL test in AddNew(info) or
	''' GetInfoData.
	''' </summary>
	Public Overridable Property ComRes_Rea As Byte
		Get
			 Return MyBase.GetByte(MyBase.GetField(fields.ComRes_Rea, ColumnNames.ComRes_Rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ComRes_Rea, ColumnNames.ComRes_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column sent with the adDouble definition. Unlike ValorPar_Rea, AddNew(info) and
	''' GetInfoData copy it without checking for NULL.
	''' </summary>
	Public Overridable Property ValRes_Rea As Double
		Get
			 Return MyBase.GetDouble(MyBase.GetField(fields.ValRes_Rea, ColumnNames.ValRes_Rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValRes_Rea, ColumnNames.ValRes_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Required DateTime column. It is the only required column that is not a string, so
	''' ValidaDadosNotNull checks it by value comparison rather than a Nothing test.
	''' </summary>
	Public Overridable Property DataGera_REa As DateTime
		Get
			 Return MyBase.GetDateTime(MyBase.GetField(fields.DataGera_REa, ColumnNames.DataGera_REa))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataGera_REa, ColumnNames.DataGera_REa), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column copied by value by AddNew(info) and by GetInfoData, with no NULL handling in
	''' either.
	''' </summary>
	Public Overridable Property NumArq_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.NumArq_Rea, ColumnNames.NumArq_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumArq_Rea, ColumnNames.NumArq_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column sent as TinyInt and copied by value in both copy directions.
	''' </summary>
	Public Overridable Property Antecipado_Rea As Byte
		Get
			 Return MyBase.GetByte(MyBase.GetField(fields.Antecipado_Rea, ColumnNames.Antecipado_Rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Antecipado_Rea, ColumnNames.Antecipado_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column whose string view is s_StatusCarteira_Rea. That view reads a NULL as an empty
	''' string, while this typed getter has no NULL branch of its own.
	''' </summary>
	Public Overridable Property StatusCarteira_Rea As Byte
		Get
			 Return MyBase.GetByte(MyBase.GetField(fields.StatusCarteira_Rea, ColumnNames.StatusCarteira_Rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusCarteira_Rea, ColumnNames.StatusCarteira_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Required string column, declared 8 wide in its Parameters definition. ValidaDadosNotNull
	''' rejects Nothing but accepts an empty string.
	''' </summary>
	Public Overridable Property UsrCad_Rea As String
		Get
			 Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Rea, ColumnNames.UsrCad_Rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Rea, ColumnNames.UsrCad_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' String column declared 8 wide, like UsrCad_Rea, but optional: AddNew(info) carries a NULL
	''' across for it, and GetInfoData leaves the info property unset when the column is NULL.
	''' </summary>
	Public Overridable Property UsrAlt_Rea As String
		Get
			 Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Rea, ColumnNames.UsrAlt_Rea))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Rea, ColumnNames.UsrAlt_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column copied by value, with no NULL handling in AddNew(info) or GetInfoData.
	''' </summary>
	Public Overridable Property OcorrenciaExclusao_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.OcorrenciaExclusao_Rea, ColumnNames.OcorrenciaExclusao_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.OcorrenciaExclusao_Rea, ColumnNames.OcorrenciaExclusao_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column whose NULL state AddNew(info) and GetInfoData both preserve. A NULL here
	''' leaves the info property at the default of a new info object.
	''' </summary>
	Public Overridable Property DataExclusao_Rea As DateTime
		Get
			 Return MyBase.GetDateTime(MyBase.GetField(fields.DataExclusao_Rea, ColumnNames.DataExclusao_Rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataExclusao_Rea, ColumnNames.DataExclusao_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column treated like DataExclusao_Rea: its NULL state survives both AddNew(info) and
	''' GetInfoData.
	''' </summary>
	Public Overridable Property DataEmis_Rea As DateTime
		Get
			 Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmis_Rea, ColumnNames.DataEmis_Rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmis_Rea, ColumnNames.DataEmis_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column whose NULL state is preserved in both copy directions, unlike ValRes_Rea and
	''' ValDescontoCondicional_Rea.
	''' </summary>
	Public Overridable Property ValDesc_Rea As Double
		Get
			 Return MyBase.GetDouble(MyBase.GetField(fields.ValDesc_Rea, ColumnNames.ValDesc_Rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDesc_Rea, ColumnNames.ValDesc_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column whose NULL state is preserved in both copy directions. Among the Byte columns it
	''' is the only one handled that way.
	''' </summary>
	Public Overridable Property StatusConstrugiro_Rea As Byte
		Get
			 Return MyBase.GetByte(MyBase.GetField(fields.StatusConstrugiro_Rea, ColumnNames.StatusConstrugiro_Rea))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusConstrugiro_Rea, ColumnNames.StatusConstrugiro_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Integer. CreateParameters appends it 25th, among the non-key columns,
	''' because that list follows the same order as the property and MyFields declarations.
	''' </summary>
	Public Overridable Property NumBol_Rea As Integer
		Get
			 Return MyBase.GetInteger(MyBase.GetField(fields.NumBol_Rea, ColumnNames.NumBol_Rea))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumBol_Rea, ColumnNames.NumBol_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' Double column copied by value. Unlike ValDesc_Rea, no NULL state is carried over for it in
	''' either direction.
	''' </summary>
	Public Overridable Property ValDescontoCondicional_Rea As Double
		Get
			 Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCondicional_Rea, ColumnNames.ValDescontoCondicional_Rea))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCondicional_Rea, ColumnNames.ValDescontoCondicional_Rea), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, the last of the eight whose NULL state AddNew(info) and GetInfoData
	''' preserve.
	''' </summary>
	Public Overridable Property DataLimiteDescCond_Rea As DateTime
		Get
			 Return MyBase.GetDateTime(MyBase.GetField(fields.DataLimiteDescCond_Rea, ColumnNames.DataLimiteDescCond_Rea))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataLimiteDescCond_Rea, ColumnNames.DataLimiteDescCond_Rea), Value)
		End Set
	End Property


	''' <summary>
	''' String view of SeuNum_Rea. An empty string stands for NULL in both directions, so a NULL
	''' column reads as "" and writing "" stores NULL.
	''' </summary>
	Public Overridable Property s_SeuNum_Rea As String
		Get
			' The NULL test runs first, so GetLongAsString only ever receives a column that holds
			' a value.
			If MyBase.IsColumnNull(ColumnNames.SeuNum_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_Rea, ColumnNames.SeuNum_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also stores NULL.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SeuNum_Rea)
			Else
				' A non-empty value is converted and then written through the typed property, so
				' it goes through the same column access as a direct assignment.
				Me.SeuNum_Rea = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL mapping as s_SeuNum_Rea. SetShortAsString turns the text into the
	''' Short that the typed Banco_Rea setter then stores.
	''' </summary>
	Public Overridable Property s_Banco_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Banco_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_Rea, ColumnNames.Banco_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Banco_Rea)
			Else
				Me.Banco_Rea = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The converted text is stored through NumParcPrc_Rea. Writing an empty string here sets this
	''' key column to NULL on the current row.
	''' </summary>
	Public Overridable Property s_NumParcPrc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcPrc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcPrc_Rea, ColumnNames.NumParcPrc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcPrc_Rea)
			Else
				Me.NumParcPrc_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a string column this view cannot store an empty value, because writing "" sets NULL. An
	''' empty TipoPrc_Rea can only be written through the typed property, and ValidaDadosNotNull
	''' would still accept such a value.
	''' </summary>
	Public Overridable Property s_TipoPrc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoPrc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPrc_Rea, ColumnNames.TipoPrc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoPrc_Rea)
			Else
				Me.TipoPrc_Rea = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGerPrc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcGerPrc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGerPrc_Rea, ColumnNames.NumParcGerPrc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGerPrc_Rea)
			Else
				Me.NumParcGerPrc_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Rea, ColumnNames.Empresa_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Rea)
			Else
				Me.Empresa_Rea = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rule as s_TipoPrc_Rea: "" becomes NULL, so a non-NULL empty ObraPrc_Rea needs the typed
	''' setter.
	''' </summary>
	Public Overridable Property s_ObraPrc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraPrc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPrc_Rea, ColumnNames.ObraPrc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObraPrc_Rea)
			Else
				Me.ObraPrc_Rea = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVendPrc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVendPrc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVendPrc_Rea, ColumnNames.NumVendPrc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVendPrc_Rea)
			Else
				Me.NumVendPrc_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Agrupado_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Agrupado_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Agrupado_Rea, ColumnNames.Agrupado_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Agrupado_Rea)
			Else
				Me.Agrupado_Rea = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A Double makes its round trip through GetDoubleAsString and SetDoubleAsString, so the text
	''' format is whatever those base helpers produce and accept.
	''' </summary>
	Public Overridable Property s_ValorPar_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorPar_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPar_Rea, ColumnNames.ValorPar_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorPar_Rea)
			Else
				Me.ValorPar_Rea = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Status_Rea, ColumnNames.Status_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Status_Rea)
			Else
				Me.Status_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ComRes_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ComRes_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ComRes_Rea, ColumnNames.ComRes_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ComRes_Rea)
			Else
				Me.ComRes_Rea = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValRes_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValRes_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRes_Rea, ColumnNames.ValRes_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValRes_Rea)
			Else
				Me.ValRes_Rea = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text passes through GetDateTimeAsString and SetDateTimeAsString. A NULL date reads back
	''' as "" rather than as any date value.
	''' </summary>
	Public Overridable Property s_DataGera_REa As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataGera_REa) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataGera_REa, ColumnNames.DataGera_REa))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataGera_REa)
			Else
				Me.DataGera_REa = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumArq_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumArq_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumArq_Rea, ColumnNames.NumArq_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumArq_Rea)
			Else
				Me.NumArq_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Antecipado_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Antecipado_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Antecipado_Rea, ColumnNames.Antecipado_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Antecipado_Rea)
			Else
				Me.Antecipado_Rea = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusCarteira_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusCarteira_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusCarteira_Rea, ColumnNames.StatusCarteira_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusCarteira_Rea)
			Else
				Me.StatusCarteira_Rea = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing "" here sets the row's UsrCad_Rea to NULL. ValidaDadosNotNull checks the info object
	''' passed to a write, not this row, so that check does not see the NULL.
	''' </summary>
	Public Overridable Property s_UsrCad_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Rea, ColumnNames.UsrCad_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Rea)
			Else
				Me.UsrCad_Rea = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Rea, ColumnNames.UsrAlt_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_Rea)
			Else
				Me.UsrAlt_Rea = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_OcorrenciaExclusao_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.OcorrenciaExclusao_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.OcorrenciaExclusao_Rea, ColumnNames.OcorrenciaExclusao_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.OcorrenciaExclusao_Rea)
			Else
				Me.OcorrenciaExclusao_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataExclusao_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataExclusao_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExclusao_Rea, ColumnNames.DataExclusao_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataExclusao_Rea)
			Else
				Me.DataExclusao_Rea = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEmis_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataEmis_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmis_Rea, ColumnNames.DataEmis_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataEmis_Rea)
			Else
				Me.DataEmis_Rea = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValDesc_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValDesc_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDesc_Rea, ColumnNames.ValDesc_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValDesc_Rea)
			Else
				Me.ValDesc_Rea = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusConstrugiro_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusConstrugiro_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusConstrugiro_Rea, ColumnNames.StatusConstrugiro_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusConstrugiro_Rea)
			Else
				Me.StatusConstrugiro_Rea = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Key column view. On a NULL column it returns "" rather than a number, and writing "" sets
	''' the key column to NULL on the current row.
	''' </summary>
	Public Overridable Property s_NumBol_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumBol_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBol_Rea, ColumnNames.NumBol_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumBol_Rea)
			Else
				Me.NumBol_Rea = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValDescontoCondicional_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValDescontoCondicional_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCondicional_Rea, ColumnNames.ValDescontoCondicional_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValDescontoCondicional_Rea)
			Else
				Me.ValDescontoCondicional_Rea = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataLimiteDescCond_Rea As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataLimiteDescCond_Rea) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataLimiteDescCond_Rea, ColumnNames.DataLimiteDescCond_Rea))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataLimiteDescCond_Rea)
			Else
				Me.DataLimiteDescCond_Rea = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Parameter definitions for each column, with the SQL type and size used in every generated
	''' command. Each read calls the factory again rather than returning a shared instance.
	''' </summary>
	<ComVisible(false)>
	Public Class Parameters
		
		Public Shared ReadOnly Property SeuNum_Rea As UAUADODB.Parameter
			Get
				' BigInt matches the Long type of the SeuNum_Rea property.
				Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_Rea", SqlDbType.BigInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Banco_Rea As UAUADODB.Parameter
			Get
				' SmallInt matches the Short properties Banco_Rea and Empresa_Rea.
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_Rea", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Size is 0 for every Int, SmallInt, BigInt, TinyInt and DateTime definition in this
		''' class. Only the VarChar widths and the adDouble entries pass a nonzero size.
		''' </summary>
		Public Shared ReadOnly Property NumParcPrc_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoPrc_Rea As UAUADODB.Parameter
			Get
				' Size 3 is the declared width for TipoPrc_Rea values sent to the database.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPrc_Rea", SqlDbType.VarChar, 3)
			End Get
		End Property
		
		''' <summary>
		''' The name is "@" plus the exact column name. GetInsertCommand and AddJoinCondition rely
		''' on this when they strip the "@" to rebuild the column.
		''' </summary>
		Public Shared ReadOnly Property NumParcGerPrc_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Rea", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraPrc_Rea As UAUADODB.Parameter
			Get
				' Size 5 is the declared width for ObraPrc_Rea values sent to the database.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraPrc_Rea", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVendPrc_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVendPrc_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Agrupado_Rea As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte properties, so these columns hold 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Agrupado_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorPar_Rea As UAUADODB.Parameter
			Get
				' The money-like columns are sent as adDouble with 18 and 6 as the size and scale
				' arguments, matching their Double properties.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPar_Rea", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ComRes_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComRes_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Uses the overload that takes a DataTypeEnum and a CShort scale, unlike the SqlDbType
		''' definitions, which pass only a size.
		''' </summary>
		Public Shared ReadOnly Property ValRes_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValRes_Rea", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		''' <summary>
		''' One of four DateTime definitions, along with DataExclusao_Rea, DataEmis_Rea and
		''' DataLimiteDescCond_Rea, all with size 0.
		''' </summary>
		Public Shared ReadOnly Property DataGera_REa As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataGera_REa", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumArq_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumArq_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Antecipado_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Antecipado_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property StatusCarteira_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusCarteira_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Rea As UAUADODB.Parameter
			Get
				' UsrCad_Rea and UsrAlt_Rea share the declared width of 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Rea", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Rea", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property OcorrenciaExclusao_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OcorrenciaExclusao_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataExclusao_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataExclusao_Rea", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataEmis_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_Rea", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValDesc_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesc_Rea", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property StatusConstrugiro_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusConstrugiro_Rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumBol_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBol_Rea", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValDescontoCondicional_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_Rea", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		''' <summary>
		''' The last definition in the class. It is also the 27th and final parameter that
		''' CreateParameters appends.
		''' </summary>
		Public Shared ReadOnly Property DataLimiteDescCond_Rea As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataLimiteDescCond_Rea", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class

	''' <summary>
	''' COM-visible copy of the column names. COM clients cannot reach the constants on ColumnNames,
	''' so each name is exposed as an instance property returning the same constant.
	''' </summary>
	<ComClass()>
	Public Class RecebAutoConfirmadoColumnNames
	
		''' <summary>
		''' Each property returns a Const from ColumnNames, so its value is fixed at compile time
		''' and equals that constant on every call.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea As String
			Get
				Return ColumnNames.SeuNum_Rea
			End Get
		End Property
		
		Public ReadOnly Property Banco_Rea As String
			Get
				Return ColumnNames.Banco_Rea
			End Get
		End Property
		
		Public ReadOnly Property NumParcPrc_Rea As String
			Get
				Return ColumnNames.NumParcPrc_Rea
			End Get
		End Property
		
		Public ReadOnly Property TipoPrc_Rea As String
			Get
				Return ColumnNames.TipoPrc_Rea
			End Get
		End Property
		
		Public ReadOnly Property NumParcGerPrc_Rea As String
			Get
				Return ColumnNames.NumParcGerPrc_Rea
			End Get
		End Property
		
		Public ReadOnly Property Empresa_Rea As String
			Get
				Return ColumnNames.Empresa_Rea
			End Get
		End Property
		
		Public ReadOnly Property ObraPrc_Rea As String
			Get
				Return ColumnNames.ObraPrc_Rea
			End Get
		End Property
		
		Public ReadOnly Property NumVendPrc_Rea As String
			Get
				Return ColumnNames.NumVendPrc_Rea
			End Get
		End Property
		
		Public ReadOnly Property Agrupado_Rea As String
			Get
				Return ColumnNames.Agrupado_Rea
			End Get
		End Property
		
		Public ReadOnly Property ValorPar_Rea As String
			Get
				Return ColumnNames.ValorPar_Rea
			End Get
		End Property
		
		Public ReadOnly Property Status_Rea As String
			Get
				Return ColumnNames.Status_Rea
			End Get
		End Property
		
		Public ReadOnly Property ComRes_Rea As String
			Get
				Return ColumnNames.ComRes_Rea
			End Get
		End Property
		
		Public ReadOnly Property ValRes_Rea As String
			Get
				Return ColumnNames.ValRes_Rea
			End Get
		End Property
		
		Public ReadOnly Property DataGera_REa As String
			Get
				Return ColumnNames.DataGera_REa
			End Get
		End Property
		
		Public ReadOnly Property NumArq_Rea As String
			Get
				Return ColumnNames.NumArq_Rea
			End Get
		End Property
		
		Public ReadOnly Property Antecipado_Rea As String
			Get
				Return ColumnNames.Antecipado_Rea
			End Get
		End Property
		
		Public ReadOnly Property StatusCarteira_Rea As String
			Get
				Return ColumnNames.StatusCarteira_Rea
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_Rea As String
			Get
				Return ColumnNames.UsrCad_Rea
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Rea As String
			Get
				Return ColumnNames.UsrAlt_Rea
			End Get
		End Property
		
		Public ReadOnly Property OcorrenciaExclusao_Rea As String
			Get
				Return ColumnNames.OcorrenciaExclusao_Rea
			End Get
		End Property
		
		Public ReadOnly Property DataExclusao_Rea As String
			Get
				Return ColumnNames.DataExclusao_Rea
			End Get
		End Property
		
		Public ReadOnly Property DataEmis_Rea As String
			Get
				Return ColumnNames.DataEmis_Rea
			End Get
		End Property
		
		Public ReadOnly Property ValDesc_Rea As String
			Get
				Return ColumnNames.ValDesc_Rea
			End Get
		End Property
		
		Public ReadOnly Property StatusConstrugiro_Rea As String
			Get
				Return ColumnNames.StatusConstrugiro_Rea
			End Get
		End Property
		
		Public ReadOnly Property NumBol_Rea As String
			Get
				Return ColumnNames.NumBol_Rea
			End Get
		End Property
		
		Public ReadOnly Property ValDescontoCondicional_Rea As String
			Get
				Return ColumnNames.ValDescontoCondicional_Rea
			End Get
		End Property
		
		Public ReadOnly Property DataLimiteDescCond_Rea As String
			Get
				Return ColumnNames.DataLimiteDescCond_Rea
			End Get
		End Property
		
	End Class

	''' <summary>
	''' The column name strings used by properties, filters, joins and key lookup. Each value must
	''' equal the column name in the table exactly.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		''' <summary>
		''' SeuNum_Rea through NumVendPrc_Rea, plus NumBol_Rea further down, are the nine key
		''' columns that GetPrimaryKeyFields returns.
		''' </summary>
		Public Const SeuNum_Rea As String = "SeuNum_Rea"
		Public Const Banco_Rea As String = "Banco_Rea"
		Public Const NumParcPrc_Rea As String = "NumParcPrc_Rea"
		Public Const TipoPrc_Rea As String = "TipoPrc_Rea"
		Public Const NumParcGerPrc_Rea As String = "NumParcGerPrc_Rea"
		Public Const Empresa_Rea As String = "Empresa_Rea"
		Public Const ObraPrc_Rea As String = "ObraPrc_Rea"
		Public Const NumVendPrc_Rea As String = "NumVendPrc_Rea"
		Public Const Agrupado_Rea As String = "Agrupado_Rea"
		Public Const ValorPar_Rea As String = "ValorPar_Rea"
		Public Const Status_Rea As String = "Status_Rea"
		Public Const ComRes_Rea As String = "ComRes_Rea"
		Public Const ValRes_Rea As String = "ValRes_Rea"
		''' <summary>
		''' The column is spelled DataGera_REa, and every property and parameter for it uses the
		''' same spelling.
		''' </summary>
		Public Const DataGera_REa As String = "DataGera_REa"
		Public Const NumArq_Rea As String = "NumArq_Rea"
		Public Const Antecipado_Rea As String = "Antecipado_Rea"
		Public Const StatusCarteira_Rea As String = "StatusCarteira_Rea"
		Public Const UsrCad_Rea As String = "UsrCad_Rea"
		Public Const UsrAlt_Rea As String = "UsrAlt_Rea"
		Public Const OcorrenciaExclusao_Rea As String = "OcorrenciaExclusao_Rea"
		Public Const DataExclusao_Rea As String = "DataExclusao_Rea"
		Public Const DataEmis_Rea As String = "DataEmis_Rea"
		Public Const ValDesc_Rea As String = "ValDesc_Rea"
		Public Const StatusConstrugiro_Rea As String = "StatusConstrugiro_Rea"
		''' <summary>
		''' The last key column. It is declared among the non-key columns, in the same column order
		''' that CreateParameters uses.
		''' </summary>
		Public Const NumBol_Rea As String = "NumBol_Rea"
		Public Const ValDescontoCondicional_Rea As String = "ValDescontoCondicional_Rea"
		Public Const DataLimiteDescCond_Rea As String = "DataLimiteDescCond_Rea"
	End Class

	''' <summary>
	''' Holds the ADO Field for each column, one slot per column, for use by the typed properties.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing. This file never assigns a slot itself; it only passes each
		''' one to GetField as the first argument.
		''' </summary>
		Public Property SeuNum_Rea As UAUADODB.Field
		Public Property Banco_Rea As UAUADODB.Field
		Public Property NumParcPrc_Rea As UAUADODB.Field
		Public Property TipoPrc_Rea As UAUADODB.Field
		Public Property NumParcGerPrc_Rea As UAUADODB.Field
		Public Property Empresa_Rea As UAUADODB.Field
		Public Property ObraPrc_Rea As UAUADODB.Field
		Public Property NumVendPrc_Rea As UAUADODB.Field
		Public Property Agrupado_Rea As UAUADODB.Field
		Public Property ValorPar_Rea As UAUADODB.Field
		Public Property Status_Rea As UAUADODB.Field
		Public Property ComRes_Rea As UAUADODB.Field
		Public Property ValRes_Rea As UAUADODB.Field
		Public Property DataGera_REa As UAUADODB.Field
		Public Property NumArq_Rea As UAUADODB.Field
		Public Property Antecipado_Rea As UAUADODB.Field
		Public Property StatusCarteira_Rea As UAUADODB.Field
		Public Property UsrCad_Rea As UAUADODB.Field
		Public Property UsrAlt_Rea As UAUADODB.Field
		Public Property OcorrenciaExclusao_Rea As UAUADODB.Field
		Public Property DataExclusao_Rea As UAUADODB.Field
		Public Property DataEmis_Rea As UAUADODB.Field
		Public Property ValDesc_Rea As UAUADODB.Field
		Public Property StatusConstrugiro_Rea As UAUADODB.Field
		Public Property NumBol_Rea As UAUADODB.Field
		Public Property ValDescontoCondicional_Rea As UAUADODB.Field
		Public Property DataLimiteDescCond_Rea As UAUADODB.Field
	End Class

#Region "WhereClause"
	''' <summary>
	''' Filter builder for this entity's query. Each column property adds one equality condition and
	''' caches it. TearOff adds a fresh condition on every access, for cases such as two conditions
	''' on the same column.
	''' </summary>
	<ComVisible(false)>
	Public Class WhereClause

		''' <summary>
		''' The entity is kept only to reach its Query and QuerySource. Every condition this clause
		''' creates is registered on that Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Shared by every column property. It is created once per clause and bound back to it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' TearOffWhereParameter holds nothing but the owning clause, so one instance is
				' enough for the whole life of the clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read adds a condition to the query. Later reads return the same object, so
		''' setting its value again changes that one condition instead of adding another.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea() As WhereParameter
			Get
				' Example: reading Where.SeuNum_Rea twice registers one condition and returns it
				' both times. A read of Where.TearOff.SeuNum_Rea after that registers a second,
				' separate condition.
				If _SeuNum_Rea_W Is Nothing Then
					_SeuNum_Rea_W = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As WhereParameter
			Get
				If _Banco_Rea_W Is Nothing Then
					_Banco_Rea_W = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As WhereParameter
			Get
				If _NumParcPrc_Rea_W Is Nothing Then
					_NumParcPrc_Rea_W = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_W
			End Get
		End Property

		''' <summary>
		''' The cached handle's Parameter is declared VarChar 3, the same width TipoPrc_Rea uses in
		''' the write commands.
		''' </summary>
		Public ReadOnly Property TipoPrc_Rea() As WhereParameter
			Get
				If _TipoPrc_Rea_W Is Nothing Then
					_TipoPrc_Rea_W = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As WhereParameter
			Get
				If _NumParcGerPrc_Rea_W Is Nothing Then
					_NumParcGerPrc_Rea_W = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_W
			End Get
		End Property

		''' <summary>
		''' Registered with the SmallInt definition, matching the Short type of Empresa_Rea.
		''' </summary>
		Public ReadOnly Property Empresa_Rea() As WhereParameter
			Get
				If _Empresa_Rea_W Is Nothing Then
					_Empresa_Rea_W = TearOff.Empresa_Rea
				End If
				Return _Empresa_Rea_W
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As WhereParameter
			Get
				If _ObraPrc_Rea_W Is Nothing Then
					_ObraPrc_Rea_W = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As WhereParameter
			Get
				If _NumVendPrc_Rea_W Is Nothing Then
					_NumVendPrc_Rea_W = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As WhereParameter
			Get
				If _Agrupado_Rea_W Is Nothing Then
					_Agrupado_Rea_W = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As WhereParameter
			Get
				If _ValorPar_Rea_W Is Nothing Then
					_ValorPar_Rea_W = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_W
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As WhereParameter
			Get
				If _Status_Rea_W Is Nothing Then
					_Status_Rea_W = TearOff.Status_Rea
				End If
				Return _Status_Rea_W
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As WhereParameter
			Get
				If _ComRes_Rea_W Is Nothing Then
					_ComRes_Rea_W = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As WhereParameter
			Get
				If _ValRes_Rea_W Is Nothing Then
					_ValRes_Rea_W = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As WhereParameter
			Get
				If _DataGera_REa_W Is Nothing Then
					_DataGera_REa_W = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_W
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As WhereParameter
			Get
				If _NumArq_Rea_W Is Nothing Then
					_NumArq_Rea_W = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As WhereParameter
			Get
				If _Antecipado_Rea_W Is Nothing Then
					_Antecipado_Rea_W = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As WhereParameter
			Get
				If _StatusCarteira_Rea_W Is Nothing Then
					_StatusCarteira_Rea_W = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_W
			End Get
		End Property

		''' <summary>
		''' The condition's Parameter is declared VarChar 8, the same width UsrCad_Rea uses in
		''' writes.
		''' </summary>
		Public ReadOnly Property UsrCad_Rea() As WhereParameter
			Get
				If _UsrCad_Rea_W Is Nothing Then
					_UsrCad_Rea_W = TearOff.UsrCad_Rea
				End If
				Return _UsrCad_Rea_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Rea() As WhereParameter
			Get
				If _UsrAlt_Rea_W Is Nothing Then
					_UsrAlt_Rea_W = TearOff.UsrAlt_Rea
				End If
				Return _UsrAlt_Rea_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_Rea() As WhereParameter
			Get
				If _OcorrenciaExclusao_Rea_W Is Nothing Then
					_OcorrenciaExclusao_Rea_W = TearOff.OcorrenciaExclusao_Rea
				End If
				Return _OcorrenciaExclusao_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_Rea() As WhereParameter
			Get
				If _DataExclusao_Rea_W Is Nothing Then
					_DataExclusao_Rea_W = TearOff.DataExclusao_Rea
				End If
				Return _DataExclusao_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As WhereParameter
			Get
				If _DataEmis_Rea_W Is Nothing Then
					_DataEmis_Rea_W = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As WhereParameter
			Get
				If _ValDesc_Rea_W Is Nothing Then
					_ValDesc_Rea_W = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_Rea() As WhereParameter
			Get
				If _StatusConstrugiro_Rea_W Is Nothing Then
					_StatusConstrugiro_Rea_W = TearOff.StatusConstrugiro_Rea
				End If
				Return _StatusConstrugiro_Rea_W
			End Get
		End Property

		''' <summary>
		''' NumBol_Rea is cached like every other column, and WhereClauseReset clears it together
		''' with the rest.
		''' </summary>
		Public ReadOnly Property NumBol_Rea() As WhereParameter
			Get
				If _NumBol_Rea_W Is Nothing Then
					_NumBol_Rea_W = TearOff.NumBol_Rea
				End If
				Return _NumBol_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As WhereParameter
			Get
				If _ValDescontoCondicional_Rea_W Is Nothing Then
					_ValDescontoCondicional_Rea_W = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As WhereParameter
			Get
				If _DataLimiteDescCond_Rea_W Is Nothing Then
					_DataLimiteDescCond_Rea_W = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_W
			End Get
		End Property

		''' <summary>
		''' Reaches the entity through the enclosing WhereClause's private _entity field, which VB
		''' lets a nested class read.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property SeuNum_Rea() As WhereParameter
				Get
					' Every access builds a new condition with its own Parameter and registers it
					' against QuerySource. Two reads of the same column give two independent
					' conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Nothing here gives the condition a value. It carries only the column name, a
					' fresh Parameter and the Equal operand, and is returned to the caller.
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_Rea, Parameters.Banco_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPrc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPrc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPrc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Rea, Parameters.Empresa_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPrc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendPrc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPar_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Rea, Parameters.Status_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComRes_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_REa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGera_REa, Parameters.DataGera_REa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Rea, Parameters.UsrCad_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Rea, Parameters.UsrAlt_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OcorrenciaExclusao_Rea, Parameters.OcorrenciaExclusao_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExclusao_Rea, Parameters.DataExclusao_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusConstrugiro_Rea, Parameters.StatusConstrugiro_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBol_Rea, Parameters.NumBol_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataLimiteDescCond_Rea() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor. Every property goes through it to the entity's Query
			''' and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Clears both the cached column conditions and the query's own list. Doing only one would
		''' leave cached objects that no longer belong to the query, or conditions still in the
		''' query with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clearing a cache only drops this clause's handle. An old WhereParameter kept by a
			' caller still exists, but it stops counting once the query's list is flushed at the
			' end of this method.
			_SeuNum_Rea_W = Nothing
			_Banco_Rea_W = Nothing
			_NumParcPrc_Rea_W = Nothing
			_TipoPrc_Rea_W = Nothing
			_NumParcGerPrc_Rea_W = Nothing
			_Empresa_Rea_W = Nothing
			_ObraPrc_Rea_W = Nothing
			_NumVendPrc_Rea_W = Nothing
			_Agrupado_Rea_W = Nothing
			_ValorPar_Rea_W = Nothing
			_Status_Rea_W = Nothing
			_ComRes_Rea_W = Nothing
			_ValRes_Rea_W = Nothing
			_DataGera_REa_W = Nothing
			_NumArq_Rea_W = Nothing
			_Antecipado_Rea_W = Nothing
			_StatusCarteira_Rea_W = Nothing
			_UsrCad_Rea_W = Nothing
			_UsrAlt_Rea_W = Nothing
			_OcorrenciaExclusao_Rea_W = Nothing
			_DataExclusao_Rea_W = Nothing
			_DataEmis_Rea_W = Nothing
			_ValDesc_Rea_W = Nothing
			_StatusConstrugiro_Rea_W = Nothing
			_NumBol_Rea_W = Nothing
			_ValDescontoCondicional_Rea_W = Nothing
			_DataLimiteDescCond_Rea_W = Nothing
			' Runs after the caches are cleared, so the next read of any column property registers
			' a new condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Nothing means no condition is cached for SeuNum_Rea yet. The property fills it and
		''' WhereClauseReset clears it, and the other column caches below follow the same rule.
		''' </summary>
		Private _SeuNum_Rea_W As WhereParameter = Nothing
		Private _Banco_Rea_W As WhereParameter = Nothing
		Private _NumParcPrc_Rea_W As WhereParameter = Nothing
		Private _TipoPrc_Rea_W As WhereParameter = Nothing
		Private _NumParcGerPrc_Rea_W As WhereParameter = Nothing
		Private _Empresa_Rea_W As WhereParameter = Nothing
		Private _ObraPrc_Rea_W As WhereParameter = Nothing
		Private _NumVendPrc_Rea_W As WhereParameter = Nothing
		Private _Agrupado_Rea_W As WhereParameter = Nothing
		Private _ValorPar_Rea_W As WhereParameter = Nothing
		Private _Status_Rea_W As WhereParameter = Nothing
		Private _ComRes_Rea_W As WhereParameter = Nothing
		Private _ValRes_Rea_W As WhereParameter = Nothing
		Private _DataGera_REa_W As WhereParameter = Nothing
		Private _NumArq_Rea_W As WhereParameter = Nothing
		Private _Antecipado_Rea_W As WhereParameter = Nothing
		Private _StatusCarteira_Rea_W As WhereParameter = Nothing
		Private _UsrCad_Rea_W As WhereParameter = Nothing
		Private _UsrAlt_Rea_W As WhereParameter = Nothing
		Private _OcorrenciaExclusao_Rea_W As WhereParameter = Nothing
		Private _DataExclusao_Rea_W As WhereParameter = Nothing
		Private _DataEmis_Rea_W As WhereParameter = Nothing
		Private _ValDesc_Rea_W As WhereParameter = Nothing
		Private _StatusConstrugiro_Rea_W As WhereParameter = Nothing
		Private _NumBol_Rea_W As WhereParameter = Nothing
		Private _ValDescontoCondicional_Rea_W As WhereParameter = Nothing
		Private _DataLimiteDescCond_Rea_W As WhereParameter = Nothing
		''' <summary>
		''' The entity passed to the constructor, typed as BusinessEntity so that the nested
		''' tear-off can reach Query and QuerySource.
		''' </summary>
		Private _entity as BusinessEntity
		''' <summary>
		''' WhereClauseReset leaves this in place. The tear-off holds only a reference back to this
		''' clause, so it keeps working after a reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Aggregate builder with the same caching as WhereClause. Each column property registers one
	''' aggregate on first access, and TearOff registers a new one on every access.
	''' </summary>
	<ComVisible(false)>
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity only to reach its Query, where each aggregate is registered.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once and kept, in the same way as the WhereClause tear-off.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Example: reading Aggregate.SeuNum_Rea three times adds one aggregate, while each read of
		''' Aggregate.TearOff.SeuNum_Rea adds another.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea() As AggregateParameter
			Get
				If _SeuNum_Rea_W Is Nothing Then
					_SeuNum_Rea_W = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_W
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As AggregateParameter
			Get
				If _Banco_Rea_W Is Nothing Then
					_Banco_Rea_W = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As AggregateParameter
			Get
				If _NumParcPrc_Rea_W Is Nothing Then
					_NumParcPrc_Rea_W = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As AggregateParameter
			Get
				If _TipoPrc_Rea_W Is Nothing Then
					_TipoPrc_Rea_W = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As AggregateParameter
			Get
				If _NumParcGerPrc_Rea_W Is Nothing Then
					_NumParcGerPrc_Rea_W = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Rea() As AggregateParameter
			Get
				If _Empresa_Rea_W Is Nothing Then
					_Empresa_Rea_W = TearOff.Empresa_Rea
				End If
				Return _Empresa_Rea_W
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As AggregateParameter
			Get
				If _ObraPrc_Rea_W Is Nothing Then
					_ObraPrc_Rea_W = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As AggregateParameter
			Get
				If _NumVendPrc_Rea_W Is Nothing Then
					_NumVendPrc_Rea_W = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_W
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As AggregateParameter
			Get
				If _Agrupado_Rea_W Is Nothing Then
					_Agrupado_Rea_W = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As AggregateParameter
			Get
				If _ValorPar_Rea_W Is Nothing Then
					_ValorPar_Rea_W = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_W
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As AggregateParameter
			Get
				If _Status_Rea_W Is Nothing Then
					_Status_Rea_W = TearOff.Status_Rea
				End If
				Return _Status_Rea_W
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As AggregateParameter
			Get
				If _ComRes_Rea_W Is Nothing Then
					_ComRes_Rea_W = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As AggregateParameter
			Get
				If _ValRes_Rea_W Is Nothing Then
					_ValRes_Rea_W = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As AggregateParameter
			Get
				If _DataGera_REa_W Is Nothing Then
					_DataGera_REa_W = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_W
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As AggregateParameter
			Get
				If _NumArq_Rea_W Is Nothing Then
					_NumArq_Rea_W = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_W
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As AggregateParameter
			Get
				If _Antecipado_Rea_W Is Nothing Then
					_Antecipado_Rea_W = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As AggregateParameter
			Get
				If _StatusCarteira_Rea_W Is Nothing Then
					_StatusCarteira_Rea_W = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Rea() As AggregateParameter
			Get
				If _UsrCad_Rea_W Is Nothing Then
					_UsrCad_Rea_W = TearOff.UsrCad_Rea
				End If
				Return _UsrCad_Rea_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Rea() As AggregateParameter
			Get
				If _UsrAlt_Rea_W Is Nothing Then
					_UsrAlt_Rea_W = TearOff.UsrAlt_Rea
				End If
				Return _UsrAlt_Rea_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_Rea() As AggregateParameter
			Get
				If _OcorrenciaExclusao_Rea_W Is Nothing Then
					_OcorrenciaExclusao_Rea_W = TearOff.OcorrenciaExclusao_Rea
				End If
				Return _OcorrenciaExclusao_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_Rea() As AggregateParameter
			Get
				If _DataExclusao_Rea_W Is Nothing Then
					_DataExclusao_Rea_W = TearOff.DataExclusao_Rea
				End If
				Return _DataExclusao_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As AggregateParameter
			Get
				If _DataEmis_Rea_W Is Nothing Then
					_DataEmis_Rea_W = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As AggregateParameter
			Get
				If _ValDesc_Rea_W Is Nothing Then
					_ValDesc_Rea_W = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_W
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_Rea() As AggregateParameter
			Get
				If _StatusConstrugiro_Rea_W Is Nothing Then
					_StatusConstrugiro_Rea_W = TearOff.StatusConstrugiro_Rea
				End If
				Return _StatusConstrugiro_Rea_W
			End Get
		End Property

		Public ReadOnly Property NumBol_Rea() As AggregateParameter
			Get
				If _NumBol_Rea_W Is Nothing Then
					_NumBol_Rea_W = TearOff.NumBol_Rea
				End If
				Return _NumBol_Rea_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As AggregateParameter
			Get
				If _ValDescontoCondicional_Rea_W Is Nothing Then
					_ValDescontoCondicional_Rea_W = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_W
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As AggregateParameter
			Get
				If _DataLimiteDescCond_Rea_W Is Nothing Then
					_DataLimiteDescCond_Rea_W = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_W
			End Get
		End Property

		''' <summary>
		''' Builds each aggregate from a column name and a fresh Parameter definition, then
		''' registers it on the entity's Query before returning it.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property SeuNum_Rea() As AggregateParameter
				Get
					' Aggregates are registered without the table name, unlike where conditions,
					' which pass QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Rea, Parameters.Banco_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPrc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPrc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPrc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Rea, Parameters.Empresa_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPrc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendPrc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPar_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Rea, Parameters.Status_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComRes_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_REa() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGera_REa, Parameters.DataGera_REa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Rea, Parameters.UsrCad_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Rea, Parameters.UsrAlt_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OcorrenciaExclusao_Rea, Parameters.OcorrenciaExclusao_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExclusao_Rea, Parameters.DataExclusao_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusConstrugiro_Rea, Parameters.StatusConstrugiro_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBol_Rea, Parameters.NumBol_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataLimiteDescCond_Rea() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set by the constructor and used only to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Clears the per-column cache and the query's aggregate list together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Same clearing order as WhereClauseReset: the column caches first, then
		' FlushAggregateParameters, so the next read of any column registers a new aggregate.
		_SeuNum_Rea_W = Nothing
		_Banco_Rea_W = Nothing
		_NumParcPrc_Rea_W = Nothing
		_TipoPrc_Rea_W = Nothing
		_NumParcGerPrc_Rea_W = Nothing
		_Empresa_Rea_W = Nothing
		_ObraPrc_Rea_W = Nothing
		_NumVendPrc_Rea_W = Nothing
		_Agrupado_Rea_W = Nothing
		_ValorPar_Rea_W = Nothing
		_Status_Rea_W = Nothing
		_ComRes_Rea_W = Nothing
		_ValRes_Rea_W = Nothing
		_DataGera_REa_W = Nothing
		_NumArq_Rea_W = Nothing
		_Antecipado_Rea_W = Nothing
		_StatusCarteira_Rea_W = Nothing
		_UsrCad_Rea_W = Nothing
		_UsrAlt_Rea_W = Nothing
		_OcorrenciaExclusao_Rea_W = Nothing
		_DataExclusao_Rea_W = Nothing
		_DataEmis_Rea_W = Nothing
		_ValDesc_Rea_W = Nothing
		_StatusConstrugiro_Rea_W = Nothing
		_NumBol_Rea_W = Nothing
		_ValDescontoCondicional_Rea_W = Nothing
		_DataLimiteDescCond_Rea_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Cache for the SeuNum_Rea aggregate, filled on first access and cleared by
		''' AggregateClauseReset. The fields below follow the same rule.
		''' </summary>
		Private _SeuNum_Rea_W As AggregateParameter = Nothing
		Private _Banco_Rea_W As AggregateParameter = Nothing
		Private _NumParcPrc_Rea_W As AggregateParameter = Nothing
		Private _TipoPrc_Rea_W As AggregateParameter = Nothing
		Private _NumParcGerPrc_Rea_W As AggregateParameter = Nothing
		Private _Empresa_Rea_W As AggregateParameter = Nothing
		Private _ObraPrc_Rea_W As AggregateParameter = Nothing
		Private _NumVendPrc_Rea_W As AggregateParameter = Nothing
		Private _Agrupado_Rea_W As AggregateParameter = Nothing
		Private _ValorPar_Rea_W As AggregateParameter = Nothing
		Private _Status_Rea_W As AggregateParameter = Nothing
		Private _ComRes_Rea_W As AggregateParameter = Nothing
		Private _ValRes_Rea_W As AggregateParameter = Nothing
		Private _DataGera_REa_W As AggregateParameter = Nothing
		Private _NumArq_Rea_W As AggregateParameter = Nothing
		Private _Antecipado_Rea_W As AggregateParameter = Nothing
		Private _StatusCarteira_Rea_W As AggregateParameter = Nothing
		Private _UsrCad_Rea_W As AggregateParameter = Nothing
		Private _UsrAlt_Rea_W As AggregateParameter = Nothing
		Private _OcorrenciaExclusao_Rea_W As AggregateParameter = Nothing
		Private _DataExclusao_Rea_W As AggregateParameter = Nothing
		Private _DataEmis_Rea_W As AggregateParameter = Nothing
		Private _ValDesc_Rea_W As AggregateParameter = Nothing
		Private _StatusConstrugiro_Rea_W As AggregateParameter = Nothing
		Private _NumBol_Rea_W As AggregateParameter = Nothing
		Private _ValDescontoCondicional_Rea_W As AggregateParameter = Nothing
		Private _DataLimiteDescCond_Rea_W As AggregateParameter = Nothing
				
		Private _entity as BusinessEntity
		''' <summary>
		''' Left in place by AggregateClauseReset, because it holds only a reference to this clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter and offers typed access to this table's columns as join conditions.
	''' All conditions live in that JoinParameter's JoinConditions dictionary, keyed by column text.
	''' The per-column fields here only cache handles into that dictionary.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause


		''' <summary>
		''' Every method of this clause, and of its tear-off, acts on the JoinParameter passed here.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off wraps the same JoinParameter as this clause, so conditions created through
		''' either one are stored in the same place.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		
		''' <summary>
		''' Adds a column from the joined table to the query's result set.
		''' </summary>
		Public sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		
		''' <summary>
		''' Clears only the result columns. The join conditions and the cached per-column handles
		''' stay as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		
		''' <summary>
		''' Protected, so only derived clauses can drop all join conditions at once.
		''' </summary>
		Protected sub ClearJoinConditions()
			' The dictionary is cleared first and then every cached handle, so afterwards no
			' property returns a condition that is no longer in JoinConditions.
			Me._joinparameter.JoinConditions.Clear()
			Me._SeuNum_Rea_J = Nothing
			Me._Banco_Rea_J = Nothing
			Me._NumParcPrc_Rea_J = Nothing
			Me._TipoPrc_Rea_J = Nothing
			Me._NumParcGerPrc_Rea_J = Nothing
			Me._Empresa_Rea_J = Nothing
			Me._ObraPrc_Rea_J = Nothing
			Me._NumVendPrc_Rea_J = Nothing
			Me._Agrupado_Rea_J = Nothing
			Me._ValorPar_Rea_J = Nothing
			Me._Status_Rea_J = Nothing
			Me._ComRes_Rea_J = Nothing
			Me._ValRes_Rea_J = Nothing
			Me._DataGera_REa_J = Nothing
			Me._NumArq_Rea_J = Nothing
			Me._Antecipado_Rea_J = Nothing
			Me._StatusCarteira_Rea_J = Nothing
			Me._UsrCad_Rea_J = Nothing
			Me._UsrAlt_Rea_J = Nothing
			Me._OcorrenciaExclusao_Rea_J = Nothing
			Me._DataExclusao_Rea_J = Nothing
			Me._DataEmis_Rea_J = Nothing
			Me._ValDesc_Rea_J = Nothing
			Me._StatusConstrugiro_Rea_J = Nothing
			Me._NumBol_Rea_J = Nothing
			Me._ValDescontoCondicional_Rea_J = Nothing
			Me._DataLimiteDescCond_Rea_J = Nothing
		End Sub

		
		''' <summary>
		''' Adds or reuses a condition on the joined table, matched by the column parameter. With no
		''' FromJoinClause, the column is named bare. Otherwise it is qualified with that clause's
		''' joined alias.
		''' </summary>
		Public function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The same text serves as the dictionary lookup key and as the new condition's column.
			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				' Strips "@" from the parameter name to get the column name. This relies on
				' parameters being named "@" plus the column.
				ColumnName =ColumnParameter.Name.Replace("@","")
			Else
				' Example: alias "P" and parameter "@Empresa_Rea" give "[P].[Empresa_Rea]". The
				' brackets let an alias or column name that is a reserved word still parse.
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' Example: two calls with FromJoinClause Nothing and "@Status_Rea", the first with
			' Equal and the second with another operand, return one condition that keeps Equal.
			Dim ConditionJoin As JoinCondition
			' Conditions are keyed by the built column name. A second call for the same column
			' returns the existing condition and ignores the Operand passed this time.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				ConditionJoin = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' Unlike the tear-off properties, this passes Nothing as the last argument instead
				' of the table name.
				ConditionJoin = new JoinCondition(ColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ConditionJoin)
			End If

			' Whichever branch ran, the condition returned is the one held in JoinConditions under
			' ColumnName.
			Return ConditionJoin
		End Function

		''' <summary>
		''' Cached after first use. Because the tear-off also reuses conditions by column name,
		''' reading this repeatedly never adds a second condition.
		''' </summary>
		Public ReadOnly Property SeuNum_Rea() As JoinCondition
			Get
				' A qualified condition made by AddJoinCondition with a FromJoinClause is keyed
				' "[alias].[SeuNum_Rea]". It is therefore a different entry from the bare
				' "SeuNum_Rea" condition this property finds or creates, and both can exist at
				' once.
				If _SeuNum_Rea_J Is Nothing Then
					_SeuNum_Rea_J = TearOff.SeuNum_Rea
				End If
				Return _SeuNum_Rea_J
			End Get
		End Property

		Public ReadOnly Property Banco_Rea() As JoinCondition
			Get
				If _Banco_Rea_J Is Nothing Then
					_Banco_Rea_J = TearOff.Banco_Rea
				End If
				Return _Banco_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Rea() As JoinCondition
			Get
				If _NumParcPrc_Rea_J Is Nothing Then
					_NumParcPrc_Rea_J = TearOff.NumParcPrc_Rea
				End If
				Return _NumParcPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Rea() As JoinCondition
			Get
				If _TipoPrc_Rea_J Is Nothing Then
					_TipoPrc_Rea_J = TearOff.TipoPrc_Rea
				End If
				Return _TipoPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Rea() As JoinCondition
			Get
				If _NumParcGerPrc_Rea_J Is Nothing Then
					_NumParcGerPrc_Rea_J = TearOff.NumParcGerPrc_Rea
				End If
				Return _NumParcGerPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property Empresa_Rea() As JoinCondition
			Get
				If _Empresa_Rea_J Is Nothing Then
					_Empresa_Rea_J = TearOff.Empresa_Rea
				End If
				Return _Empresa_Rea_J
			End Get
		End Property

		Public ReadOnly Property ObraPrc_Rea() As JoinCondition
			Get
				If _ObraPrc_Rea_J Is Nothing Then
					_ObraPrc_Rea_J = TearOff.ObraPrc_Rea
				End If
				Return _ObraPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumVendPrc_Rea() As JoinCondition
			Get
				If _NumVendPrc_Rea_J Is Nothing Then
					_NumVendPrc_Rea_J = TearOff.NumVendPrc_Rea
				End If
				Return _NumVendPrc_Rea_J
			End Get
		End Property

		Public ReadOnly Property Agrupado_Rea() As JoinCondition
			Get
				If _Agrupado_Rea_J Is Nothing Then
					_Agrupado_Rea_J = TearOff.Agrupado_Rea
				End If
				Return _Agrupado_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValorPar_Rea() As JoinCondition
			Get
				If _ValorPar_Rea_J Is Nothing Then
					_ValorPar_Rea_J = TearOff.ValorPar_Rea
				End If
				Return _ValorPar_Rea_J
			End Get
		End Property

		Public ReadOnly Property Status_Rea() As JoinCondition
			Get
				If _Status_Rea_J Is Nothing Then
					_Status_Rea_J = TearOff.Status_Rea
				End If
				Return _Status_Rea_J
			End Get
		End Property

		Public ReadOnly Property ComRes_Rea() As JoinCondition
			Get
				If _ComRes_Rea_J Is Nothing Then
					_ComRes_Rea_J = TearOff.ComRes_Rea
				End If
				Return _ComRes_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValRes_Rea() As JoinCondition
			Get
				If _ValRes_Rea_J Is Nothing Then
					_ValRes_Rea_J = TearOff.ValRes_Rea
				End If
				Return _ValRes_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataGera_REa() As JoinCondition
			Get
				If _DataGera_REa_J Is Nothing Then
					_DataGera_REa_J = TearOff.DataGera_REa
				End If
				Return _DataGera_REa_J
			End Get
		End Property

		Public ReadOnly Property NumArq_Rea() As JoinCondition
			Get
				If _NumArq_Rea_J Is Nothing Then
					_NumArq_Rea_J = TearOff.NumArq_Rea
				End If
				Return _NumArq_Rea_J
			End Get
		End Property

		Public ReadOnly Property Antecipado_Rea() As JoinCondition
			Get
				If _Antecipado_Rea_J Is Nothing Then
					_Antecipado_Rea_J = TearOff.Antecipado_Rea
				End If
				Return _Antecipado_Rea_J
			End Get
		End Property

		Public ReadOnly Property StatusCarteira_Rea() As JoinCondition
			Get
				If _StatusCarteira_Rea_J Is Nothing Then
					_StatusCarteira_Rea_J = TearOff.StatusCarteira_Rea
				End If
				Return _StatusCarteira_Rea_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Rea() As JoinCondition
			Get
				If _UsrCad_Rea_J Is Nothing Then
					_UsrCad_Rea_J = TearOff.UsrCad_Rea
				End If
				Return _UsrCad_Rea_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Rea() As JoinCondition
			Get
				If _UsrAlt_Rea_J Is Nothing Then
					_UsrAlt_Rea_J = TearOff.UsrAlt_Rea
				End If
				Return _UsrAlt_Rea_J
			End Get
		End Property

		Public ReadOnly Property OcorrenciaExclusao_Rea() As JoinCondition
			Get
				If _OcorrenciaExclusao_Rea_J Is Nothing Then
					_OcorrenciaExclusao_Rea_J = TearOff.OcorrenciaExclusao_Rea
				End If
				Return _OcorrenciaExclusao_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataExclusao_Rea() As JoinCondition
			Get
				If _DataExclusao_Rea_J Is Nothing Then
					_DataExclusao_Rea_J = TearOff.DataExclusao_Rea
				End If
				Return _DataExclusao_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataEmis_Rea() As JoinCondition
			Get
				If _DataEmis_Rea_J Is Nothing Then
					_DataEmis_Rea_J = TearOff.DataEmis_Rea
				End If
				Return _DataEmis_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValDesc_Rea() As JoinCondition
			Get
				If _ValDesc_Rea_J Is Nothing Then
					_ValDesc_Rea_J = TearOff.ValDesc_Rea
				End If
				Return _ValDesc_Rea_J
			End Get
		End Property

		Public ReadOnly Property StatusConstrugiro_Rea() As JoinCondition
			Get
				If _StatusConstrugiro_Rea_J Is Nothing Then
					_StatusConstrugiro_Rea_J = TearOff.StatusConstrugiro_Rea
				End If
				Return _StatusConstrugiro_Rea_J
			End Get
		End Property

		Public ReadOnly Property NumBol_Rea() As JoinCondition
			Get
				If _NumBol_Rea_J Is Nothing Then
					_NumBol_Rea_J = TearOff.NumBol_Rea
				End If
				Return _NumBol_Rea_J
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_Rea() As JoinCondition
			Get
				If _ValDescontoCondicional_Rea_J Is Nothing Then
					_ValDescontoCondicional_Rea_J = TearOff.ValDescontoCondicional_Rea
				End If
				Return _ValDescontoCondicional_Rea_J
			End Get
		End Property

		Public ReadOnly Property DataLimiteDescCond_Rea() As JoinCondition
			Get
				If _DataLimiteDescCond_Rea_J Is Nothing Then
					_DataLimiteDescCond_Rea_J = TearOff.DataLimiteDescCond_Rea
				End If
				Return _DataLimiteDescCond_Rea_J
			End Get
		End Property

		''' <summary>
		''' Creates join conditions for this table's columns on a JoinParameter. Each column has at
		''' most one condition, since an existing one is returned instead of adding a duplicate.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter given here is where conditions are looked up and added. The
			''' tear-off keeps no other state.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property SeuNum_Rea() As JoinCondition
				Get
					' Starts as Nothing and is replaced by either the existing condition or the
					' new one before it is returned, so the property never returns Nothing.
					Dim where As JoinCondition = Nothing
					' The lookup key is the bare column name, so a condition added earlier through
					' AddJoinCondition without a FromJoinClause is found and reused here.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.SeuNum_Rea)
					Else
						' New conditions default to an equality test and carry
						' "RecebAutoConfirmado" as their table.
						where = New JoinCondition(ColumnNames.SeuNum_Rea, Parameters.SeuNum_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_Rea)
					Else
						where = New JoinCondition(ColumnNames.Banco_Rea, Parameters.Banco_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPrc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcPrc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParcPrc_Rea)
					Else
						where = New JoinCondition(ColumnNames.NumParcPrc_Rea, Parameters.NumParcPrc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPrc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPrc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoPrc_Rea)
					Else
						where = New JoinCondition(ColumnNames.TipoPrc_Rea, Parameters.TipoPrc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPrc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerPrc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParcGerPrc_Rea)
					Else
						where = New JoinCondition(ColumnNames.NumParcGerPrc_Rea, Parameters.NumParcGerPrc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_Rea)
					Else
						where = New JoinCondition(ColumnNames.Empresa_Rea, Parameters.Empresa_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPrc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraPrc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ObraPrc_Rea)
					Else
						where = New JoinCondition(ColumnNames.ObraPrc_Rea, Parameters.ObraPrc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendPrc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVendPrc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.NumVendPrc_Rea)
					Else
						where = New JoinCondition(ColumnNames.NumVendPrc_Rea, Parameters.NumVendPrc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Agrupado_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agrupado_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.Agrupado_Rea)
					Else
						where = New JoinCondition(ColumnNames.Agrupado_Rea, Parameters.Agrupado_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPar_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPar_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorPar_Rea)
					Else
						where = New JoinCondition(ColumnNames.ValorPar_Rea, Parameters.ValorPar_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.Status_Rea)
					Else
						where = New JoinCondition(ColumnNames.Status_Rea, Parameters.Status_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ComRes_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComRes_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ComRes_Rea)
					Else
						where = New JoinCondition(ColumnNames.ComRes_Rea, Parameters.ComRes_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRes_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRes_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ValRes_Rea)
					Else
						where = New JoinCondition(ColumnNames.ValRes_Rea, Parameters.ValRes_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_REa() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataGera_REa) Then
						where = Me._clause.JoinConditions(ColumnNames.DataGera_REa)
					Else
						where = New JoinCondition(ColumnNames.DataGera_REa, Parameters.DataGera_REa, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumArq_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.NumArq_Rea)
					Else
						where = New JoinCondition(ColumnNames.NumArq_Rea, Parameters.NumArq_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipado_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Antecipado_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.Antecipado_Rea)
					Else
						where = New JoinCondition(ColumnNames.Antecipado_Rea, Parameters.Antecipado_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCarteira_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusCarteira_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.StatusCarteira_Rea)
					Else
						where = New JoinCondition(ColumnNames.StatusCarteira_Rea, Parameters.StatusCarteira_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_Rea)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_Rea, Parameters.UsrCad_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_Rea)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_Rea, Parameters.UsrAlt_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaExclusao_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.OcorrenciaExclusao_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.OcorrenciaExclusao_Rea)
					Else
						where = New JoinCondition(ColumnNames.OcorrenciaExclusao_Rea, Parameters.OcorrenciaExclusao_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExclusao_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.DataExclusao_Rea)
					Else
						where = New JoinCondition(ColumnNames.DataExclusao_Rea, Parameters.DataExclusao_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEmis_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.DataEmis_Rea)
					Else
						where = New JoinCondition(ColumnNames.DataEmis_Rea, Parameters.DataEmis_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesc_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDesc_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ValDesc_Rea)
					Else
						where = New JoinCondition(ColumnNames.ValDesc_Rea, Parameters.ValDesc_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConstrugiro_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusConstrugiro_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.StatusConstrugiro_Rea)
					Else
						where = New JoinCondition(ColumnNames.StatusConstrugiro_Rea, Parameters.StatusConstrugiro_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBol_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.NumBol_Rea)
					Else
						where = New JoinCondition(ColumnNames.NumBol_Rea, Parameters.NumBol_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoCondicional_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDescontoCondicional_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.ValDescontoCondicional_Rea)
					Else
						where = New JoinCondition(ColumnNames.ValDescontoCondicional_Rea, Parameters.ValDescontoCondicional_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DataLimiteDescCond_Rea() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataLimiteDescCond_Rea) Then
						where = Me._clause.JoinConditions(ColumnNames.DataLimiteDescCond_Rea)
					Else
						where = New JoinCondition(ColumnNames.DataLimiteDescCond_Rea, Parameters.DataLimiteDescCond_Rea, "", WhereParameter.Operand.Equal, false, Nothing, "RecebAutoConfirmado")
						Me._clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter shared with the owning JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	
		''' <summary>
		''' Handle cache for the SeuNum_Rea condition, filled by the property and cleared by
		''' ClearJoinConditions. The fields below follow the same rule. Each JoinClause that
		''' JoinsProxy builds starts with all of them empty.
		''' </summary>
		private _SeuNum_Rea_J As JoinCondition = Nothing
		private _Banco_Rea_J As JoinCondition = Nothing
		private _NumParcPrc_Rea_J As JoinCondition = Nothing
		private _TipoPrc_Rea_J As JoinCondition = Nothing
		private _NumParcGerPrc_Rea_J As JoinCondition = Nothing
		private _Empresa_Rea_J As JoinCondition = Nothing
		private _ObraPrc_Rea_J As JoinCondition = Nothing
		private _NumVendPrc_Rea_J As JoinCondition = Nothing
		private _Agrupado_Rea_J As JoinCondition = Nothing
		private _ValorPar_Rea_J As JoinCondition = Nothing
		private _Status_Rea_J As JoinCondition = Nothing
		private _ComRes_Rea_J As JoinCondition = Nothing
		private _ValRes_Rea_J As JoinCondition = Nothing
		private _DataGera_REa_J As JoinCondition = Nothing
		private _NumArq_Rea_J As JoinCondition = Nothing
		private _Antecipado_Rea_J As JoinCondition = Nothing
		private _StatusCarteira_Rea_J As JoinCondition = Nothing
		private _UsrCad_Rea_J As JoinCondition = Nothing
		private _UsrAlt_Rea_J As JoinCondition = Nothing
		private _OcorrenciaExclusao_Rea_J As JoinCondition = Nothing
		private _DataExclusao_Rea_J As JoinCondition = Nothing
		private _DataEmis_Rea_J As JoinCondition = Nothing
		private _ValDesc_Rea_J As JoinCondition = Nothing
		private _StatusConstrugiro_Rea_J As JoinCondition = Nothing
		private _NumBol_Rea_J As JoinCondition = Nothing
		private _ValDescontoCondicional_Rea_J As JoinCondition = Nothing
		private _DataLimiteDescCond_Rea_J As JoinCondition = Nothing

		''' <summary>
		''' Declared with Dim, which inside a class means Private. AddJoinCondition reads this field
		''' on another JoinClause instance, which VB allows within the same class.
		''' </summary>
		Dim _joinparameter as JoinParameter
		''' <summary>
		''' Created by TearOff on first use and never cleared, not even by ClearJoinConditions.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Typed index over the registered joins. It looks up a join by its alias and wraps it in this
	''' table's JoinClause.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' The alias is matched against the joins already registered through Joins.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause 
			Get
				' An unknown alias returns Nothing rather than throwing, so callers must check the
				' result.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every access, so per-column caches on JoinClause
					' do not survive between lookups. The conditions themselves live on the
					' JoinParameter and are reused by column name.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

	''' <summary>
	''' Nothing until Where is first read, and never cleared after that. Conditions are dropped with
	''' WhereClauseReset on the kept instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Created on first access and kept, so conditions cached on it last until WhereClauseReset.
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
	''' Nothing until Aggregate is first read, then kept for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created on first access and kept, so aggregates cached on it last until
	''' AggregateClauseReset.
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
	''' Builds a positional INSERT. Column names and "?" placeholders are taken from the parameter
	''' collection in the same loop, so the Nth column always lines up with the Nth parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		' A fresh command on every call. Its parameters are new Parameter objects from
		' CreateParameters, so no two commands built here share a Parameter.
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim strExec As System.Text.StringBuilder = New StringBuilder
		Dim strExecValues As System.Text.StringBuilder = New StringBuilder

		' Text mode, because the INSERT string built below is sent as the command text.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters fixes the order of both the column list and the values. Changing the
		' order there changes both together.
		CreateParameters(cmd)

		' Example: the first two passes append "[SeuNum_Rea]," and "[Banco_Rea]," to the column
		' list, and "?,?," to the values list.
		For Each param as UAUADODB.Parameter In cmd.Parameters
			strExec.Append("[")
			' The column name is the parameter name without its "@". Each Parameters entry must
			' therefore be named "@" plus its exact column name.
			strExec.Append(param.Name.Replace("@",""))
			strExec.Append("],")
				
			' ADO binds "?" markers by position, not by name. Each one is filled from the
			' parameter at the same index.
			strExecValues.Append("?,")
				
		Next

		' ToString(0, Length - 1) drops the trailing comma. For example, "[A],[B]," becomes
		' "[A],[B]" and "?,?," becomes "?,?". CreateParameters always appends 27 parameters, so
		' neither builder is ever empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strExec.ToString(0,strExec.Length - 1), strExecValues.ToString(0,strExecValues.Length - 1))

		' For the default table the text reads "INSERT INTO [RecebAutoConfirmado]
		' ([SeuNum_Rea],...,[DataLimiteDescCond_Rea]) VALUES (?,...,?)", with 27 columns, 27
		' markers and two trailing spaces.
		return cmd

	End Function

	''' <summary>
	''' The UPDATE text is built by the base class from the full parameter set. It receives the same
	''' 27 parameters, in the same order, as the INSERT.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' Built the same way as the insert command: a new command, text mode, then the full
		' 27-parameter list from CreateParameters.
		Dim cmd As UAUADODB.Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base builds the statement from the parameter collection just filled, so
		' CreateParameters must run before this call.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		return cmd
	End Function

	''' <summary>
	''' The DELETE carries only the nine key parameters, since the statement needs nothing beyond
	''' the primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strExec As System.Text.StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' These nine match the key columns returned by GetPrimaryKeyFields. Adding or removing a
		' key column needs changes here, in GetPrimaryKeyFields, in LoadByPrimaryKey and in both
		' Delete overloads.
		cmd.Parameters.Append(Parameters.SeuNum_Rea)
		cmd.Parameters.Append(Parameters.Banco_Rea)
		cmd.Parameters.Append(Parameters.NumParcPrc_Rea)
		cmd.Parameters.Append(Parameters.TipoPrc_Rea)
		cmd.Parameters.Append(Parameters.NumParcGerPrc_Rea)
		cmd.Parameters.Append(Parameters.Empresa_Rea)
		cmd.Parameters.Append(Parameters.ObraPrc_Rea)
		cmd.Parameters.Append(Parameters.NumVendPrc_Rea)
		' NumBol_Rea closes the list, as it does in LoadByPrimaryKey, so both key-only statements
		' use the same nine-parameter order.
		cmd.Parameters.Append(Parameters.NumBol_Rea)

		' The text built from these parameters goes in front of the DELETE. GetWherePrimaryKey
		' supplies the key predicate after WHERE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Example: for the default table, the text after the declarations is "DELETE FROM
		' [RecebAutoConfirmado] WHERE " followed by the key predicate.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Add cada parâmetro com seu nome da coluna para um objeto <c>Command</c>.
	''' Esse Methodo é utilizado por GetInsertCommand e GetUpdateCommand.
	''' </summary>
	''' <param name="cmd">Objeto <c>Command</c> para o qual se deseja associar os parâmetros.</param>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		' Every column of the table gets one parameter here. The INSERT column list, its
		' placeholders and the UPDATE all follow this order.
		cmd.Parameters.Append(Parameters.SeuNum_Rea)
		cmd.Parameters.Append(Parameters.Banco_Rea)
		cmd.Parameters.Append(Parameters.NumParcPrc_Rea)
		cmd.Parameters.Append(Parameters.TipoPrc_Rea)
		cmd.Parameters.Append(Parameters.NumParcGerPrc_Rea)
		cmd.Parameters.Append(Parameters.Empresa_Rea)
		cmd.Parameters.Append(Parameters.ObraPrc_Rea)
		cmd.Parameters.Append(Parameters.NumVendPrc_Rea)
		' Agrupado_Rea is the first non-key column. From here on, only NumBol_Rea belongs to the
		' key.
		cmd.Parameters.Append(Parameters.Agrupado_Rea)
		cmd.Parameters.Append(Parameters.ValorPar_Rea)
		cmd.Parameters.Append(Parameters.Status_Rea)
		cmd.Parameters.Append(Parameters.ComRes_Rea)
		cmd.Parameters.Append(Parameters.ValRes_Rea)
		cmd.Parameters.Append(Parameters.DataGera_REa)
		cmd.Parameters.Append(Parameters.NumArq_Rea)
		cmd.Parameters.Append(Parameters.Antecipado_Rea)
		cmd.Parameters.Append(Parameters.StatusCarteira_Rea)
		cmd.Parameters.Append(Parameters.UsrCad_Rea)
		cmd.Parameters.Append(Parameters.UsrAlt_Rea)
		cmd.Parameters.Append(Parameters.OcorrenciaExclusao_Rea)
		cmd.Parameters.Append(Parameters.DataExclusao_Rea)
		cmd.Parameters.Append(Parameters.DataEmis_Rea)
		cmd.Parameters.Append(Parameters.ValDesc_Rea)
		cmd.Parameters.Append(Parameters.StatusConstrugiro_Rea)
		cmd.Parameters.Append(Parameters.NumBol_Rea)
		cmd.Parameters.Append(Parameters.ValDescontoCondicional_Rea)
		' A new column needs an append here, plus a Parameters definition, a ColumnNames constant,
		' a MyFields slot and typed and string properties, all in matching order.
		cmd.Parameters.Append(Parameters.DataLimiteDescCond_Rea)

	End Sub

	''' <summary>
	''' The nine key columns in alphabetical order. This is also the order of the arguments to
	''' LoadByPrimaryKey, Delete and ValidaDELETE.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		' This array is alphabetical, while the key parameters elsewhere follow column order. For
		' example, Banco_Rea comes first here but second in LoadByPrimaryKey's dictionary and in
		' GetDeleteCommand.
		Return New String() {
			ColumnNames.Banco_Rea,
			ColumnNames.Empresa_Rea,
			ColumnNames.NumBol_Rea,
			ColumnNames.NumParcGerPrc_Rea,
			ColumnNames.NumParcPrc_Rea,
			ColumnNames.NumVendPrc_Rea,
			ColumnNames.ObraPrc_Rea,
			ColumnNames.SeuNum_Rea,
			ColumnNames.TipoPrc_Rea
			}
	End Function

	''' <summary>
	''' Positions the cursor on the row at a zero-based Index by rewinding and stepping forward.
	''' Each call walks from the first row, so the cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount steps RowCount - 1 times and ends on the last row. For
		' example, with 3 rows and Index 5 there are two MoveNext calls.
		If Index >= Me.RowCount Then
			' Rewinding first means the walk below starts from the first row, wherever the cursor
			' was before.
			Me.Rewind()
			
			' Example: with RowCount 0 and Index 0, this branch is taken and the loop runs zero
			' times, because 0 To -2 is an empty range.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			' Returns here so the Index checks below do not rewind the cursor again.
			Exit Sub
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then
			' Example: Index -3 rewinds and stops on the first row.
			Me.Rewind()
			Exit Sub
		Else
			Me.Rewind()

			' Index moves from the first row reach the requested row. For example, with 3 rows
			' Index 2 makes two MoveNext calls and lands on the third row.
			For i As Integer = 0 To Index -1
				' The loop runs from 0 to Index - 1, so it makes exactly Index MoveNext calls.
				Me.MoveNext()
			Next
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once and registered with the query on first access. Later reads return the same
	''' list, so it is not registered again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			' Because registration happens only when the list is created, the query keeps pointing
			' at this one list for the life of the entity.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' The only validation applied before AddNew, Insert and Alter. It runs the not-null check and
	''' lets its exception pass unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)
	' Any exception from ValidaDadosNotNull, including ExceptionValoresInvalidos, reaches the
	' caller with its original stack trace.
	Try
		ValidaDadosNotNull(objRecebAutoConfirmadoInfo)
	Catch ex As System.Exception
		Throw
	End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_Rea As Short, ByVal Empresa_Rea As Short, ByVal NumBol_Rea As Integer, ByVal NumParcGerPrc_Rea As Integer, ByVal NumParcPrc_Rea As Integer, ByVal NumVendPrc_Rea As Integer, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Long, ByVal TipoPrc_Rea As String)

	End Sub

	''' <summary>
	''' Checks the four columns this entity requires before a write: TipoPrc_Rea, ObraPrc_Rea,
	''' DataGera_REa and UsrCad_Rea. All missing names are collected so one exception lists every
	''' gap at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)

		' Names are appended with a trailing comma. For example, missing TipoPrc_Rea and
		' UsrCad_Rea gives "TipoPrc_Rea,UsrCad_Rea,".
		Dim Msg As String = ""
		Try
			' String columns count as missing only when Nothing. An empty string passes this
			' check.
			If objRecebAutoConfirmadoInfo.TipoPrc_Rea Is Nothing Then
				' msg and Msg are the same variable, because VB names are not case-sensitive.
				msg = msg & "TipoPrc_Rea,"
			End If
			If objRecebAutoConfirmadoInfo.ObraPrc_Rea Is Nothing Then
				msg = msg & "ObraPrc_Rea,"
			End If
			' DateTime is a value type and can never be Nothing. Missing is therefore detected by
			' comparing against a fixed midnight value.
			If objRecebAutoConfirmadoInfo.DataGera_REa = CDate("#12:00:00 AM#") Then
				' Any DateTime that differs from that value passes, so a real date at midnight on
				' any other day is accepted.
				msg = msg & "DataGera_REa,"
			End If
			If objRecebAutoConfirmadoInfo.UsrCad_Rea Is Nothing Then
				msg = msg & "UsrCad_Rea,"
			End If
	
			' The exception is raised only after all four checks have run, so the message names
			' every missing column.
			If msg <> "" Then
				' Example: if only UsrCad_Rea is missing, the message is "UsrCad_Rea,", trailing
				' comma included.
				Throw New ExceptionValoresInvalidos("", msg)
			End If
		Catch ex As System.Exception
			' A bare Throw rethrows with the original stack trace intact.
			Throw
		End Try
	End Sub

#Region "AddNew"

	''' <summary>
	''' Upsert into the local recordset only. When a row with the same nine key values is already
	''' loaded, that row is overwritten in place. Otherwise a new row is appended. Nothing is
	''' written to the database here. Calling it twice with the same key leaves one row holding the
	''' second set of values.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)
		Try
			' Validation runs before any cursor movement or row creation, so a rejected object
			' leaves the recordset and its position as they were.
			ValidaDados(objRecebAutoConfirmadoInfo)

			' On an empty recordset there is nothing to search, so a new row is always added.
			' FindByPrimaryKey only runs when rows exist.
			If Not (MyBase.RowCount = 0) Then
				
				' This moves the current row to the match, so the assignments below land on the
				' existing row when one is found.
				MyBase.FindByPrimaryKey(objRecebAutoConfirmadoInfo)

				' EOF after the search means no loaded row has this key. Only then is a fresh row
				' added. If a row matched, the cursor stays on it and it is reused.
				If Me.DefaultView.EOF Then
					' MyBase.AddNew calls the base directly and bypasses this class's
					' parameterless override, which itself only forwards to the base.
					MyBase.AddNew()

				End If
			Else
				' The empty-recordset case, where FindByPrimaryKey is never called.
				MyBase.AddNew()
			End If

			' The nine key columns are copied first. The values come from the info object as
			' given, so a reused row keeps its key unchanged.
			Me.SeuNum_Rea = objRecebAutoConfirmadoInfo.SeuNum_Rea
			Me.Banco_Rea = objRecebAutoConfirmadoInfo.Banco_Rea
			Me.NumParcPrc_Rea = objRecebAutoConfirmadoInfo.NumParcPrc_Rea
			Me.TipoPrc_Rea = objRecebAutoConfirmadoInfo.TipoPrc_Rea
			Me.NumParcGerPrc_Rea = objRecebAutoConfirmadoInfo.NumParcGerPrc_Rea
			Me.Empresa_Rea = objRecebAutoConfirmadoInfo.Empresa_Rea
			Me.ObraPrc_Rea = objRecebAutoConfirmadoInfo.ObraPrc_Rea
			Me.NumVendPrc_Rea = objRecebAutoConfirmadoInfo.NumVendPrc_Rea
			' Agrupado_Rea is copied by value. If the info object marks it NULL, that state is not
			' carried over.
			Me.Agrupado_Rea = objRecebAutoConfirmadoInfo.Agrupado_Rea
			' Only the columns tested with IsColumnNull here are carried over as NULL. They are
			' ValorPar, Status, UsrAlt, DataExclusao, DataEmis, ValDesc, StatusConstrugiro and
			' DataLimiteDescCond. Every other column is copied through its typed property.
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().ValorPar_Rea) Then
				' The column name comes from the info object's ColumnNames() but is applied to
				' this entity's row, so both sources must hold the same string.
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().ValorPar_Rea)
			Else
				Me.ValorPar_Rea = objRecebAutoConfirmadoInfo.ValorPar_Rea
			End If
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().Status_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().Status_Rea)
			Else
				Me.Status_Rea = objRecebAutoConfirmadoInfo.Status_Rea
			End If
			' ComRes_Rea and ValRes_Rea are copied by value with no NULL test, unlike ValorPar_Rea
			' and Status_Rea just above.
			Me.ComRes_Rea = objRecebAutoConfirmadoInfo.ComRes_Rea
			Me.ValRes_Rea = objRecebAutoConfirmadoInfo.ValRes_Rea
			' DataGera_REa has already passed ValidaDadosNotNull, so the value copied here differs
			' from the midnight value that check rejects.
			Me.DataGera_REa = objRecebAutoConfirmadoInfo.DataGera_REa
			Me.NumArq_Rea = objRecebAutoConfirmadoInfo.NumArq_Rea
			Me.Antecipado_Rea = objRecebAutoConfirmadoInfo.Antecipado_Rea
			Me.StatusCarteira_Rea = objRecebAutoConfirmadoInfo.StatusCarteira_Rea
			' UsrCad_Rea has passed the Nothing check in ValidaDadosNotNull, so the value copied
			' here is not Nothing, though it may be empty.
			Me.UsrCad_Rea = objRecebAutoConfirmadoInfo.UsrCad_Rea
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().UsrAlt_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().UsrAlt_Rea)
			Else
				Me.UsrAlt_Rea = objRecebAutoConfirmadoInfo.UsrAlt_Rea
			End If
			Me.OcorrenciaExclusao_Rea = objRecebAutoConfirmadoInfo.OcorrenciaExclusao_Rea
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataExclusao_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataExclusao_Rea)
			Else
				Me.DataExclusao_Rea = objRecebAutoConfirmadoInfo.DataExclusao_Rea
			End If
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataEmis_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataEmis_Rea)
			Else
				Me.DataEmis_Rea = objRecebAutoConfirmadoInfo.DataEmis_Rea
			End If
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().ValDesc_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().ValDesc_Rea)
			Else
				Me.ValDesc_Rea = objRecebAutoConfirmadoInfo.ValDesc_Rea
			End If
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().StatusConstrugiro_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().StatusConstrugiro_Rea)
			Else
				Me.StatusConstrugiro_Rea = objRecebAutoConfirmadoInfo.StatusConstrugiro_Rea
			End If
			' NumBol_Rea is the last key column copied, in column order.
			Me.NumBol_Rea = objRecebAutoConfirmadoInfo.NumBol_Rea
			Me.ValDescontoCondicional_Rea = objRecebAutoConfirmadoInfo.ValDescontoCondicional_Rea
			If objRecebAutoConfirmadoInfo.IsColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataLimiteDescCond_Rea) Then
				MyBase.SetColumnNull(objRecebAutoConfirmadoInfo.ColumnNames().DataLimiteDescCond_Rea)
			Else
				Me.DataLimiteDescCond_Rea = objRecebAutoConfirmadoInfo.DataLimiteDescCond_Rea
			End If
		Catch ex As System.Exception
			' Rethrows from any step. A failure after a row was added or found therefore leaves
			' that row holding only the columns assigned before the failure.
			Throw
		End Try
	End Sub

#End Region

#Region "Insert"

	''' <summary>
	''' Validates and then hands the whole object to the base insert. A missing required column
	''' stops the write before any SQL runs.
	''' </summary>
	Public Sub Insert(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)
		Try
			ValidaDados(objRecebAutoConfirmadoInfo)
			' Reached only when ValidaDados returns normally. The base receives the same info
			' object that was just checked.
			MyBase.Insert(objRecebAutoConfirmadoInfo)
		Catch ex As System.Exception

			' Errors from either the check or the base insert reach the caller unchanged.
			Throw
		End Try
	End Sub

#End Region

#Region "Alter"

	''' <summary>
	''' Validates and then hands the whole object to the base update, with the same required-column
	''' rule as Insert.
	''' </summary>
	Public Sub Alter(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)
		Try
			ValidaDados(objRecebAutoConfirmadoInfo)
			' Reached only after the required-column check passes. The base receives the same info
			' object that was checked.
			MyBase.Alter(objRecebAutoConfirmadoInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Delete"
	''' <summary>
	''' Método que remove um registro da tabela RecebAutoConfirmado
	''' </summary>
	''' <param name="Banco_Rea">Maps to UAU.dbo.RecebAutoConfirmado.Banco_Rea</param>
        ''' <param name="Empresa_Rea">Maps to UAU.dbo.RecebAutoConfirmado.Empresa_Rea</param>
        ''' <param name="NumBol_Rea">Maps to UAU.dbo.RecebAutoConfirmado.NumBol_Rea</param>
        ''' <param name="NumParcGerPrc_Rea">Maps to UAU.dbo.RecebAutoConfirmado.NumParcGerPrc_Rea</param>
        ''' <param name="NumParcPrc_Rea">Maps to UAU.dbo.RecebAutoConfirmado.NumParcPrc_Rea</param>
        ''' <param name="NumVendPrc_Rea">Maps to UAU.dbo.RecebAutoConfirmado.NumVendPrc_Rea</param>
        ''' <param name="ObraPrc_Rea">Maps to UAU.dbo.RecebAutoConfirmado.ObraPrc_Rea</param>
        ''' <param name="SeuNum_Rea">Maps to UAU.dbo.RecebAutoConfirmado.SeuNum_Rea</param>
        ''' <param name="TipoPrc_Rea">Maps to UAU.dbo.RecebAutoConfirmado.TipoPrc_Rea</param>
	Public Sub Delete(ByVal Banco_Rea As Short, ByVal Empresa_Rea As Short, ByVal NumBol_Rea As Integer, ByVal NumParcGerPrc_Rea As Integer, ByVal NumParcPrc_Rea As Integer, ByVal NumVendPrc_Rea As Integer, ByVal ObraPrc_Rea As String, ByVal SeuNum_Rea As Long, ByVal TipoPrc_Rea As String)
		Try
			ValidaDELETE(Banco_Rea, Empresa_Rea, NumBol_Rea, NumParcGerPrc_Rea, NumParcPrc_Rea, NumVendPrc_Rea, ObraPrc_Rea, SeuNum_Rea, TipoPrc_Rea)

			' The nine key values are packed into an info object so both Delete overloads share
			' one path. Non-key columns are left at their defaults and are not used.
			Dim objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo	= New RecebAutoConfirmadoInfo
			' Only the nine key properties are set on the new info object. Every other property
			' keeps its default.
			objRecebAutoConfirmadoInfo.SeuNum_Rea = SeuNum_Rea
            objRecebAutoConfirmadoInfo.Banco_Rea = Banco_Rea
            objRecebAutoConfirmadoInfo.NumParcPrc_Rea = NumParcPrc_Rea
            objRecebAutoConfirmadoInfo.TipoPrc_Rea = TipoPrc_Rea
            objRecebAutoConfirmadoInfo.NumParcGerPrc_Rea = NumParcGerPrc_Rea
            objRecebAutoConfirmadoInfo.Empresa_Rea = Empresa_Rea
            objRecebAutoConfirmadoInfo.ObraPrc_Rea = ObraPrc_Rea
            objRecebAutoConfirmadoInfo.NumVendPrc_Rea = NumVendPrc_Rea
			objRecebAutoConfirmadoInfo.NumBol_Rea = NumBol_Rea


			' Resolves to the overload that takes a RecebAutoConfirmadoInfo, so the database
			' delete and the local cleanup both run from there.
			Delete(objRecebAutoConfirmadoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Removes the record in two places. First the base class deletes it from the table. Then any
	''' copy already loaded in this recordset is dropped, so the local view matches the database
	''' without a reload.
	''' </summary>
	Public Sub Delete(ByVal objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo)
		Dim objRecebAutoConfirmado As RecebAutoConfirmado

		objRecebAutoConfirmado = New RecebAutoConfirmado

		Try
			ValidaDELETE(objRecebAutoConfirmadoInfo.Banco_Rea, objRecebAutoConfirmadoInfo.Empresa_Rea, objRecebAutoConfirmadoInfo.NumBol_Rea, objRecebAutoConfirmadoInfo.NumParcGerPrc_Rea, objRecebAutoConfirmadoInfo.NumParcPrc_Rea, objRecebAutoConfirmadoInfo.NumVendPrc_Rea, objRecebAutoConfirmadoInfo.ObraPrc_Rea, objRecebAutoConfirmadoInfo.SeuNum_Rea, objRecebAutoConfirmadoInfo.TipoPrc_Rea)
			' The base delete runs before the local row is touched. If it throws, the loaded row
			' stays in place.
			MyBase.Delete(objRecebAutoConfirmadoInfo)

			' The local cleanup is skipped when nothing is loaded, because an empty recordset has
			' no row to search or remove.
			If Not (MyBase.RowCount = 0) Then
				' The search below moves the cursor and may change the filter. The caller's
				' position and filter are saved first and restored after the removal.
				MyBase.ArmazenarPosicaoEFiltro()

				' Only the nine key columns are copied into the search object, so the lookup
				' matches on the key alone. The other values in the caller's object play no part.
				Dim objChaveInfo As RecebAutoConfirmadoInfo = New RecebAutoConfirmadoInfo
				objChaveInfo.SeuNum_Rea = objRecebAutoConfirmadoInfo.SeuNum_Rea
				objChaveInfo.Banco_Rea = objRecebAutoConfirmadoInfo.Banco_Rea
				objChaveInfo.NumParcPrc_Rea = objRecebAutoConfirmadoInfo.NumParcPrc_Rea
				objChaveInfo.TipoPrc_Rea = objRecebAutoConfirmadoInfo.TipoPrc_Rea
				objChaveInfo.NumParcGerPrc_Rea = objRecebAutoConfirmadoInfo.NumParcGerPrc_Rea
				objChaveInfo.Empresa_Rea = objRecebAutoConfirmadoInfo.Empresa_Rea
				objChaveInfo.ObraPrc_Rea = objRecebAutoConfirmadoInfo.ObraPrc_Rea
				objChaveInfo.NumVendPrc_Rea = objRecebAutoConfirmadoInfo.NumVendPrc_Rea
				objChaveInfo.NumBol_Rea = objRecebAutoConfirmadoInfo.NumBol_Rea
				' After this call the cursor is either on the matching row or at EOF, and the EOF
				' test below tells which.
				MyBase.FindByPrimaryKey(objChaveInfo)
				
				' The local row is removed only when the key was found. A record deleted in the
				' database but never loaded here leaves the recordset unchanged.
				If Not Me.DefaultView.EOF Then
					' Deletes the current row through the recordset view, which the search above
					' placed on the matching key.
					DirectCast(MyBase.DefaultView,UAUADODB.Recordset).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Confirms the removal of the current row in the local recordset once the
					' database delete has succeeded.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved before the search, including when no
				' matching row was found.
				MyBase.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			' Any failure, from the database delete or from the local cleanup, reaches the caller
			' unchanged.
			Throw
		End Try
	End Sub
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new info object. With no current row, where EOF or BOF is
	''' true, it returns an info object with no columns assigned.
	''' </summary>
	Public Function GetInfoData() As RecebAutoConfirmadoInfo

		' Created before the cursor check, so the caller always gets an object back and never
		' Nothing.
		Dim objRecebAutoConfirmadoInfo As RecebAutoConfirmadoInfo = New RecebAutoConfirmadoInfo

		' EOF or BOF is true when there is no current row. Only a row the cursor stands on
		' gets copied.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			' Key columns are copied first, in column order, with no NULL test.
			objRecebAutoConfirmadoInfo.SeuNum_Rea = Me.SeuNum_Rea
			objRecebAutoConfirmadoInfo.Banco_Rea = Me.Banco_Rea
			objRecebAutoConfirmadoInfo.NumParcPrc_Rea = Me.NumParcPrc_Rea
			objRecebAutoConfirmadoInfo.TipoPrc_Rea = Me.TipoPrc_Rea
			objRecebAutoConfirmadoInfo.NumParcGerPrc_Rea = Me.NumParcGerPrc_Rea
			objRecebAutoConfirmadoInfo.Empresa_Rea = Me.Empresa_Rea
			objRecebAutoConfirmadoInfo.ObraPrc_Rea = Me.ObraPrc_Rea
			objRecebAutoConfirmadoInfo.NumVendPrc_Rea = Me.NumVendPrc_Rea
			objRecebAutoConfirmadoInfo.Agrupado_Rea = Me.Agrupado_Rea
			' When a nullable column is NULL its info property is not assigned, so it keeps the
			' default it has in a new RecebAutoConfirmadoInfo.
			If Not MyBase.IsColumnNull(ColumnNames.ValorPar_Rea) Then
				objRecebAutoConfirmadoInfo.ValorPar_Rea = Me.ValorPar_Rea
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Status_Rea) Then
				objRecebAutoConfirmadoInfo.Status_Rea = Me.Status_Rea
			End If
			' These seven columns, ComRes_Rea through UsrCad_Rea, are copied without NULL tests.
			' Only the eight columns checked with IsColumnNull are skipped when NULL.
			objRecebAutoConfirmadoInfo.ComRes_Rea = Me.ComRes_Rea
			objRecebAutoConfirmadoInfo.ValRes_Rea = Me.ValRes_Rea
			objRecebAutoConfirmadoInfo.DataGera_REa = Me.DataGera_REa
			objRecebAutoConfirmadoInfo.NumArq_Rea = Me.NumArq_Rea
			objRecebAutoConfirmadoInfo.Antecipado_Rea = Me.Antecipado_Rea
			objRecebAutoConfirmadoInfo.StatusCarteira_Rea = Me.StatusCarteira_Rea
			objRecebAutoConfirmadoInfo.UsrCad_Rea = Me.UsrCad_Rea
			If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_Rea) Then
				objRecebAutoConfirmadoInfo.UsrAlt_Rea = Me.UsrAlt_Rea
			End If
			objRecebAutoConfirmadoInfo.OcorrenciaExclusao_Rea = Me.OcorrenciaExclusao_Rea
			If Not MyBase.IsColumnNull(ColumnNames.DataExclusao_Rea) Then
				objRecebAutoConfirmadoInfo.DataExclusao_Rea = Me.DataExclusao_Rea
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataEmis_Rea) Then
				objRecebAutoConfirmadoInfo.DataEmis_Rea = Me.DataEmis_Rea
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValDesc_Rea) Then
				objRecebAutoConfirmadoInfo.ValDesc_Rea = Me.ValDesc_Rea
			End If
			If Not MyBase.IsColumnNull(ColumnNames.StatusConstrugiro_Rea) Then
				objRecebAutoConfirmadoInfo.StatusConstrugiro_Rea = Me.StatusConstrugiro_Rea
			End If
			objRecebAutoConfirmadoInfo.NumBol_Rea = Me.NumBol_Rea
			objRecebAutoConfirmadoInfo.ValDescontoCondicional_Rea = Me.ValDescontoCondicional_Rea
			If Not MyBase.IsColumnNull(ColumnNames.DataLimiteDescCond_Rea) Then
				objRecebAutoConfirmadoInfo.DataLimiteDescCond_Rea = Me.DataLimiteDescCond_Rea
			End If
		End If

		' The eight columns whose NULL state GetInfoData respects are the same eight that
		' AddNew(info) carries over as NULL. An info object read here and passed back to AddNew
		' keeps those NULLs only if the info object reports them through IsColumnNull.
		Return objRecebAutoConfirmadoInfo
	End Function
#End Region

End Class
