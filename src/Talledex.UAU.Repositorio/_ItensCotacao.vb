' Binds the ItensCotacao table to a recordset-backed entity. Rows are loaded through the base
' SqlClientEntity, read and written column by column on the current row, and saved through INSERT,
' UPDATE and DELETE commands built here. Every command, filter, aggregate and join takes its ADO
' parameters from the nested Parameters factory, where each name is "@" plus the column name, and
' several methods strip the "@" to rebuild column names. The Info-based AddNew, Insert, Alter and
' Delete validate first, and Delete also removes the matching row from the loaded recordset after
' the base delete. The Where, Aggregate and Joins builders register parameters with the base Query
' as a side effect of reading their properties, so the properties a caller reads decide the query
' that runs.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract entity that carries all column logic for the table. The five key columns CodForn_item,
''' CodIns_item, CondPag_item, Empresa_item and NumCot_item appear in that same order in
''' LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields, both Delete overloads and the key-only
''' Info object built during Delete, so a change to the key must be made in all of them.
''' </summary>
Public MustInherit Class _ItensCotacao
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed and string property passes its slot to the base
	''' GetField together with the matching ColumnNames constant, so slot and name must always refer
	''' to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read. From then on, one WhereClause instance collects
	''' every filter registered for this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until Aggregate is first read, then holds the single AggregateClause for this
	''' entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Stays Nothing until Joins is first read. That first read is also the moment the proxy is
	''' handed to the base Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled lazily by ColumnNamesCOM and then reused, so COM callers receive the same object on
	''' every call.
	''' </summary>
	Private _ColumnNamesCOM As ItensCotacaoColumnNames

	Public Sub New()
		' QuerySource is the table name used by every SQL string built here and by each Where
		' condition registered with the base Query. Changing it retargets LoadAll,
		' LoadByPrimaryKey, all three commands and the filters together.
		Me.QuerySource = "ItensCotacao"
	End Sub

#Region "AddNew"
	''' <summary>
	''' Plain delegation to the base row creation. The Overloads AddNew that takes an Info object
	''' below is a separate method and does not route through this one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region "LoadAll"
	''' <summary>
	''' Loads every row of the table into the recordset. Before a filtered query can run, this is
	''' one of the calls that fills RowCount, which AddNew(Info) and Delete(Info) check.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParameters As ListDictionary = Nothing

		' The parameter list is Nothing because the statement has no placeholders to bind.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "LoadByPrimaryKey"
	''' <summary>
	''' Loads the rows matching all five key values. The values go into a ListDictionary keyed by
	''' fresh Parameters objects. CriaDeclaracaoParametros turns that list into text placed before
	''' the SELECT, and the base GetWherePrimaryKey supplies the predicate over the key columns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodForn_item As Integer, CodIns_item As String, CondPag_item As Byte, Empresa_item As Short, NumCot_item As Integer) As Boolean

		' The insertion order below (CodForn, CodIns, CondPag, Empresa, NumCot) follows
		' GetPrimaryKeyFields, which is the order the base key predicate is built from.
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		listParameters.Add(_ItensCotacao.Parameters.CodForn_item, CodForn_item)
		listParameters.Add(_ItensCotacao.Parameters.CodIns_item, CodIns_item)
		listParameters.Add(_ItensCotacao.Parameters.CondPag_item, CondPag_item)
		listParameters.Add(_ItensCotacao.Parameters.Empresa_item, Empresa_item)
		listParameters.Add(_ItensCotacao.Parameters.NumCot_item, NumCot_item)
		Dim sqlString As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' sqlWhere is still empty when it is concatenated here, so this string ends at "WHERE ".
		' The key predicate reaches the query only through the append in the return statement,
		' after GetWherePrimaryKey has filled sqlWhere, so that append must stay if this line
		' changes.
		sqlString &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

		sqlWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlString & sqlWhere, listParameters, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "ColumnNamesCOM Class"
	''' <summary>
	''' Creates the COM-facing column-name object on the first call and returns that same instance
	''' on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensCotacaoColumnNames
		If (_ColumnNamesCOM Is Nothing) Then
			_ColumnNamesCOM = New ItensCotacaoColumnNames()
		End If

		Return _ColumnNamesCOM
	End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row through the base GetX and SetX helpers
	''' and does not check for null. Callers that must tell a null column from a value use
	''' IsColumnNull or the s_ string properties further down. Short here pairs with the
	''' SqlDbType.SmallInt parameter declared for this column.
	''' </summary>
	Public Overridable Property Empresa_item As Short
		Get
			Dim data_ As Short = MyBase.GetShort(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item))
			Return data_
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item), Value)
		End Set
	End Property

	''' <summary>
	''' Integer matches the SqlDbType.Int parameter declared for NumCot_item. A type change must be
	''' made here, in the s_ property converter and in Parameters together.
	''' </summary>
	Public Overridable Property NumCot_item As Integer
		Get
			Dim data_ As Integer = MyBase.GetInteger(MyBase.GetField(fields.NumCot_item, ColumnNames.NumCot_item))
			Return data_
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_item, ColumnNames.NumCot_item), Value)
		End Set
	End Property

	''' <summary>
	''' The only key column typed as String, and so the only key that can hold Nothing.
	''' ValidaDadosNotNull rejects Nothing for it in the Info object before AddNew, Insert or Alter
	''' proceed.
	''' </summary>
	Public Overridable Property CodIns_item As String
		Get
			Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.CodIns_item, ColumnNames.CodIns_item))
			Return data_
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_item, ColumnNames.CodIns_item), Value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter. The s_ form parses text through SetByteAsString
	''' before the value reaches this setter.
	''' </summary>
	Public Overridable Property CondPag_item As Byte
		Get
			Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.CondPag_item, ColumnNames.CondPag_item))
			Return data_
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CondPag_item, ColumnNames.CondPag_item), Value)
		End Set
	End Property

	''' <summary>
	''' Integer key column. It is the first argument of both LoadByPrimaryKey and Delete, and the
	''' first key in GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Property CodForn_item As Integer
		Get
			Dim data_ As Integer = MyBase.GetInteger(MyBase.GetField(fields.CodForn_item, ColumnNames.CodForn_item))
			Return data_
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_item, ColumnNames.CodForn_item), Value)
		End Set
	End Property

	''' <summary>
	''' Double pairs with the DataTypeEnum.adDouble parameter. Unlike the key columns, it may be
	''' null: AddNew and GetInfoData check it with IsColumnNull before copying.
	''' </summary>
	Public Overridable Property Preco_item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.Preco_item, ColumnNames.Preco_item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_item, ColumnNames.Preco_item), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column that may be null in the Info object. AddNew copies a null as a null column
	''' instead of calling this setter.
	''' </summary>
	Public Overridable Property Status_item As Byte
		Get
			Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.Status_item, ColumnNames.Status_item))
			Return data_
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_item, ColumnNames.Status_item), Value)
		End Set
	End Property

	''' <summary>
	''' One of the Double columns that AddNew and GetInfoData copy only when the source is not null.
	''' </summary>
	Public Overridable Property QtdeSolicit_item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.QtdeSolicit_item, ColumnNames.QtdeSolicit_item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeSolicit_item, ColumnNames.QtdeSolicit_item), Value)
		End Set
	End Property

	Public Overridable Property QtdeCot_item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.QtdeCot_item, ColumnNames.QtdeCot_item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeCot_item, ColumnNames.QtdeCot_item), Value)
		End Set
	End Property

	''' <summary>
	''' String column backed by a VarChar parameter. An empty string set here is stored as text,
	''' while the same empty string set through s_Unid_item becomes a null column.
	''' </summary>
	Public Overridable Property Unid_item As String
		Get
			Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.Unid_item, ColumnNames.Unid_item))
			Return data_
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_item, ColumnNames.Unid_item), Value)
		End Set
	End Property

	Public Overridable Property Marca_item As String
		Get
			Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.Marca_item, ColumnNames.Marca_item))
			Return data_
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Marca_item, ColumnNames.Marca_item), Value)
		End Set
	End Property

	Public Overridable Property Ipi_item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.Ipi_item, ColumnNames.Ipi_item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Ipi_item, ColumnNames.Ipi_item), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column paired with a TinyInt parameter and included in the null-checked copy in both
	''' AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property NForn_item As Byte
		Get
			Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.NForn_item, ColumnNames.NForn_item))
			Return data_
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NForn_item, ColumnNames.NForn_item), Value)
		End Set
	End Property

	Public Overridable Property QtdeEnt_cfc As Byte
		Get
			Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.QtdeEnt_cfc, ColumnNames.QtdeEnt_cfc))
			Return data_
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeEnt_cfc, ColumnNames.QtdeEnt_cfc), Value)
		End Set
	End Property

	Public Overridable Property IntervEnt_cfc As Byte
		Get
			Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(fields.IntervEnt_cfc, ColumnNames.IntervEnt_cfc))
			Return data_
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IntervEnt_cfc, ColumnNames.IntervEnt_cfc), Value)
		End Set
	End Property

	''' <summary>
	''' The last column in the null-checked group. AddNew and GetInfoData copy everything after it
	''' without checking for null.
	''' </summary>
	Public Overridable Property CodMarca_Item As String
		Get
			Dim data_ As String = MyBase.GetString(MyBase.GetField(fields.CodMarca_Item, ColumnNames.CodMarca_Item))
			Return data_
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodMarca_Item, ColumnNames.CodMarca_Item), Value)
		End Set
	End Property

	''' <summary>
	''' One of the four trailing columns (PorcIpi_Item, PorcIcms_Item, ValorIcms_Item, ItemCot_Item)
	''' that AddNew and GetInfoData copy without an IsColumnNull check.
	''' </summary>
	Public Overridable Property PorcIpi_Item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.PorcIpi_Item, ColumnNames.PorcIpi_Item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcIpi_Item, ColumnNames.PorcIpi_Item), Value)
		End Set
	End Property

	Public Overridable Property PorcIcms_Item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.PorcIcms_Item, ColumnNames.PorcIcms_Item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcIcms_Item, ColumnNames.PorcIcms_Item), Value)
		End Set
	End Property

	Public Overridable Property ValorIcms_Item As Double
		Get
			Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(fields.ValorIcms_Item, ColumnNames.ValorIcms_Item))
			Return data_
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorIcms_Item, ColumnNames.ValorIcms_Item), Value)
		End Set
	End Property

	''' <summary>
	''' Short column paired with SmallInt. It is not among the five columns GetPrimaryKeyFields
	''' returns, so it plays no part in lookups by key.
	''' </summary>
	Public Overridable Property ItemCot_Item As Short
		Get
			Dim data_ As Short = MyBase.GetShort(MyBase.GetField(fields.ItemCot_Item, ColumnNames.ItemCot_Item))
			Return data_
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemCot_Item, ColumnNames.ItemCot_Item), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The s_ properties map a database null to String.Empty and back. Reading a null column gives
	''' "", and assigning "" makes the column null. Because VB's = operator treats Nothing and "" as
	''' equal for strings, assigning Nothing also nulls the column. Any other text is parsed by the
	''' base SetXAsString helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_item As String
		Get
			' The null test runs before GetField, so a null column returns "" without reaching the
			' Short-to-text conversion.
			If Me.IsColumnNull(ColumnNames.Empresa_item) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_item)
			Else
				' The value is stored through the Empresa_item property rather than SetShort
				' directly, so an override of the typed property also applies to text input.
				Me.Empresa_item = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "42" is parsed by SetIntegerAsString and stored as 42 through
	''' NumCot_item; assigning "" nulls the column; reading that null back yields "".
	''' </summary>
	Public Overridable Property s_NumCot_item As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCot_item) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_item, ColumnNames.NumCot_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCot_item)
			Else
				Me.NumCot_item = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this String column, an empty value still becomes a null column rather than an empty
	''' string, so an empty code cannot be stored through the s_ form. Only non-empty text goes
	''' through SetStringAsString.
	''' </summary>
	Public Overridable Property s_CodIns_item As String
		Get
			If Me.IsColumnNull(ColumnNames.CodIns_item) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_item, ColumnNames.CodIns_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodIns_item)
			Else
				Me.CodIns_item = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte key column. The same "" rule applies, so nothing here prevents a key column from being
	''' set to null.
	''' </summary>
	Public Overridable Property s_CondPag_item As String
		Get
			If Me.IsColumnNull(ColumnNames.CondPag_item) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_item, ColumnNames.CondPag_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CondPag_item)
			Else
				Me.CondPag_item = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer key handled exactly like the non-key columns. "" makes it null; other text passes
	''' through SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_CodForn_item As String
		Get
			If Me.IsColumnNull(ColumnNames.CodForn_item) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_item, ColumnNames.CodForn_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodForn_item)
			Else
				Me.CodForn_item = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: a null Preco_item reads as "" here, because the null test runs before
	''' GetDoubleAsString, whereas the Double property has no such test.
	''' </summary>
	Public Overridable Property s_Preco_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_item, ColumnNames.Preco_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Preco_item)
			Else
				Me.Preco_item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte status column with the same null mapping. Numeric text is parsed by SetByteAsString.
	''' </summary>
	Public Overridable Property s_Status_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Status_item) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_item, ColumnNames.Status_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Status_item)
			Else
				Me.Status_item = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double quantity column. "" nulls it, and other text is parsed by SetDoubleAsString and
	''' stored through QtdeSolicit_item.
	''' </summary>
	Public Overridable Property s_QtdeSolicit_item As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeSolicit_item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSolicit_item, ColumnNames.QtdeSolicit_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeSolicit_item)
			Else
				Me.QtdeSolicit_item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeCot_item As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeCot_item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeCot_item, ColumnNames.QtdeCot_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeCot_item)
			Else
				Me.QtdeCot_item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String column. Reading null yields "", and writing "" yields null, so an empty unit and a
	''' missing unit look the same through this property.
	''' </summary>
	Public Overridable Property s_Unid_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Unid_item) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_item, ColumnNames.Unid_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Unid_item)
			Else
				Me.Unid_item = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Marca_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Marca_item) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Marca_item, ColumnNames.Marca_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Marca_item)
			Else
				Me.Marca_item = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Double mapping as the other s_ Double properties. Only "" and Nothing become null; any
	''' other text is parsed.
	''' </summary>
	Public Overridable Property s_Ipi_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Ipi_item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Ipi_item, ColumnNames.Ipi_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ipi_item)
			Else
				Me.Ipi_item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte column. Text goes through SetByteAsString before reaching NForn_item.
	''' </summary>
	Public Overridable Property s_NForn_item As String
		Get
			If Me.IsColumnNull(ColumnNames.NForn_item) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.NForn_item, ColumnNames.NForn_item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NForn_item)
			Else
				Me.NForn_item = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeEnt_cfc As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeEnt_cfc) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeEnt_cfc, ColumnNames.QtdeEnt_cfc))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeEnt_cfc)
			Else
				Me.QtdeEnt_cfc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntervEnt_cfc As String
		Get
			If Me.IsColumnNull(ColumnNames.IntervEnt_cfc) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.IntervEnt_cfc, ColumnNames.IntervEnt_cfc))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IntervEnt_cfc)
			Else
				Me.IntervEnt_cfc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' String column for which "" and Nothing both become null, matching the other String s_
	''' properties.
	''' </summary>
	Public Overridable Property s_CodMarca_Item As String
		Get
			If Me.IsColumnNull(ColumnNames.CodMarca_Item) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodMarca_Item, ColumnNames.CodMarca_Item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodMarca_Item)
			Else
				Me.CodMarca_Item = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column that AddNew copies without a null check, although its s_ form still lets a
	''' caller null it with "".
	''' </summary>
	Public Overridable Property s_PorcIpi_Item As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcIpi_Item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIpi_Item, ColumnNames.PorcIpi_Item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcIpi_Item)
			Else
				Me.PorcIpi_Item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIcms_Item As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcIcms_Item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIcms_Item, ColumnNames.PorcIcms_Item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcIcms_Item)
			Else
				Me.PorcIcms_Item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorIcms_Item As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorIcms_Item) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIcms_Item, ColumnNames.ValorIcms_Item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorIcms_Item)
			Else
				Me.ValorIcms_Item = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short column read through GetShortAsString and written through SetShortAsString, the same
	''' pair s_Empresa_item uses.
	''' </summary>
	Public Overridable Property s_ItemCot_Item As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemCot_Item) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemCot_Item, ColumnNames.ItemCot_Item))
		End Get
		Set(Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ItemCot_Item)
			Else
				Me.ItemCot_Item = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' The clause is created once and then reused, so filters registered through it accumulate on
	''' the base Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' The clause is created once and then reused, so aggregate parameters accumulate on the base
	''' Query until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region

#Region "Overrides and Helpers"
	''' <summary>
	''' Builds a positional INSERT with one bracketed column and one "?" for each parameter
	''' CreateParameters appended, in the same order, so the nth placeholder binds the nth
	''' parameter. Reordering CreateParameters reorders the column list and placeholders together.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSql As New Text.StringBuilder()
		Dim strParam As New Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters

			strSql.Append("[")
			' The column name is the parameter name without "@": @Preco_item becomes [Preco_item].
			' This works only while each Parameters name is "@" plus the exact column name.
			strSql.Append(p.Name.Replace("@", ""))
			strSql.Append("],")

			strParam.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With only the first two parameters,
		' "[Empresa_item],[NumCot_item]," and "?,?," would become "[Empresa_item],[NumCot_item]"
		' and "?,?". CreateParameters always appends twenty, so neither builder is empty; an empty
		' one would make the length argument -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSql.ToString(0, strSql.Length - 1),
			strParam.ToString(0, strParam.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Passes all twenty parameters, in CreateParameters order, to the base GetSQLUpdate, which
	''' builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Deletes by key only. The five key parameters are appended in GetPrimaryKeyFields order,
	''' CriaDeclaracaoParametros derives leading text from them, and GetWherePrimaryKey supplies the
	''' predicate over the same five columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSql As New Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodForn_item)
		cmd.Parameters.Append(Parameters.CodIns_item)
		cmd.Parameters.Append(Parameters.CondPag_item)
		cmd.Parameters.Append(Parameters.Empresa_item)
		cmd.Parameters.Append(Parameters.NumCot_item)
		' This is the command-based form of CriaDeclaracaoParametros; LoadByPrimaryKey uses the
		' ListDictionary form. In both, the result is placed in front of the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Uses &= so the DELETE follows the text produced on the previous line instead of
		' replacing it.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends one fresh parameter per column in table column order, which differs from the key
	''' order used elsewhere. GetInsertCommand takes both its column list and its placeholders from
	''' this list, and GetUpdateCommand passes it to GetSQLUpdate. A new column must be added here
	''' as well as in Parameters, ColumnNames, MyFields, the properties and the clause classes.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_item)
		cmd.Parameters.Append(Parameters.NumCot_item)
		cmd.Parameters.Append(Parameters.CodIns_item)
		cmd.Parameters.Append(Parameters.CondPag_item)
		cmd.Parameters.Append(Parameters.CodForn_item)
		cmd.Parameters.Append(Parameters.Preco_item)
		cmd.Parameters.Append(Parameters.Status_item)
		cmd.Parameters.Append(Parameters.QtdeSolicit_item)
		cmd.Parameters.Append(Parameters.QtdeCot_item)
		cmd.Parameters.Append(Parameters.Unid_item)
		cmd.Parameters.Append(Parameters.Marca_item)
		cmd.Parameters.Append(Parameters.Ipi_item)
		cmd.Parameters.Append(Parameters.NForn_item)
		cmd.Parameters.Append(Parameters.QtdeEnt_cfc)
		cmd.Parameters.Append(Parameters.IntervEnt_cfc)
		cmd.Parameters.Append(Parameters.CodMarca_Item)
		cmd.Parameters.Append(Parameters.PorcIpi_Item)
		cmd.Parameters.Append(Parameters.PorcIcms_Item)
		cmd.Parameters.Append(Parameters.ValorIcms_Item)
		cmd.Parameters.Append(Parameters.ItemCot_Item)

	End Sub

	''' <summary>
	''' Key column names in the order used by LoadByPrimaryKey and GetDeleteCommand, whose
	''' parameters feed the predicate that the base GetWherePrimaryKey builds.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.CodForn_item, ColumnNames.CodIns_item, ColumnNames.CondPag_item, ColumnNames.Empresa_item, ColumnNames.NumCot_item}
	End Function
#End Region

#Region "Item"
	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward with MoveNext.
	''' Indexes outside 0 to RowCount - 1 are clamped to the first or last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		Dim i As Integer

		' An index at or past RowCount steps RowCount - 1 times from the first row. This
		' leaves the cursor on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Example: RowCount 5 and Index 9 give i = 0 through 3, four MoveNext calls, ending on
			' the fifth and last row. With RowCount 0, the loop runs from 0 to -2, takes no steps,
			' and only Rewind happens.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both land on the first row. On an empty recordset, Index 0
		' takes the branch above instead, with the same single Rewind.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		' Example: Index 2 gives i = 0 and 1, so two MoveNext calls leave the cursor on the third
		' row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub
#End Region

#Region "Dynamic Query"
	''' <summary>
	''' Creates the proxy and hands it to the base Query in the same step, so SetJoins runs only on
	''' the first read. The same proxy then collects every join for this entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>The tables ItensCotacao is joined with, by the name each join is added under.</summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public NotInheritable Class Relations
		''' <summary>
		''' Passing this value to the Joins indexer returns Nothing until a join has been stored
		''' under that name.
		''' </summary>
		Public Const Cotacao As String = "Cotacao"
	End Class
#End Region

#Region "IBusinessEntity Insert, Update and Delete"

	''' <summary>
	''' Gathers the pre-write checks for AddNew, Insert and Alter. Catching and then using a bare
	''' Throw passes the original exception up unchanged with its stack trace, and the methods below
	''' repeat that pattern.
	''' </summary>
	Private Sub ValidaDados(objItensCotacaoInfo As ItensCotacaoInfo)

		Try
			ValidaDadosNotNull(objItensCotacaoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDelete(CodForn_item As Integer, CodIns_item As String, CondPag_item As Byte, Empresa_item As Short, NumCot_item As Integer)

	End Sub

	''' <summary>
	''' Collects the names of required columns that are Nothing into a comma-terminated list and
	''' raises a single ExceptionValoresInvalidos for all of them. CodIns_item is the only column
	''' checked, and the only key declared as String; the other keys are value types and cannot be
	''' Nothing. An empty string passes. Nothing produces the list "CodIns_item,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensCotacaoInfo As ItensCotacaoInfo)

		Dim strColumnsNotNull As String = ""
		Try

			If objItensCotacaoInfo.CodIns_item Is Nothing Then
				strColumnsNotNull &= "CodIns_item,"
			End If

			' The exception is thrown only when at least one name was collected, so an Info object
			' whose CodIns_item is set returns without error.
			If strColumnsNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strColumnsNotNull)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Adds or overwrites a row in the loaded recordset from an Info object. Validation runs first,
	''' so nothing is positioned or added when CodIns_item is Nothing. When rows are loaded,
	''' FindByPrimaryKey searches for the Info object's key. A match leaves the cursor on that row
	''' and the assignments below overwrite it. Only a search ending at EOF adds a new row.
	''' </summary>
	Public Overloads Sub AddNew(objItensCotacaoInfo As ItensCotacaoInfo)
		Try

			ValidaDados(objItensCotacaoInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objItensCotacaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With an empty recordset the key search is skipped and a new row is added
				' straight away.
				MyBase.AddNew()
			End If

			' The five key columns are copied without a null check. On a matched row they are
			' rewritten with the values that were just found.
			Me.Empresa_item = objItensCotacaoInfo.Empresa_item
			Me.NumCot_item = objItensCotacaoInfo.NumCot_item
			Me.CodIns_item = objItensCotacaoInfo.CodIns_item
			Me.CondPag_item = objItensCotacaoInfo.CondPag_item
			Me.CodForn_item = objItensCotacaoInfo.CodForn_item
			' From Preco_item through CodMarca_Item, a null column in the Info object becomes a
			' null column here instead of going through the typed setter. The column name comes
			' from the Info object's own ColumnNames instance.
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().Preco_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().Preco_item)
			Else
				Me.Preco_item = objItensCotacaoInfo.Preco_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().Status_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().Status_item)
			Else
				Me.Status_item = objItensCotacaoInfo.Status_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().QtdeSolicit_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().QtdeSolicit_item)
			Else
				Me.QtdeSolicit_item = objItensCotacaoInfo.QtdeSolicit_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().QtdeCot_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().QtdeCot_item)
			Else
				Me.QtdeCot_item = objItensCotacaoInfo.QtdeCot_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().Unid_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().Unid_item)
			Else
				Me.Unid_item = objItensCotacaoInfo.Unid_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().Marca_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().Marca_item)
			Else
				Me.Marca_item = objItensCotacaoInfo.Marca_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().Ipi_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().Ipi_item)
			Else
				Me.Ipi_item = objItensCotacaoInfo.Ipi_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().NForn_item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().NForn_item)
			Else
				Me.NForn_item = objItensCotacaoInfo.NForn_item
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().QtdeEnt_cfc) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().QtdeEnt_cfc)
			Else
				Me.QtdeEnt_cfc = objItensCotacaoInfo.QtdeEnt_cfc
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().IntervEnt_cfc) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().IntervEnt_cfc)
			Else
				Me.IntervEnt_cfc = objItensCotacaoInfo.IntervEnt_cfc
			End If
			If objItensCotacaoInfo.IsColumnNull(objItensCotacaoInfo.ColumnNames().CodMarca_Item) Then
				Me.SetColumnNull(objItensCotacaoInfo.ColumnNames().CodMarca_Item)
			Else
				Me.CodMarca_Item = objItensCotacaoInfo.CodMarca_Item
			End If
			' These four columns go through the typed properties with no null check, matching
			' GetInfoData, which also copies them unconditionally.
			Me.PorcIpi_Item = objItensCotacaoInfo.PorcIpi_Item
			Me.PorcIcms_Item = objItensCotacaoInfo.PorcIcms_Item
			Me.ValorIcms_Item = objItensCotacaoInfo.ValorIcms_Item
			Me.ItemCot_Item = objItensCotacaoInfo.ItemCot_Item

		Catch Ex As Exception
			Throw

		End Try
	End Sub

	''' <summary>
	''' Validates, then hands the Info object to the base Insert. A failed validation throws before
	''' the base call runs.
	''' </summary>
	Public Sub Insert(objItensCotacaoInfo As ItensCotacaoInfo)
		Try
			ValidaDados(objItensCotacaoInfo)
			MyBase.Insert(objItensCotacaoInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then hands the Info object to the base Alter. A missing CodIns_item stops the
	''' call before the base update.
	''' </summary>
	Public Sub Alter(objItensCotacaoInfo As ItensCotacaoInfo)
		Try
			ValidaDados(objItensCotacaoInfo)
			MyBase.Alter(objItensCotacaoInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object holding only the five key values and delegates to the Info overload,
	''' so both entry points share the same base delete and the same in-memory removal.
	''' </summary>
	Public Sub Delete(CodForn_item As Integer, CodIns_item As String, CondPag_item As Byte, Empresa_item As Short, NumCot_item As Integer)
		Try
			ValidaDelete(CodForn_item, CodIns_item, CondPag_item, Empresa_item, NumCot_item)

			Dim objItensCotacaoInfo As New ItensCotacaoInfo()

			objItensCotacaoInfo.CodForn_item = CodForn_item
			objItensCotacaoInfo.CodIns_item = CodIns_item
			objItensCotacaoInfo.CondPag_item = CondPag_item
			objItensCotacaoInfo.Empresa_item = Empresa_item
			objItensCotacaoInfo.NumCot_item = NumCot_item

			Delete(objItensCotacaoInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then brings the loaded recordset in line. When rows are
	''' loaded, it saves the current position and filter, finds the row with the same key, removes
	''' it from the view, accepts that removal for the current row, and restores the saved position
	''' and filter.
	''' </summary>
	Public Sub Delete(objItensCotacaoInfo As ItensCotacaoInfo)
		Dim objItensCotacao As ItensCotacao = New ItensCotacao()

		Try
			ValidaDelete(objItensCotacaoInfo.CodForn_item, objItensCotacaoInfo.CodIns_item, objItensCotacaoInfo.CondPag_item, objItensCotacaoInfo.Empresa_item, objItensCotacaoInfo.NumCot_item)

			MyBase.Delete(objItensCotacaoInfo)

			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()

				' The key search uses a new Info object carrying only the five keys taken from the
				' argument.
				Dim filterInfo As New ItensCotacaoInfo()
				filterInfo.CodForn_item = objItensCotacaoInfo.CodForn_item
				filterInfo.CodIns_item = objItensCotacaoInfo.CodIns_item
				filterInfo.CondPag_item = objItensCotacaoInfo.CondPag_item
				filterInfo.Empresa_item = objItensCotacaoInfo.Empresa_item
				filterInfo.NumCot_item = objItensCotacaoInfo.NumCot_item

				Me.FindByPrimaryKey(filterInfo)

				' If no loaded row has that key, the view is not changed and only the saved
				' position and filter are restored.
				If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' adAffectCurrent limits both the removal and the accept to the row the key
					' search found, leaving pending changes on other rows as they were.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch Ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "GetInfoData"

	''' <summary>
	''' Copies the current row into a new Info object, the reverse of AddNew(Info), for callers that
	''' want the row's values apart from the recordset.
	''' </summary>
	Public Function GetInfoData() As ItensCotacaoInfo
		Dim objInfo As New ItensCotacaoInfo()

		' The copy is skipped when there is no current row, that is, when the view is at
		' BOF or EOF. A freshly created info object is then returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Empresa_item = Empresa_item
			objInfo.NumCot_item = NumCot_item
			objInfo.CodIns_item = CodIns_item
			objInfo.CondPag_item = CondPag_item
			objInfo.CodForn_item = CodForn_item
			' Nullable columns are copied only when they are not null, so a null here leaves the
			' Info object's own column as its constructor set it. The string literals equal the
			' ColumnNames constants, so a renamed column must be changed in both places.
			If Not Me.IsColumnNull("Preco_item") Then
				objInfo.Preco_item = Preco_item
			End If
			If Not Me.IsColumnNull("Status_item") Then
				objInfo.Status_item = Status_item
			End If
			If Not Me.IsColumnNull("QtdeSolicit_item") Then
				objInfo.QtdeSolicit_item = QtdeSolicit_item
			End If
			If Not Me.IsColumnNull("QtdeCot_item") Then
				objInfo.QtdeCot_item = QtdeCot_item
			End If
			If Not Me.IsColumnNull("Unid_item") Then
				objInfo.Unid_item = Unid_item
			End If
			If Not Me.IsColumnNull("Marca_item") Then
				objInfo.Marca_item = Marca_item
			End If
			If Not Me.IsColumnNull("Ipi_item") Then
				objInfo.Ipi_item = Ipi_item
			End If
			If Not Me.IsColumnNull("NForn_item") Then
				objInfo.NForn_item = NForn_item
			End If
			If Not Me.IsColumnNull("QtdeEnt_cfc") Then
				objInfo.QtdeEnt_cfc = QtdeEnt_cfc
			End If
			If Not Me.IsColumnNull("IntervEnt_cfc") Then
				objInfo.IntervEnt_cfc = IntervEnt_cfc
			End If
			If Not Me.IsColumnNull("CodMarca_Item") Then
				objInfo.CodMarca_Item = CodMarca_Item
			End If
			' These four columns skip the null check, as they do in AddNew.
			objInfo.PorcIpi_Item = PorcIpi_Item
			objInfo.PorcIcms_Item = PorcIcms_Item
			objInfo.ValorIcms_Item = ValorIcms_Item
			objInfo.ItemCot_Item = ItemCot_Item
		End If

		Return objInfo

	End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Parameter factory shared by the commands, filters, aggregates and joins. Each getter creates
	''' a new Parameter on every read, so appending Parameters.X twice yields two separate objects,
	''' and no two commands share one. Every name is "@" plus the exact column name;
	''' GetInsertCommand and JoinClause.AddJoinCondition strip the "@" to rebuild the column name,
	''' so the two must stay identical.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_item", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_item", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_item", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CondPag_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondPag_item", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_item", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_item As UAUADODB.Parameter
			Get
				' The Double columns use a four-argument overload that takes DataTypeEnum.adDouble
				' instead of a SqlDbType. Preco_item and the other amounts pass 18 and 6, and the
				' two percentage columns further down pass 8 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_item", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Status_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_item", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeSolicit_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSolicit_item", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeCot_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeCot_item", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_item", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Marca_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Marca_item", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Ipi_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ipi_item", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property NForn_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NForn_item", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeEnt_cfc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeEnt_cfc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntervEnt_cfc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntervEnt_cfc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodMarca_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMarca_Item", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property PorcIpi_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIpi_Item", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcIcms_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIcms_Item", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorIcms_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorIcms_Item", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ItemCot_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemCot_Item", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ItensCotacaoColumnNames Class"
	''' <summary>
	''' The ColumnNames constants sit in a class marked ComVisible(False). ComClass exposes this
	''' instance class to COM instead, with read-only properties that return the same strings.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class ItensCotacaoColumnNames

		''' <summary>
		''' Each property returns the matching ColumnNames constant, so the two classes stay in
		''' agreement as long as a new column is added to both.
		''' </summary>
		Public ReadOnly Property Empresa_item As String
			Get
				Return _ItensCotacao.ColumnNames.Empresa_item
			End Get
		End Property

		Public ReadOnly Property NumCot_item As String
			Get
				Return _ItensCotacao.ColumnNames.NumCot_item
			End Get
		End Property

		Public ReadOnly Property CodIns_item As String
			Get
				Return _ItensCotacao.ColumnNames.CodIns_item
			End Get
		End Property

		Public ReadOnly Property CondPag_item As String
			Get
				Return _ItensCotacao.ColumnNames.CondPag_item
			End Get
		End Property

		Public ReadOnly Property CodForn_item As String
			Get
				Return _ItensCotacao.ColumnNames.CodForn_item
			End Get
		End Property

		Public ReadOnly Property Preco_item As String
			Get
				Return _ItensCotacao.ColumnNames.Preco_item
			End Get
		End Property

		Public ReadOnly Property Status_item As String
			Get
				Return _ItensCotacao.ColumnNames.Status_item
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_item As String
			Get
				Return _ItensCotacao.ColumnNames.QtdeSolicit_item
			End Get
		End Property

		Public ReadOnly Property QtdeCot_item As String
			Get
				Return _ItensCotacao.ColumnNames.QtdeCot_item
			End Get
		End Property

		Public ReadOnly Property Unid_item As String
			Get
				Return _ItensCotacao.ColumnNames.Unid_item
			End Get
		End Property

		Public ReadOnly Property Marca_item As String
			Get
				Return _ItensCotacao.ColumnNames.Marca_item
			End Get
		End Property

		Public ReadOnly Property Ipi_item As String
			Get
				Return _ItensCotacao.ColumnNames.Ipi_item
			End Get
		End Property

		Public ReadOnly Property NForn_item As String
			Get
				Return _ItensCotacao.ColumnNames.NForn_item
			End Get
		End Property

		Public ReadOnly Property QtdeEnt_cfc As String
			Get
				Return _ItensCotacao.ColumnNames.QtdeEnt_cfc
			End Get
		End Property

		Public ReadOnly Property IntervEnt_cfc As String
			Get
				Return _ItensCotacao.ColumnNames.IntervEnt_cfc
			End Get
		End Property

		Public ReadOnly Property CodMarca_Item As String
			Get
				Return _ItensCotacao.ColumnNames.CodMarca_Item
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Item As String
			Get
				Return _ItensCotacao.ColumnNames.PorcIpi_Item
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Item As String
			Get
				Return _ItensCotacao.ColumnNames.PorcIcms_Item
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Item As String
			Get
				Return _ItensCotacao.ColumnNames.ValorIcms_Item
			End Get
		End Property

		Public ReadOnly Property ItemCot_Item As String
			Get
				Return _ItensCotacao.ColumnNames.ItemCot_Item
			End Get
		End Property

	End Class
#End Region

#Region "Columns Names"
	''' <summary>
	''' Constants naming each column. They are the keys used with GetField, IsColumnNull,
	''' SetColumnNull and the where and aggregate parameters, and each value must equal both the
	''' table's column name and the parameter name without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_item As String = "Empresa_item"
		Public Const NumCot_item As String = "NumCot_item"
		Public Const CodIns_item As String = "CodIns_item"
		Public Const CondPag_item As String = "CondPag_item"
		Public Const CodForn_item As String = "CodForn_item"
		Public Const Preco_item As String = "Preco_item"
		Public Const Status_item As String = "Status_item"
		Public Const QtdeSolicit_item As String = "QtdeSolicit_item"
		Public Const QtdeCot_item As String = "QtdeCot_item"
		Public Const Unid_item As String = "Unid_item"
		Public Const Marca_item As String = "Marca_item"
		Public Const Ipi_item As String = "Ipi_item"
		Public Const NForn_item As String = "NForn_item"
		Public Const QtdeEnt_cfc As String = "QtdeEnt_cfc"
		Public Const IntervEnt_cfc As String = "IntervEnt_cfc"
		Public Const CodMarca_Item As String = "CodMarca_Item"
		Public Const PorcIpi_Item As String = "PorcIpi_Item"
		Public Const PorcIcms_Item As String = "PorcIcms_Item"
		Public Const ValorIcms_Item As String = "ValorIcms_Item"
		Public Const ItemCot_Item As String = "ItemCot_Item"
	End Class
#End Region

#Region "MyFields Class"
	''' <summary>
	''' A private holder whose slots are only ever passed to the base GetField, each together with
	''' the ColumnNames constant of the same column.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_item As UAUADODB.Field
		Public Property NumCot_item As UAUADODB.Field
		Public Property CodIns_item As UAUADODB.Field
		Public Property CondPag_item As UAUADODB.Field
		Public Property CodForn_item As UAUADODB.Field
		Public Property Preco_item As UAUADODB.Field
		Public Property Status_item As UAUADODB.Field
		Public Property QtdeSolicit_item As UAUADODB.Field
		Public Property QtdeCot_item As UAUADODB.Field
		Public Property Unid_item As UAUADODB.Field
		Public Property Marca_item As UAUADODB.Field
		Public Property Ipi_item As UAUADODB.Field
		Public Property NForn_item As UAUADODB.Field
		Public Property QtdeEnt_cfc As UAUADODB.Field
		Public Property IntervEnt_cfc As UAUADODB.Field
		Public Property CodMarca_Item As UAUADODB.Field
		Public Property PorcIpi_Item As UAUADODB.Field
		Public Property PorcIcms_Item As UAUADODB.Field
		Public Property ValorIcms_Item As UAUADODB.Field
		Public Property ItemCot_Item As UAUADODB.Field
	End Class
#End Region

#Region "WhereClause Class"
	''' <summary>
	''' Fluent filter builder over the entity's Query. The first read of a column property creates
	''' an equality WhereParameter through TearOff, registers it with the Query under QuerySource,
	''' and caches it. Later reads return the same object, so each column is filtered at most once
	''' between resets.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause
		Private _Empresa_item_W As WhereParameter = Nothing
		Private _NumCot_item_W As WhereParameter = Nothing
		Private _CodIns_item_W As WhereParameter = Nothing
		Private _CondPag_item_W As WhereParameter = Nothing
		Private _CodForn_item_W As WhereParameter = Nothing
		Private _Preco_item_W As WhereParameter = Nothing
		Private _Status_item_W As WhereParameter = Nothing
		Private _QtdeSolicit_item_W As WhereParameter = Nothing
		Private _QtdeCot_item_W As WhereParameter = Nothing
		Private _Unid_item_W As WhereParameter = Nothing
		Private _Marca_item_W As WhereParameter = Nothing
		Private _Ipi_item_W As WhereParameter = Nothing
		Private _NForn_item_W As WhereParameter = Nothing
		Private _QtdeEnt_cfc_W As WhereParameter = Nothing
		Private _IntervEnt_cfc_W As WhereParameter = Nothing
		Private _CodMarca_Item_W As WhereParameter = Nothing
		Private _PorcIpi_Item_W As WhereParameter = Nothing
		Private _PorcIcms_Item_W As WhereParameter = Nothing
		Private _ValorIcms_Item_W As WhereParameter = Nothing
		Private _ItemCot_Item_W As WhereParameter = Nothing
		''' <summary>
		''' The nested TearOffWhereParameter reads this private field directly to reach the entity's
		''' Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' TearOff is created once, but its properties add a new WhereParameter on every read,
		''' which allows two conditions on the same column. Example: two reads of Where.Preco_item
		''' register one parameter, while two reads of Where.TearOff.Preco_item register two.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Reading this property is enough to add the condition to the Query, so a read that was
		''' not meant to filter still filters.
		''' </summary>
		Public ReadOnly Property Empresa_item() As WhereParameter
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Public ReadOnly Property NumCot_item() As WhereParameter
			Get
				If _NumCot_item_W Is Nothing Then
					_NumCot_item_W = TearOff.NumCot_item
				End If
				Return _NumCot_item_W
			End Get
		End Property

		Public ReadOnly Property CodIns_item() As WhereParameter
			Get
				If _CodIns_item_W Is Nothing Then
					_CodIns_item_W = TearOff.CodIns_item
				End If
				Return _CodIns_item_W
			End Get
		End Property

		Public ReadOnly Property CondPag_item() As WhereParameter
			Get
				If _CondPag_item_W Is Nothing Then
					_CondPag_item_W = TearOff.CondPag_item
				End If
				Return _CondPag_item_W
			End Get
		End Property

		Public ReadOnly Property CodForn_item() As WhereParameter
			Get
				If _CodForn_item_W Is Nothing Then
					_CodForn_item_W = TearOff.CodForn_item
				End If
				Return _CodForn_item_W
			End Get
		End Property

		''' <summary>
		''' Like every cached property in this class, it stores the first tear-off result. Changes
		''' made to the returned parameter therefore apply to the condition already registered.
		''' </summary>
		Public ReadOnly Property Preco_item() As WhereParameter
			Get
				If _Preco_item_W Is Nothing Then
					_Preco_item_W = TearOff.Preco_item
				End If
				Return _Preco_item_W
			End Get
		End Property

		Public ReadOnly Property Status_item() As WhereParameter
			Get
				If _Status_item_W Is Nothing Then
					_Status_item_W = TearOff.Status_item
				End If
				Return _Status_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_item() As WhereParameter
			Get
				If _QtdeSolicit_item_W Is Nothing Then
					_QtdeSolicit_item_W = TearOff.QtdeSolicit_item
				End If
				Return _QtdeSolicit_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeCot_item() As WhereParameter
			Get
				If _QtdeCot_item_W Is Nothing Then
					_QtdeCot_item_W = TearOff.QtdeCot_item
				End If
				Return _QtdeCot_item_W
			End Get
		End Property

		Public ReadOnly Property Unid_item() As WhereParameter
			Get
				If _Unid_item_W Is Nothing Then
					_Unid_item_W = TearOff.Unid_item
				End If
				Return _Unid_item_W
			End Get
		End Property

		Public ReadOnly Property Marca_item() As WhereParameter
			Get
				If _Marca_item_W Is Nothing Then
					_Marca_item_W = TearOff.Marca_item
				End If
				Return _Marca_item_W
			End Get
		End Property

		Public ReadOnly Property Ipi_item() As WhereParameter
			Get
				If _Ipi_item_W Is Nothing Then
					_Ipi_item_W = TearOff.Ipi_item
				End If
				Return _Ipi_item_W
			End Get
		End Property

		Public ReadOnly Property NForn_item() As WhereParameter
			Get
				If _NForn_item_W Is Nothing Then
					_NForn_item_W = TearOff.NForn_item
				End If
				Return _NForn_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeEnt_cfc() As WhereParameter
			Get
				If _QtdeEnt_cfc_W Is Nothing Then
					_QtdeEnt_cfc_W = TearOff.QtdeEnt_cfc
				End If
				Return _QtdeEnt_cfc_W
			End Get
		End Property

		Public ReadOnly Property IntervEnt_cfc() As WhereParameter
			Get
				If _IntervEnt_cfc_W Is Nothing Then
					_IntervEnt_cfc_W = TearOff.IntervEnt_cfc
				End If
				Return _IntervEnt_cfc_W
			End Get
		End Property

		Public ReadOnly Property CodMarca_Item() As WhereParameter
			Get
				If _CodMarca_Item_W Is Nothing Then
					_CodMarca_Item_W = TearOff.CodMarca_Item
				End If
				Return _CodMarca_Item_W
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Item() As WhereParameter
			Get
				If _PorcIpi_Item_W Is Nothing Then
					_PorcIpi_Item_W = TearOff.PorcIpi_Item
				End If
				Return _PorcIpi_Item_W
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Item() As WhereParameter
			Get
				If _PorcIcms_Item_W Is Nothing Then
					_PorcIcms_Item_W = TearOff.PorcIcms_Item
				End If
				Return _PorcIcms_Item_W
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Item() As WhereParameter
			Get
				If _ValorIcms_Item_W Is Nothing Then
					_ValorIcms_Item_W = TearOff.ValorIcms_Item
				End If
				Return _ValorIcms_Item_W
			End Get
		End Property

		Public ReadOnly Property ItemCot_Item() As WhereParameter
			Get
				If _ItemCot_Item_W Is Nothing Then
					_ItemCot_Item_W = TearOff.ItemCot_Item
				End If
				Return _ItemCot_Item_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and flushes the Query's where list together. Clearing only
		''' the fields would leave old conditions in the Query, and flushing only the Query would
		''' let the cached properties return parameters the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_item_W = Nothing
			_NumCot_item_W = Nothing
			_CodIns_item_W = Nothing
			_CondPag_item_W = Nothing
			_CodForn_item_W = Nothing
			_Preco_item_W = Nothing
			_Status_item_W = Nothing
			_QtdeSolicit_item_W = Nothing
			_QtdeCot_item_W = Nothing
			_Unid_item_W = Nothing
			_Marca_item_W = Nothing
			_Ipi_item_W = Nothing
			_NForn_item_W = Nothing
			_QtdeEnt_cfc_W = Nothing
			_IntervEnt_cfc_W = Nothing
			_CodMarca_Item_W = Nothing
			_PorcIpi_Item_W = Nothing
			_PorcIcms_Item_W = Nothing
			_ValorIcms_Item_W = Nothing
			_ItemCot_Item_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter
			Private _clause As WhereClause

			''' <summary>
			''' Keeps the owning clause so each property can reach that clause's entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_item() As WhereParameter
				Get
					' The column name is paired with a fresh parameter for the same column and the
					' Equal operand. AddWhereParemeter receives the entity's QuerySource as the
					' table name.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_item, Parameters.Empresa_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCot_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumCot_item, Parameters.NumCot_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodIns_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodIns_item, Parameters.CodIns_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CondPag_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CondPag_item, Parameters.CondPag_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodForn_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodForn_item, Parameters.CodForn_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Preco_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Preco_item, Parameters.Preco_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Status_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Status_item, Parameters.Status_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeSolicit_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeSolicit_item, Parameters.QtdeSolicit_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeCot_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeCot_item, Parameters.QtdeCot_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Unid_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Unid_item, Parameters.Unid_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Marca_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Marca_item, Parameters.Marca_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Ipi_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Ipi_item, Parameters.Ipi_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NForn_item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NForn_item, Parameters.NForn_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeEnt_cfc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeEnt_cfc, Parameters.QtdeEnt_cfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property IntervEnt_cfc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.IntervEnt_cfc, Parameters.IntervEnt_cfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodMarca_Item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodMarca_Item, Parameters.CodMarca_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcIpi_Item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcIpi_Item, Parameters.PorcIpi_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcIcms_Item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.PorcIcms_Item, Parameters.PorcIcms_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorIcms_Item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorIcms_Item, Parameters.ValorIcms_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ItemCot_Item() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ItemCot_Item, Parameters.ItemCot_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

		End Class
	End Class
#End Region

#Region "AggregateClause Class"
	''' <summary>
	''' Aggregate builder following the same pattern as WhereClause. The first read of a column
	''' property creates and registers an AggregateParameter through TearOff and caches it; later
	''' reads return the cached one until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
		Private _Empresa_item_W As AggregateParameter = Nothing
		Private _NumCot_item_W As AggregateParameter = Nothing
		Private _CodIns_item_W As AggregateParameter = Nothing
		Private _CondPag_item_W As AggregateParameter = Nothing
		Private _CodForn_item_W As AggregateParameter = Nothing
		Private _Preco_item_W As AggregateParameter = Nothing
		Private _Status_item_W As AggregateParameter = Nothing
		Private _QtdeSolicit_item_W As AggregateParameter = Nothing
		Private _QtdeCot_item_W As AggregateParameter = Nothing
		Private _Unid_item_W As AggregateParameter = Nothing
		Private _Marca_item_W As AggregateParameter = Nothing
		Private _Ipi_item_W As AggregateParameter = Nothing
		Private _NForn_item_W As AggregateParameter = Nothing
		Private _QtdeEnt_cfc_W As AggregateParameter = Nothing
		Private _IntervEnt_cfc_W As AggregateParameter = Nothing
		Private _CodMarca_Item_W As AggregateParameter = Nothing
		Private _PorcIpi_Item_W As AggregateParameter = Nothing
		Private _PorcIcms_Item_W As AggregateParameter = Nothing
		Private _ValorIcms_Item_W As AggregateParameter = Nothing
		Private _ItemCot_Item_W As AggregateParameter = Nothing
		''' <summary>
		''' The nested TearOffAggregateParameter reads this field to reach the entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once. Reading its properties directly adds a new AggregateParameter every time,
		''' whereas the cached properties add one per column.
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
		''' The first read registers the aggregate on the Query as a side effect, just as the Where
		''' properties register filters.
		''' </summary>
		Public ReadOnly Property Empresa_item() As AggregateParameter
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Public ReadOnly Property NumCot_item() As AggregateParameter
			Get
				If _NumCot_item_W Is Nothing Then
					_NumCot_item_W = TearOff.NumCot_item
				End If
				Return _NumCot_item_W
			End Get
		End Property

		Public ReadOnly Property CodIns_item() As AggregateParameter
			Get
				If _CodIns_item_W Is Nothing Then
					_CodIns_item_W = TearOff.CodIns_item
				End If
				Return _CodIns_item_W
			End Get
		End Property

		Public ReadOnly Property CondPag_item() As AggregateParameter
			Get
				If _CondPag_item_W Is Nothing Then
					_CondPag_item_W = TearOff.CondPag_item
				End If
				Return _CondPag_item_W
			End Get
		End Property

		Public ReadOnly Property CodForn_item() As AggregateParameter
			Get
				If _CodForn_item_W Is Nothing Then
					_CodForn_item_W = TearOff.CodForn_item
				End If
				Return _CodForn_item_W
			End Get
		End Property

		Public ReadOnly Property Preco_item() As AggregateParameter
			Get
				If _Preco_item_W Is Nothing Then
					_Preco_item_W = TearOff.Preco_item
				End If
				Return _Preco_item_W
			End Get
		End Property

		Public ReadOnly Property Status_item() As AggregateParameter
			Get
				If _Status_item_W Is Nothing Then
					_Status_item_W = TearOff.Status_item
				End If
				Return _Status_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_item() As AggregateParameter
			Get
				If _QtdeSolicit_item_W Is Nothing Then
					_QtdeSolicit_item_W = TearOff.QtdeSolicit_item
				End If
				Return _QtdeSolicit_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeCot_item() As AggregateParameter
			Get
				If _QtdeCot_item_W Is Nothing Then
					_QtdeCot_item_W = TearOff.QtdeCot_item
				End If
				Return _QtdeCot_item_W
			End Get
		End Property

		Public ReadOnly Property Unid_item() As AggregateParameter
			Get
				If _Unid_item_W Is Nothing Then
					_Unid_item_W = TearOff.Unid_item
				End If
				Return _Unid_item_W
			End Get
		End Property

		Public ReadOnly Property Marca_item() As AggregateParameter
			Get
				If _Marca_item_W Is Nothing Then
					_Marca_item_W = TearOff.Marca_item
				End If
				Return _Marca_item_W
			End Get
		End Property

		Public ReadOnly Property Ipi_item() As AggregateParameter
			Get
				If _Ipi_item_W Is Nothing Then
					_Ipi_item_W = TearOff.Ipi_item
				End If
				Return _Ipi_item_W
			End Get
		End Property

		Public ReadOnly Property NForn_item() As AggregateParameter
			Get
				If _NForn_item_W Is Nothing Then
					_NForn_item_W = TearOff.NForn_item
				End If
				Return _NForn_item_W
			End Get
		End Property

		Public ReadOnly Property QtdeEnt_cfc() As AggregateParameter
			Get
				If _QtdeEnt_cfc_W Is Nothing Then
					_QtdeEnt_cfc_W = TearOff.QtdeEnt_cfc
				End If
				Return _QtdeEnt_cfc_W
			End Get
		End Property

		Public ReadOnly Property IntervEnt_cfc() As AggregateParameter
			Get
				If _IntervEnt_cfc_W Is Nothing Then
					_IntervEnt_cfc_W = TearOff.IntervEnt_cfc
				End If
				Return _IntervEnt_cfc_W
			End Get
		End Property

		Public ReadOnly Property CodMarca_Item() As AggregateParameter
			Get
				If _CodMarca_Item_W Is Nothing Then
					_CodMarca_Item_W = TearOff.CodMarca_Item
				End If
				Return _CodMarca_Item_W
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Item() As AggregateParameter
			Get
				If _PorcIpi_Item_W Is Nothing Then
					_PorcIpi_Item_W = TearOff.PorcIpi_Item
				End If
				Return _PorcIpi_Item_W
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Item() As AggregateParameter
			Get
				If _PorcIcms_Item_W Is Nothing Then
					_PorcIcms_Item_W = TearOff.PorcIcms_Item
				End If
				Return _PorcIcms_Item_W
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Item() As AggregateParameter
			Get
				If _ValorIcms_Item_W Is Nothing Then
					_ValorIcms_Item_W = TearOff.ValorIcms_Item
				End If
				Return _ValorIcms_Item_W
			End Get
		End Property

		Public ReadOnly Property ItemCot_Item() As AggregateParameter
			Get
				If _ItemCot_Item_W Is Nothing Then
					_ItemCot_Item_W = TearOff.ItemCot_Item
				End If
				Return _ItemCot_Item_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list in one call, so
		''' cache and Query stay consistent for the next round of reads.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_item_W = Nothing
			_NumCot_item_W = Nothing
			_CodIns_item_W = Nothing
			_CondPag_item_W = Nothing
			_CodForn_item_W = Nothing
			_Preco_item_W = Nothing
			_Status_item_W = Nothing
			_QtdeSolicit_item_W = Nothing
			_QtdeCot_item_W = Nothing
			_Unid_item_W = Nothing
			_Marca_item_W = Nothing
			_Ipi_item_W = Nothing
			_NForn_item_W = Nothing
			_QtdeEnt_cfc_W = Nothing
			_IntervEnt_cfc_W = Nothing
			_CodMarca_Item_W = Nothing
			_PorcIpi_Item_W = Nothing
			_PorcIcms_Item_W = Nothing
			_ValorIcms_Item_W = Nothing
			_ItemCot_Item_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter
			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_item() As AggregateParameter
				Get
					' Each read creates and registers a new AggregateParameter. Unlike the where
					' tear-off, no operand and no table name are passed.
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_item, Parameters.Empresa_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCot_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_item, Parameters.NumCot_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodIns_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_item, Parameters.CodIns_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CondPag_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_item, Parameters.CondPag_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodForn_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_item, Parameters.CodForn_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Preco_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Preco_item, Parameters.Preco_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Status_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Status_item, Parameters.Status_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeSolicit_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSolicit_item, Parameters.QtdeSolicit_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeCot_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeCot_item, Parameters.QtdeCot_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Unid_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Unid_item, Parameters.Unid_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Marca_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Marca_item, Parameters.Marca_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Ipi_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Ipi_item, Parameters.Ipi_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NForn_item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NForn_item, Parameters.NForn_item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property QtdeEnt_cfc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeEnt_cfc, Parameters.QtdeEnt_cfc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property IntervEnt_cfc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.IntervEnt_cfc, Parameters.IntervEnt_cfc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodMarca_Item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodMarca_Item, Parameters.CodMarca_Item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcIpi_Item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcIpi_Item, Parameters.PorcIpi_Item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property PorcIcms_Item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcIcms_Item, Parameters.PorcIcms_Item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorIcms_Item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorIcms_Item, Parameters.ValorIcms_Item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ItemCot_Item() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ItemCot_Item, Parameters.ItemCot_Item)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

		End Class
	End Class
#End Region

#Region "JoinClause Class"
	''' <summary>
	''' Wraps one JoinParameter, the join stored under an alias in JoinsProxy, and builds its join
	''' conditions. Conditions live in that JoinParameter's JoinConditions dictionary, keyed by bare
	''' column name or by "[alias].[column]", and every path in this class looks a key up before
	''' creating it, so each key is added at most once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Private _Empresa_item_J As JoinCondition = Nothing
		Private _NumCot_item_J As JoinCondition = Nothing
		Private _CodIns_item_J As JoinCondition = Nothing
		Private _CondPag_item_J As JoinCondition = Nothing
		Private _CodForn_item_J As JoinCondition = Nothing
		Private _Preco_item_J As JoinCondition = Nothing
		Private _Status_item_J As JoinCondition = Nothing
		Private _QtdeSolicit_item_J As JoinCondition = Nothing
		Private _QtdeCot_item_J As JoinCondition = Nothing
		Private _Unid_item_J As JoinCondition = Nothing
		Private _Marca_item_J As JoinCondition = Nothing
		Private _Ipi_item_J As JoinCondition = Nothing
		Private _NForn_item_J As JoinCondition = Nothing
		Private _QtdeEnt_cfc_J As JoinCondition = Nothing
		Private _IntervEnt_cfc_J As JoinCondition = Nothing
		Private _CodMarca_Item_J As JoinCondition = Nothing
		Private _PorcIpi_Item_J As JoinCondition = Nothing
		Private _PorcIcms_Item_J As JoinCondition = Nothing
		Private _ValorIcms_Item_J As JoinCondition = Nothing
		Private _ItemCot_Item_J As JoinCondition = Nothing
		''' <summary>
		''' The join this clause edits. JoinsProxy passes in the stored JoinParameter itself, so
		''' changes made here are visible to the base Query.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' TearOff is built on the JoinParameter rather than on this clause, so it and
		''' AddJoinCondition read and write the same dictionary.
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
		''' Adds a column from the joined table to the result; ClearResultColumn below removes every
		''' column added this way.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and every cached condition together, so no cached property can
		''' return a condition the JoinParameter no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_item_J = Nothing
			Me._NumCot_item_J = Nothing
			Me._CodIns_item_J = Nothing
			Me._CondPag_item_J = Nothing
			Me._CodForn_item_J = Nothing
			Me._Preco_item_J = Nothing
			Me._Status_item_J = Nothing
			Me._QtdeSolicit_item_J = Nothing
			Me._QtdeCot_item_J = Nothing
			Me._Unid_item_J = Nothing
			Me._Marca_item_J = Nothing
			Me._Ipi_item_J = Nothing
			Me._NForn_item_J = Nothing
			Me._QtdeEnt_cfc_J = Nothing
			Me._IntervEnt_cfc_J = Nothing
			Me._CodMarca_Item_J = Nothing
			Me._PorcIpi_Item_J = Nothing
			Me._PorcIcms_Item_J = Nothing
			Me._ValorIcms_Item_J = Nothing
			Me._ItemCot_Item_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim data As JoinCondition
			Dim fullName As String

			If FromJoinClause Is Nothing Then
				' A bare key is the same string TearOffJoinParameter uses for that column, so both
				' paths share one condition. Whichever path creates it first decides the last
				' constructor argument: Nothing here, "ItensCotacao" there.
				fullName = ColumnParameter.Name.Replace("@", "")
			Else
				fullName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(fullName) Then
				data = Me._joinparameter.JoinConditions(fullName)
			Else
				data = New JoinCondition(fullName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(data)
			End If

			Return data
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every indexer
		''' read, so this cache lasts only as long as the caller keeps the instance, and a repeat
		''' lookup falls back to the dictionary check in TearOff.
		''' </summary>
		Public ReadOnly Property Empresa_item() As JoinCondition
			Get
				If _Empresa_item_J Is Nothing Then
					_Empresa_item_J = TearOff.Empresa_item
				End If
				Return _Empresa_item_J
			End Get
		End Property

		Public ReadOnly Property NumCot_item() As JoinCondition
			Get
				If _NumCot_item_J Is Nothing Then
					_NumCot_item_J = TearOff.NumCot_item
				End If
				Return _NumCot_item_J
			End Get
		End Property

		Public ReadOnly Property CodIns_item() As JoinCondition
			Get
				If _CodIns_item_J Is Nothing Then
					_CodIns_item_J = TearOff.CodIns_item
				End If
				Return _CodIns_item_J
			End Get
		End Property

		Public ReadOnly Property CondPag_item() As JoinCondition
			Get
				If _CondPag_item_J Is Nothing Then
					_CondPag_item_J = TearOff.CondPag_item
				End If
				Return _CondPag_item_J
			End Get
		End Property

		Public ReadOnly Property CodForn_item() As JoinCondition
			Get
				If _CodForn_item_J Is Nothing Then
					_CodForn_item_J = TearOff.CodForn_item
				End If
				Return _CodForn_item_J
			End Get
		End Property

		Public ReadOnly Property Preco_item() As JoinCondition
			Get
				If _Preco_item_J Is Nothing Then
					_Preco_item_J = TearOff.Preco_item
				End If
				Return _Preco_item_J
			End Get
		End Property

		Public ReadOnly Property Status_item() As JoinCondition
			Get
				If _Status_item_J Is Nothing Then
					_Status_item_J = TearOff.Status_item
				End If
				Return _Status_item_J
			End Get
		End Property

		Public ReadOnly Property QtdeSolicit_item() As JoinCondition
			Get
				If _QtdeSolicit_item_J Is Nothing Then
					_QtdeSolicit_item_J = TearOff.QtdeSolicit_item
				End If
				Return _QtdeSolicit_item_J
			End Get
		End Property

		Public ReadOnly Property QtdeCot_item() As JoinCondition
			Get
				If _QtdeCot_item_J Is Nothing Then
					_QtdeCot_item_J = TearOff.QtdeCot_item
				End If
				Return _QtdeCot_item_J
			End Get
		End Property

		Public ReadOnly Property Unid_item() As JoinCondition
			Get
				If _Unid_item_J Is Nothing Then
					_Unid_item_J = TearOff.Unid_item
				End If
				Return _Unid_item_J
			End Get
		End Property

		Public ReadOnly Property Marca_item() As JoinCondition
			Get
				If _Marca_item_J Is Nothing Then
					_Marca_item_J = TearOff.Marca_item
				End If
				Return _Marca_item_J
			End Get
		End Property

		Public ReadOnly Property Ipi_item() As JoinCondition
			Get
				If _Ipi_item_J Is Nothing Then
					_Ipi_item_J = TearOff.Ipi_item
				End If
				Return _Ipi_item_J
			End Get
		End Property

		Public ReadOnly Property NForn_item() As JoinCondition
			Get
				If _NForn_item_J Is Nothing Then
					_NForn_item_J = TearOff.NForn_item
				End If
				Return _NForn_item_J
			End Get
		End Property

		Public ReadOnly Property QtdeEnt_cfc() As JoinCondition
			Get
				If _QtdeEnt_cfc_J Is Nothing Then
					_QtdeEnt_cfc_J = TearOff.QtdeEnt_cfc
				End If
				Return _QtdeEnt_cfc_J
			End Get
		End Property

		Public ReadOnly Property IntervEnt_cfc() As JoinCondition
			Get
				If _IntervEnt_cfc_J Is Nothing Then
					_IntervEnt_cfc_J = TearOff.IntervEnt_cfc
				End If
				Return _IntervEnt_cfc_J
			End Get
		End Property

		Public ReadOnly Property CodMarca_Item() As JoinCondition
			Get
				If _CodMarca_Item_J Is Nothing Then
					_CodMarca_Item_J = TearOff.CodMarca_Item
				End If
				Return _CodMarca_Item_J
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Item() As JoinCondition
			Get
				If _PorcIpi_Item_J Is Nothing Then
					_PorcIpi_Item_J = TearOff.PorcIpi_Item
				End If
				Return _PorcIpi_Item_J
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Item() As JoinCondition
			Get
				If _PorcIcms_Item_J Is Nothing Then
					_PorcIcms_Item_J = TearOff.PorcIcms_Item
				End If
				Return _PorcIcms_Item_J
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Item() As JoinCondition
			Get
				If _ValorIcms_Item_J Is Nothing Then
					_ValorIcms_Item_J = TearOff.ValorIcms_Item
				End If
				Return _ValorIcms_Item_J
			End Get
		End Property

		Public ReadOnly Property ItemCot_Item() As JoinCondition
			Get
				If _ItemCot_Item_J Is Nothing Then
					_ItemCot_Item_J = TearOff.ItemCot_Item
				End If
				Return _ItemCot_Item_J
			End Get
		End Property

		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property here checks JoinConditions first
		''' and creates a condition only when the column's key is absent, so repeated reads never
		''' add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter
			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_item") Then
						cond = Me._clause.JoinConditions("Empresa_item")
					Else
						' New conditions use Equal and pass "ItensCotacao" as the last argument.
						' The key string must equal the ColumnNames value for the lookup above to
						' find the condition later.
						cond = New JoinCondition("Empresa_item", Parameters.Empresa_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property NumCot_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCot_item") Then
						cond = Me._clause.JoinConditions("NumCot_item")
					Else
						cond = New JoinCondition("NumCot_item", Parameters.NumCot_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property CodIns_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodIns_item") Then
						cond = Me._clause.JoinConditions("CodIns_item")
					Else
						cond = New JoinCondition("CodIns_item", Parameters.CodIns_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property CondPag_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CondPag_item") Then
						cond = Me._clause.JoinConditions("CondPag_item")
					Else
						cond = New JoinCondition("CondPag_item", Parameters.CondPag_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property CodForn_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodForn_item") Then
						cond = Me._clause.JoinConditions("CodForn_item")
					Else
						cond = New JoinCondition("CodForn_item", Parameters.CodForn_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property Preco_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Preco_item") Then
						cond = Me._clause.JoinConditions("Preco_item")
					Else
						cond = New JoinCondition("Preco_item", Parameters.Preco_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property Status_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_item") Then
						cond = Me._clause.JoinConditions("Status_item")
					Else
						cond = New JoinCondition("Status_item", Parameters.Status_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property QtdeSolicit_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeSolicit_item") Then
						cond = Me._clause.JoinConditions("QtdeSolicit_item")
					Else
						cond = New JoinCondition("QtdeSolicit_item", Parameters.QtdeSolicit_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property QtdeCot_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeCot_item") Then
						cond = Me._clause.JoinConditions("QtdeCot_item")
					Else
						cond = New JoinCondition("QtdeCot_item", Parameters.QtdeCot_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property Unid_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Unid_item") Then
						cond = Me._clause.JoinConditions("Unid_item")
					Else
						cond = New JoinCondition("Unid_item", Parameters.Unid_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property Marca_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Marca_item") Then
						cond = Me._clause.JoinConditions("Marca_item")
					Else
						cond = New JoinCondition("Marca_item", Parameters.Marca_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property Ipi_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Ipi_item") Then
						cond = Me._clause.JoinConditions("Ipi_item")
					Else
						cond = New JoinCondition("Ipi_item", Parameters.Ipi_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property NForn_item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NForn_item") Then
						cond = Me._clause.JoinConditions("NForn_item")
					Else
						cond = New JoinCondition("NForn_item", Parameters.NForn_item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property QtdeEnt_cfc() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeEnt_cfc") Then
						cond = Me._clause.JoinConditions("QtdeEnt_cfc")
					Else
						cond = New JoinCondition("QtdeEnt_cfc", Parameters.QtdeEnt_cfc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property IntervEnt_cfc() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IntervEnt_cfc") Then
						cond = Me._clause.JoinConditions("IntervEnt_cfc")
					Else
						cond = New JoinCondition("IntervEnt_cfc", Parameters.IntervEnt_cfc, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property CodMarca_Item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodMarca_Item") Then
						cond = Me._clause.JoinConditions("CodMarca_Item")
					Else
						cond = New JoinCondition("CodMarca_Item", Parameters.CodMarca_Item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property PorcIpi_Item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorcIpi_Item") Then
						cond = Me._clause.JoinConditions("PorcIpi_Item")
					Else
						cond = New JoinCondition("PorcIpi_Item", Parameters.PorcIpi_Item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property PorcIcms_Item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorcIcms_Item") Then
						cond = Me._clause.JoinConditions("PorcIcms_Item")
					Else
						cond = New JoinCondition("PorcIcms_Item", Parameters.PorcIcms_Item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property ValorIcms_Item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorIcms_Item") Then
						cond = Me._clause.JoinConditions("ValorIcms_Item")
					Else
						cond = New JoinCondition("ValorIcms_Item", Parameters.ValorIcms_Item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

			Public ReadOnly Property ItemCot_Item() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ItemCot_Item") Then
						cond = Me._clause.JoinConditions("ItemCot_Item")
					Else
						cond = New JoinCondition("ItemCot_Item", Parameters.ItemCot_Item, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensCotacao")
						Me._clause.AddJoinCondition(cond)
					End If

					Return cond
				End Get
			End Property

		End Class
	End Class
#End Region

#Region "JoinsProxy Class"
	''' <summary>
	''' Joins collection handed to the base Query. Its default indexer returns JoinClause wrappers
	''' over the stored JoinParameter entries.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				' An alias that was never added returns Nothing, so callers must check before
				' using the result. Each found alias yields a new JoinClause over the same stored
				' JoinParameter, so conditions persist across lookups while the clause's cached
				' fields do not.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

End Class
