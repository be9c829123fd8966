' Maps the AcServicoEstrut table onto an ADO-backed entity. Typed and s_ string properties read
' and write columns of the current row. The command builders turn the same per-column Parameters
' entries into INSERT, UPDATE and DELETE text. Loads go through LoadAll, LoadByPrimaryKey or the
' Where, Aggregate and Joins builders, which register conditions on the base Query and cache one
' object per column. AddNew, Insert and Alter take an AcServicoEstrutInfo and validate it through
' ValidaDados, while Delete works by key and then removes the matching cached row. Parameters,
' ColumnNames and CreateParameters must stay in step, because column text is derived from
' parameter names and their append order.
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Base entity for the AcServicoEstrut table. QuerySource, set in the constructor, is placed into
''' the text of every load, insert, update and delete statement built here.
''' </summary>
Public MustInherit Class _AcServicoEstrut
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity. Each typed property passes its slot from here, together
	''' with the matching ColumnNames constant, to GetField, so a slot and its constant must refer
	''' to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' The table name must be set before any load or command builder runs, since they all read
		' QuerySource.
		Me.QuerySource = "AcServicoEstrut"
	End Sub
		
	
	
	''' <summary>
	''' Only delegates to the base class. The overload AddNew(objAcServicoEstrutInfo) below calls
	''' MyBase.AddNew directly, so code placed in this override does not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	
		
	''' <summary>
	''' No parameters are passed, since the statement has none.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		
		' QuerySource is concatenated without brackets here, which gives SELECT * FROM
		' AcServicoEstrut. LoadByPrimaryKey and the INSERT and DELETE builders wrap the same name
		' in [ ].
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The arguments come in alphabetical order of column name, as in GetPrimaryKeyFields, while
	''' the parameters below are added in table order. Callers pass the values by position, so two
	''' arguments of the same type, such as Obra_acest and Item_acest or Prod_acest and
	''' Contrato_acest, can be swapped without a compile error.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_acest As Integer, ByVal Empresa_acest As Short, ByVal Item_acest As String, ByVal Mes_acest As DateTime, ByVal NumAcs_acest As Integer, ByVal Obra_acest As String, ByVal Prod_acest As Integer, ByVal Sequencia_acest As String, ByVal Serv_acest As String) As Boolean
		
		' Every key value is added under its Parameters entry, so the declarations and the bound
		' values come from one collection.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		
		' Each entry pairs a Parameters object (name, SqlDbType, size) with the value to bind. The
		' order Empresa, Obra, Item, Prod, Contrato, Serv, Mes, Sequencia, NumAcs is the same as
		' the first nine appends of CreateParameters and all nine appends of GetDeleteCommand.
		parameters.Add(_AcServicoEstrut.Parameters.Empresa_acest, Empresa_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Obra_acest, Obra_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Item_acest, Item_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Prod_acest, Prod_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Contrato_acest, Contrato_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Serv_acest, Serv_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Mes_acest, Mes_acest)
		parameters.Add(_AcServicoEstrut.Parameters.Sequencia_acest, Sequencia_acest)
		parameters.Add(_AcServicoEstrut.Parameters.NumAcs_acest, NumAcs_acest)

		' Runs after all nine Add calls, because the declaration text is built from the collection
		' as it stands now. An entry added after this line would be bound at execution but absent
		' from this text.
		Dim _DeclaracaoParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' _WhereString is still empty here, so this text ends in "WHERE ". The key predicate is
		' added only at the LoadFromSql call below.
		Dim _SelectString As String = _DeclaracaoParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
		
		_WhereString = MyBase.GetWherePrimaryKey()
		
		' The select text and the key predicate are joined only here. The same parameters
		' collection feeds both the declarations and the execution.
		Return MyBase.LoadFromSql(_SelectString + _WhereString, parameters, CommandTypeEnum.adCmdText)
		
	End Function


''' <summary>
''' Dim at class level declares a Private field. It stays Nothing until ColumnNamesCOM first runs,
''' and each entity instance keeps its own object.
''' </summary>
Dim at As AcServicoEstrutColumnNames
''' <summary>
''' The column-name object is created on the first call and reused after that.
''' </summary>
Public Function ColumnNamesCOM() As AcServicoEstrutColumnNames
		
		' The test is for Nothing only, so the object is built at most once per entity unless the
		' field is reset.
		If at Is Nothing Then
			at = New AcServicoEstrutColumnNames()
		End If
		
		Return at

End Function

	''' <summary>
	''' Typed properties work on the row the recordset is positioned on, and GetShort and SetShort
	''' perform the conversion. Empresa_acest is a key column bound as SmallInt, so its values fit
	''' the Short range -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_acest As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_acest, ColumnNames.Empresa_acest))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_acest, ColumnNames.Empresa_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column stored as text. ValidaDadosNotNull rejects an info whose Obra_acest is Nothing,
	''' so Insert, Alter and AddNew(info) stop before reaching this setter in that case.
	''' </summary>
	Public Overridable Property Obra_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_acest, ColumnNames.Obra_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_acest, ColumnNames.Obra_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column stored as text. Its Parameters entry is the widest VarChar of the table, at 50
	''' characters.
	''' </summary>
	Public Overridable Property Item_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_acest, ColumnNames.Item_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_acest, ColumnNames.Item_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column of type Integer. ValidaDadosNotNull does not check it, so an info left at the
	''' default 0 passes validation and AddNew copies 0 into the row.
	''' </summary>
	Public Overridable Property Prod_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_acest, ColumnNames.Prod_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Prod_acest, ColumnNames.Prod_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column. It is first in GetPrimaryKeyFields and first among the key arguments of
	''' LoadByPrimaryKey and Delete, but fifth in CreateParameters and GetDeleteCommand.
	''' </summary>
	Public Overridable Property Contrato_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_acest, ColumnNames.Contrato_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_acest, ColumnNames.Contrato_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column stored as text. It is one of the four string keys that ValidaDadosNotNull checks
	''' for Nothing, together with Obra, Item and Sequencia.
	''' </summary>
	Public Overridable Property Serv_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_acest, ColumnNames.Serv_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_acest, ColumnNames.Serv_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column of type DateTime, bound as SqlDbType.DateTime. Its s_ counterpart converts
	''' through GetDateTimeAsString and SetDateTimeAsString instead of the numeric converters.
	''' </summary>
	Public Overridable Property Mes_acest As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_acest, ColumnNames.Mes_acest))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_acest, ColumnNames.Mes_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Last string key column. It is separate from SequenciaTar_acest, which AddNew and GetInfoData
	''' treat as nullable.
	''' </summary>
	Public Overridable Property Sequencia_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Sequencia_acest, ColumnNames.Sequencia_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Sequencia_acest, ColumnNames.Sequencia_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Key column of type Integer. It is the ninth and last key appended in CreateParameters and
	''' GetDeleteCommand, and the last key added in LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property NumAcs_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAcs_acest, ColumnNames.NumAcs_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAcs_acest, ColumnNames.NumAcs_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' First non-key column. Unlike the seven columns after it, AddNew and GetInfoData copy it
	''' without an IsColumnNull check.
	''' </summary>
	Public Overridable Property Qtde_acest As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_acest, ColumnNames.Qtde_acest))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_acest, ColumnNames.Qtde_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte column bound as TinyInt, range 0 to 255. From here to the end, these are the seven
	''' columns that AddNew copies as NULL when the source is NULL and that GetInfoData skips when
	''' the row holds NULL.
	''' </summary>
	Public Overridable Property Anexos_acest As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_acest, ColumnNames.Anexos_acest))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_acest, ColumnNames.Anexos_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Integer column outside the key, handled as nullable in the same way as Anexos_acest.
	''' </summary>
	Public Overridable Property ContratoServ_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ContratoServ_acest, ColumnNames.ContratoServ_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.ContratoServ_acest, ColumnNames.ContratoServ_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Integer column outside the key. AddNew and GetInfoData check it with IsColumnNull before
	''' copying.
	''' </summary>
	Public Overridable Property CodAcExeCont_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodAcExeCont_acest, ColumnNames.CodAcExeCont_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodAcExeCont_acest, ColumnNames.CodAcExeCont_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Integer column outside the key, nullable in AddNew and GetInfoData, and bound as Int.
	''' </summary>
	Public Overridable Property NumTar_acest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTar_acest, ColumnNames.NumTar_acest))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumTar_acest, ColumnNames.NumTar_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' Optional string column bound as VarChar 20, the same size as the key Sequencia_acest.
	''' </summary>
	Public Overridable Property SequenciaTar_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SequenciaTar_acest, ColumnNames.SequenciaTar_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.SequenciaTar_acest, ColumnNames.SequenciaTar_acest), Value)
		End Set
	End Property
	
	''' <summary>
	''' The name ends in AcEst, not acest. ColumnNames, Parameters, MyFields and the literal in
	''' GetInfoData all use this exact casing, so a rename has to change every one of them together.
	''' </summary>
	Public Overridable Property NumTarFunc_AcEst As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTarFunc_AcEst, ColumnNames.NumTarFunc_AcEst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumTarFunc_AcEst, ColumnNames.NumTarFunc_AcEst), Value)
		End Set
	End Property
	
	''' <summary>
	''' Last column. CreateParameters appends it last, so it is also the last bracketed column and
	''' the last ? of the INSERT built by GetInsertCommand.
	''' </summary>
	Public Overridable Property CodExternoInteg_acest As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodExternoInteg_acest, ColumnNames.CodExternoInteg_acest))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodExternoInteg_acest, ColumnNames.CodExternoInteg_acest), Value)
		End Set
	End Property
	

	''' <summary>
	''' In every s_ property, an empty string is written as NULL and NULL is read back as an empty
	''' string. An empty string therefore cannot be stored through these properties.
	''' </summary>
	Public Overridable Property s_Empresa_acest As String
		Get
			' IsColumnNull is checked first, so the AsString converter runs only for a non-null
			' value.
			If Me.IsColumnNull(ColumnNames.Empresa_acest) Then
				Return String.Empty
			Else
				' GetShortAsString turns the stored Short into text. The setter below takes the
				' reverse path through SetShortAsString.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_acest, ColumnNames.Empresa_acest))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string comparison treats Nothing as equal to an empty string, so assigning
			' Nothing here also sets the column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_acest)
			Else
				' Non-empty text is converted by SetShortAsString and then goes through the typed
				' Empresa_acest setter, so the rules of SetShortAsString and SetShort both apply.
				Me.Empresa_acest = MyBase.SetShortAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Obra_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_acest) Then
				Return String.Empty
			Else
				' For a string column the AsString getter still runs, so the s_ and typed getters
				' read through different base helpers.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_acest, ColumnNames.Obra_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_acest)
			Else
				' The text goes through SetStringAsString before the typed setter, even though the
				' target is already a String column.
				Me.Obra_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Item_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_acest, ColumnNames.Item_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_acest)
			Else
				Me.Item_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Prod_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_acest) Then
				Return String.Empty
			Else
				' GetIntegerAsString gives the text form of the stored Integer. The same pattern
				' is used by every Integer column below.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_acest, ColumnNames.Prod_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Prod_acest)
			Else
				' The converted result is assigned through Prod_acest, the same path as a typed
				' write, so no s_ setter bypasses the typed properties.
				Me.Prod_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Contrato_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_acest, ColumnNames.Contrato_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_acest)
			Else
				Me.Contrato_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Serv_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_acest, ColumnNames.Serv_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Serv_acest)
			Else
				Me.Serv_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Mes_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Mes_acest) Then
				Return String.Empty
			Else
				' The text format comes from GetDateTimeAsString. Writing that text back goes
				' through SetDateTimeAsString, so both helpers must agree on the format for a
				' round trip.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_acest, ColumnNames.Mes_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Mes_acest)
			Else
				' A date given as text is converted by SetDateTimeAsString and stored through the
				' typed Mes_acest setter.
				Me.Mes_acest = MyBase.SetDateTimeAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Sequencia_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Sequencia_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_acest, ColumnNames.Sequencia_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Sequencia_acest)
			Else
				Me.Sequencia_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_NumAcs_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAcs_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAcs_acest, ColumnNames.NumAcs_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAcs_acest)
			Else
				Me.NumAcs_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Qtde_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_acest) Then
				Return String.Empty
			Else
				' Unlike the typed copy in AddNew and GetInfoData, this getter checks for NULL and
				' returns an empty string.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_acest, ColumnNames.Qtde_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Qtde_acest)
			Else
				' SetDoubleAsString does the parsing, and its result is stored through the typed
				' Qtde_acest setter.
				Me.Qtde_acest = MyBase.SetDoubleAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Anexos_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_acest) Then
				Return String.Empty
			Else
				' GetByteAsString gives the text of the stored Byte, and SetByteAsString below is
				' used for the reverse conversion.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_acest, ColumnNames.Anexos_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_acest)
			Else
				' The converted value is stored through the typed Anexos_acest setter, so it ends
				' up in a Byte column.
				Me.Anexos_acest = MyBase.SetByteAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_ContratoServ_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.ContratoServ_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ContratoServ_acest, ColumnNames.ContratoServ_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ContratoServ_acest)
			Else
				Me.ContratoServ_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_CodAcExeCont_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.CodAcExeCont_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodAcExeCont_acest, ColumnNames.CodAcExeCont_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodAcExeCont_acest)
			Else
				Me.CodAcExeCont_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_NumTar_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.NumTar_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTar_acest, ColumnNames.NumTar_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumTar_acest)
			Else
				Me.NumTar_acest = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_SequenciaTar_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.SequenciaTar_acest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.SequenciaTar_acest, ColumnNames.SequenciaTar_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.SequenciaTar_acest)
			Else
				Me.SequenciaTar_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_NumTarFunc_AcEst As String
		Get
			If Me.IsColumnNull(ColumnNames.NumTarFunc_AcEst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTarFunc_AcEst, ColumnNames.NumTarFunc_AcEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumTarFunc_AcEst)
			Else
				Me.NumTarFunc_AcEst = MyBase.SetIntegerAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_CodExternoInteg_acest As String
		Get
			If Me.IsColumnNull(ColumnNames.CodExternoInteg_acest) Then
				Return String.Empty
			Else
				' Returns the stored text through GetStringAsString, or an empty string when the
				' column is NULL.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodExternoInteg_acest, ColumnNames.CodExternoInteg_acest))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodExternoInteg_acest)
			Else
				' Last s_ setter. As in the others, an empty string here becomes NULL and cannot
				' be stored as text.
				Me.CodExternoInteg_acest = MyBase.SetStringAsString(Value)
			End If				
		End Set
	End Property
	

	''' <summary>
	''' Nothing until Where is first read. The clause then lives as long as the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing	
	''' <summary>
	''' Built once and reused, so conditions added through it stay on the query until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause keeps the entity so that its tear-off properties can reach Query and
				' QuerySource.
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property	
	
	''' <summary>
	''' Nothing until Aggregate is first read, and then kept for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing	
	''' <summary>
	''' Built once and reused, so aggregate parameters stay on the query until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' The entity is handed in so the tear-off can register parameters through its
				' Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property	

	''' <summary>
	''' The column list and the placeholders are built from the same parameter collection, so each
	''' positional "?" lines up with its column. With the 17 parameters the statement reads "INSERT
	''' INTO [AcServicoEstrut] ([Empresa_acest],...,[CodExternoInteg_acest]) VALUES (?,...,?)" with
	''' seventeen markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		' A new command is built on every call, so nothing from a previous INSERT carries over.
		Dim cmd As Command = New CommandClass()
		Dim sbCampos As New StringBuilder()
		Dim sbValores As New StringBuilder()
		
		' The text is built here and sent as plain text, not as a stored procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Fills cmd.Parameters with all 17 entries before the loop reads them.
		CreateParameters(cmd)
		
		' On the first pass, for example, "@Empresa_acest" becomes "[Empresa_acest]," in sbCampos
		' and "?," is added to sbValores.
		For Each par As Parameter In cmd.Parameters
			sbCampos.Append("[")
			' The column name is the parameter name without "@". Every name in Parameters must
			' therefore be "@" plus the exact column name.
			sbCampos.Append(par.Name.Replace("@", ""))
			sbCampos.Append("],")
			' One marker per parameter, so the marker count equals the column count.
			sbValores.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With no parameters Length - 1 would be
		' -1 and the call would throw, so CreateParameters must add at least one.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbCampos.ToString(0, sbCampos.Length - 1), sbValores.ToString(0, sbValores.Length - 1))

		' Returned with its parameters appended. This method sets no parameter values.
		Return cmd
	End Function
	
	''' <summary>
	''' All 17 parameters, key columns included, are appended, and GetSQLUpdate in the base class
	''' builds the text from that collection. The order it sees is therefore the append order of
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Uses the same append list as GetInsertCommand, so the UPDATE and INSERT share one
		' parameter order.
		CreateParameters(cmd)
		
		' The text depends on cmd.Parameters, so it can only be built after CreateParameters has
		' run.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim cmdWhere As New StringBuilder()
		' A new command per call, as in the other builders.
		Dim cmd As Command = New CommandClass()
		
		' Plain text command, the same as for INSERT and UPDATE.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		
			' Only the nine key columns are appended, since the DELETE filters on the primary key
			' alone.
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Empresa_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Obra_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Item_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Prod_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Contrato_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Serv_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Mes_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Sequencia_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.NumAcs_acest)
			
				
		' The declarations are assigned first and the DELETE text is appended after them with +=,
		' so the declarations come before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE text comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
		' both filter on the same key text.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd
		
	End Function	

	''' <summary>
	''' The order of these appends sets both the column list and the "?" order of the INSERT, and
	''' the parameter order given to GetSQLUpdate. Text and binding come from the same collection,
	''' so reordering here changes both together. All 17 columns are always added, optional ones
	''' included.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Empresa_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Obra_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Item_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Prod_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Contrato_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Serv_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Mes_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Sequencia_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.NumAcs_acest)
			
			' Qtde_acest is the first non-key column. The nine appends before it are the key
			' columns, in the same order as GetDeleteCommand.
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Qtde_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.Anexos_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.ContratoServ_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.CodAcExeCont_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.NumTar_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.SequenciaTar_acest)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.NumTarFunc_AcEst)
			
			cmd.Parameters.Append(_AcServicoEstrut.Parameters.CodExternoInteg_acest)
			
			
	End Sub

	''' <summary>
	''' The nine key columns, listed in the same order as the key arguments of LoadByPrimaryKey and
	''' Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The array is in alphabetical order, which differs from the Empresa-first order used when
		' parameters are appended.
		Return New String() { _
				ColumnNames.Contrato_acest, _
				ColumnNames.Empresa_acest, _
				ColumnNames.Item_acest, _
				ColumnNames.Mes_acest, _
				ColumnNames.NumAcs_acest, _
				ColumnNames.Obra_acest, _
				ColumnNames.Prod_acest, _
				ColumnNames.Sequencia_acest, _
				ColumnNames.Serv_acest _
				}
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and then stepping forward Index times. Index 0 or below gives
	''' the first row. Index at or past RowCount steps RowCount - 1 times and so ends on the last
	''' row. For example, with RowCount 3, Index 2 lands on the third row and Index 5 lands on the
	''' last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' With RowCount 0 and Index 0, this branch is taken: Rewind runs and the loop from 0 to -2
		' runs zero times.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			' Runs RowCount - 1 times. For RowCount 4, i takes 0, 1 and 2, leaving the cursor on
			' the fourth row.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Negative indexes also end here, on the first row.
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			' Steps Index times, so Index 1 moves once, from the first row to the second. VB is
			' not case-sensitive, so index and Index are the same argument.
			For i = 0 To index - 1
				Me.MoveNext()
			Next
			
		End If

	End Sub
	
	
	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and handed to the query once, on first access. Replacing _joins without
	''' calling SetJoins again would leave the query holding the old list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				' SetJoins is called only here, once per entity, right after the proxy is created.
				MyBase.Query.SetJoins(Me._joins)
			End If
			
			Return Me._joins
		End Get
	End Property
		
	''' <summary>
	''' Throw without an argument rethrows the same exception and keeps its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo)
		Try
						
			' Every current check lives in ValidaDadosNotNull. ValidaDados is the single entry
			' point that AddNew, Insert and Alter call.
			ValidaDadosNotNull(objAcServicoEstrutInfo)
				
		Catch Ex As Exception

			Throw
		End Try

	End Sub
	
	Private Sub ValidaDELETE(ByVal Contrato_acest As Integer, ByVal Empresa_acest As Short, ByVal Item_acest As String, ByVal Mes_acest As DateTime, ByVal NumAcs_acest As Integer, ByVal Obra_acest As String, ByVal Prod_acest As Integer, ByVal Sequencia_acest As String, ByVal Serv_acest As String)
		
	End Sub	

	''' <summary>
	''' Every missing field is collected before throwing, so one exception lists all of them. If
	''' Obra and Serv are missing, the text is "Obra_acest,Serv_acest,", trailing comma included.
	''' Only Nothing counts as missing, so an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo)
		' Validação de NOT NULL dos itens 
		Dim MsgErro As String = ""
		' The Try only rethrows, so the exception raised at the end reaches the caller unchanged.
		Try
		
			' Only the string key columns are checked for Nothing. Short and Integer keys such as
			' Empresa_acest and Prod_acest have no missing state here and are not checked.
			If objAcServicoEstrutInfo.Obra_acest Is Nothing Then
				MsgErro = MsgErro & "Obra_acest,"
			End If
			If objAcServicoEstrutInfo.Item_acest Is Nothing Then
				MsgErro = MsgErro & "Item_acest,"
			End If
			If objAcServicoEstrutInfo.Serv_acest Is Nothing Then
				MsgErro = MsgErro & "Serv_acest,"
			End If
			If objAcServicoEstrutInfo.Mes_acest = "#12:00:00 AM#" Then
				MsgErro = MsgErro & "Mes_acest,"
			End If
			If objAcServicoEstrutInfo.Sequencia_acest Is Nothing Then
				MsgErro = MsgErro & "Sequencia_acest,"
			End If
		

			' The collected names go in the second argument of ExceptionValoresInvalidos, and the
			' first argument is an empty string.
			If Not MsgErro = "" Then
				Throw New ExceptionValoresInvalidos("", MsgErro)
			End If

		Catch Ex As Exception
			Throw 
		End Try
	End Sub

	''' <summary>
	''' When rows are already cached, the key is looked up first. If a row with that key is found,
	''' the values below overwrite the row the view is on, and no new row is added. An empty cache
	''' skips the lookup and always adds a row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo) 
		Try
			' Validation only reads the info, so a failed check leaves the cursor and the cached
			' rows as they were.
			Me.ValidaDados(objAcServicoEstrutInfo)
			If Not Me.RowCount = 0 Then
				
				
				' The lookup moves DefaultView, and the EOF test below reads the position it
				' leaves.
				Me.FindByPrimaryKey(objAcServicoEstrutInfo)
				
			
				 ' Se não achou o registro então adiciona um novo 
				 ' Senão Deu Erro Porque o Objeto é uma Collection e Sempre 
				 ' Retorna um RecordSet
				If Me.DefaultView.EOF Then
				
					' The new row becomes current, and the assignments below fill it.
					MyBase.AddNew()
				
				End If
			Else
				' The database is not queried here, so a key that exists in the table but not in
				' the cached rows still gets a new row.
				MyBase.AddNew()
			End If
				
			' Key columns are assigned on both paths. On a found row they are rewritten with the
			' same values the lookup matched.
			Me.Empresa_acest = objAcServicoEstrutInfo.Empresa_acest
				
			Me.Obra_acest = objAcServicoEstrutInfo.Obra_acest
				
			Me.Item_acest = objAcServicoEstrutInfo.Item_acest
				
			Me.Prod_acest = objAcServicoEstrutInfo.Prod_acest
				
			Me.Contrato_acest = objAcServicoEstrutInfo.Contrato_acest
				
			Me.Serv_acest = objAcServicoEstrutInfo.Serv_acest
				
			Me.Mes_acest = objAcServicoEstrutInfo.Mes_acest
				
			Me.Sequencia_acest = objAcServicoEstrutInfo.Sequencia_acest
				
			Me.NumAcs_acest = objAcServicoEstrutInfo.NumAcs_acest
				
			' Qtde_acest is copied directly, like the key columns, without the null handling
			' applied to the seven columns below.
			Me.Qtde_acest = objAcServicoEstrutInfo.Qtde_acest
				
			' A null in the source is copied as null. When an existing row is being overwritten,
			' this also clears its old value instead of keeping it.
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().Anexos_acest) Then
				' The info's own ColumnNames() supplies the column name for both the check and
				' SetColumnNull, so the info and this entity must use the same column names.
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().Anexos_acest)
			Else
				Me.Anexos_acest = objAcServicoEstrutInfo.Anexos_acest
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().ContratoServ_acest) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().ContratoServ_acest)
			Else
				Me.ContratoServ_acest = objAcServicoEstrutInfo.ContratoServ_acest
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().CodAcExeCont_acest) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().CodAcExeCont_acest)
			Else
				Me.CodAcExeCont_acest = objAcServicoEstrutInfo.CodAcExeCont_acest
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().NumTar_acest) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().NumTar_acest)
			Else
				Me.NumTar_acest = objAcServicoEstrutInfo.NumTar_acest
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().SequenciaTar_acest) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().SequenciaTar_acest)
			Else
				Me.SequenciaTar_acest = objAcServicoEstrutInfo.SequenciaTar_acest
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().NumTarFunc_AcEst) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().NumTarFunc_AcEst)
			Else
				Me.NumTarFunc_AcEst = objAcServicoEstrutInfo.NumTarFunc_AcEst
			End If
				
			If objAcServicoEstrutInfo.IsColumnNull(objAcServicoEstrutInfo.ColumnNames().CodExternoInteg_acest) Then
				Me.SetColumnNull(objAcServicoEstrutInfo.ColumnNames().CodExternoInteg_acest)
			Else
				Me.CodExternoInteg_acest = objAcServicoEstrutInfo.CodExternoInteg_acest
			End If
			
		Catch Ex As Exception
			Throw 
		End Try
	End Sub
	
	
	''' <summary>
	''' Validation runs before the base Insert, so an invalid object raises before any database
	''' work.
	''' </summary>
	Public Sub Insert(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo)
		Try
			Me.ValidaDados(objAcServicoEstrutInfo)
			MyBase.Insert(objAcServicoEstrutInfo)
		Catch Ex As Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base Alter, so an invalid object raises before any database work.
	''' </summary>
	Public Sub Alter(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo)
		Try
			Me.ValidaDados(objAcServicoEstrutInfo)
			MyBase.Alter(objAcServicoEstrutInfo)
		Catch Ex As Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' The info object gets only the key fields. All other fields keep their defaults, which is
	''' enough for a key-based delete.
	''' </summary>
	Public Sub Delete(ByVal Contrato_acest As Integer, ByVal Empresa_acest As Short, ByVal Item_acest As String, ByVal Mes_acest As DateTime, ByVal NumAcs_acest As Integer, ByVal Obra_acest As String, ByVal Prod_acest As Integer, ByVal Sequencia_acest As String, ByVal Serv_acest As String)
		Try
			Me.ValidaDELETE(Contrato_acest, Empresa_acest, Item_acest, Mes_acest, NumAcs_acest, Obra_acest, Prod_acest, Sequencia_acest, Serv_acest)
			
			Dim objAcServicoEstrutInfo As AcServicoEstrutInfo = New AcServicoEstrutInfo()
		
				objAcServicoEstrutInfo.Empresa_acest = Empresa_acest
					
				objAcServicoEstrutInfo.Obra_acest = Obra_acest
					
				objAcServicoEstrutInfo.Item_acest = Item_acest
					
				objAcServicoEstrutInfo.Prod_acest = Prod_acest
					
				objAcServicoEstrutInfo.Contrato_acest = Contrato_acest
					
				objAcServicoEstrutInfo.Serv_acest = Serv_acest
					
				objAcServicoEstrutInfo.Mes_acest = Mes_acest
					
				objAcServicoEstrutInfo.Sequencia_acest = Sequencia_acest
					
				objAcServicoEstrutInfo.NumAcs_acest = NumAcs_acest
				
				' Hands off to the info overload, which deletes in the database and then removes
				' the matching cached row.
				Delete(objAcServicoEstrutInfo)
		Catch Ex As Exception
			Throw 
		End Try
	End Sub	

	''' <summary>
	''' After the database delete, the matching row is also removed from the rows cached in this
	''' entity, and only that change is accepted, so the cache agrees with the table. Position and
	''' filter are saved before the lookup and restored after it, so the caller keeps its place.
	''' </summary>
	Public Sub Delete(ByVal objAcServicoEstrutInfo As AcServicoEstrutInfo)
		Dim Bus As AcServicoEstrut = New AcServicoEstrut()
		Try
			Me.ValidaDELETE(objAcServicoEstrutInfo.Contrato_acest, objAcServicoEstrutInfo.Empresa_acest, objAcServicoEstrutInfo.Item_acest, objAcServicoEstrutInfo.Mes_acest, objAcServicoEstrutInfo.NumAcs_acest, objAcServicoEstrutInfo.Obra_acest, objAcServicoEstrutInfo.Prod_acest, objAcServicoEstrutInfo.Sequencia_acest, objAcServicoEstrutInfo.Serv_acest)
			' The database delete runs before the cache is touched. If it throws, the code below
			' is skipped and the cached row stays.
			MyBase.Delete(objAcServicoEstrutInfo)
		
			' With no cached rows, nothing is looked up, saved or restored.
			If Not Me.RowCount = 0 Then
		
				' Paired with RestaurarPosicaoFiltro below. No Finally surrounds them, so an
				' exception in between leaves position and filter wherever the lookup put them.
				Me.ArmazenarPosicaoEFiltro()
		
				'Efetua a primeiro nivel de sub-selelecao aninhada de filtro
				Dim objAcServicoEstrutInfo1 As AcServicoEstrutInfo = New AcServicoEstrutInfo()
		
		
				' Only the nine key fields are copied into the lookup object.
				objAcServicoEstrutInfo1.Empresa_acest = objAcServicoEstrutInfo.Empresa_acest

				objAcServicoEstrutInfo1.Obra_acest = objAcServicoEstrutInfo.Obra_acest

				objAcServicoEstrutInfo1.Item_acest = objAcServicoEstrutInfo.Item_acest

				objAcServicoEstrutInfo1.Prod_acest = objAcServicoEstrutInfo.Prod_acest

				objAcServicoEstrutInfo1.Contrato_acest = objAcServicoEstrutInfo.Contrato_acest

				objAcServicoEstrutInfo1.Serv_acest = objAcServicoEstrutInfo.Serv_acest

				objAcServicoEstrutInfo1.Mes_acest = objAcServicoEstrutInfo.Mes_acest

				objAcServicoEstrutInfo1.Sequencia_acest = objAcServicoEstrutInfo.Sequencia_acest

				objAcServicoEstrutInfo1.NumAcs_acest = objAcServicoEstrutInfo.NumAcs_acest

				' Moves DefaultView to the matching row, or to EOF when no cached row has this
				' key.
				Me.FindByPrimaryKey(objAcServicoEstrutInfo1)
				 ' Se achou o registro então deleta o registro
				If Not Me.DefaultView.EOF Then
				
					' Only the current row is deleted and accepted. Other pending changes in the
					' view are left as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
		
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
					
				End If
				
				' Restores what ArmazenarPosicaoEFiltro saved, whether or not a row was found and
				' deleted.
				Me.RestaurarPosicaoFiltro()
				
			End If
		Catch Ex As Exception
			Throw 
		End Try
	End Sub	
	
	''' <summary>
	''' Copies the current row into a new info object. A null optional column leaves that field of
	''' the info at its default.
	''' </summary>
	Public Function GetInfoData() As AcServicoEstrutInfo
	
		' A new object is returned on every call. When the view is at BOF or EOF, every field
		' keeps its default.
		Dim objAcServicoEstrutInfo As AcServicoEstrutInfo = New AcServicoEstrutInfo()
		
		' With an empty recordset both BOF and EOF are true, so the whole copy is skipped.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
			objAcServicoEstrutInfo.Empresa_acest = Me.Empresa_acest
			objAcServicoEstrutInfo.Obra_acest = Me.Obra_acest
			objAcServicoEstrutInfo.Item_acest = Me.Item_acest
			objAcServicoEstrutInfo.Prod_acest = Me.Prod_acest
			objAcServicoEstrutInfo.Contrato_acest = Me.Contrato_acest
			objAcServicoEstrutInfo.Serv_acest = Me.Serv_acest
			objAcServicoEstrutInfo.Mes_acest = Me.Mes_acest
			objAcServicoEstrutInfo.Sequencia_acest = Me.Sequencia_acest
			objAcServicoEstrutInfo.NumAcs_acest = Me.NumAcs_acest
			' Read without an IsColumnNull check, unlike the seven columns below.
			objAcServicoEstrutInfo.Qtde_acest = Me.Qtde_acest
			' These literals must equal the ColumnNames constants. The rest of the class uses the
			' constants.
			If Not Me.IsColumnNull("Anexos_acest") Then
				objAcServicoEstrutInfo.Anexos_acest = Me.Anexos_acest
			End If
			If Not Me.IsColumnNull("ContratoServ_acest") Then
				objAcServicoEstrutInfo.ContratoServ_acest = Me.ContratoServ_acest
			End If
			If Not Me.IsColumnNull("CodAcExeCont_acest") Then
				objAcServicoEstrutInfo.CodAcExeCont_acest = Me.CodAcExeCont_acest
			End If
			If Not Me.IsColumnNull("NumTar_acest") Then
				objAcServicoEstrutInfo.NumTar_acest = Me.NumTar_acest
			End If
			If Not Me.IsColumnNull("SequenciaTar_acest") Then
				objAcServicoEstrutInfo.SequenciaTar_acest = Me.SequenciaTar_acest
			End If
			If Not Me.IsColumnNull("NumTarFunc_AcEst") Then
				objAcServicoEstrutInfo.NumTarFunc_AcEst = Me.NumTarFunc_AcEst
			End If
			If Not Me.IsColumnNull("CodExternoInteg_acest") Then
				objAcServicoEstrutInfo.CodExternoInteg_acest = Me.CodExternoInteg_acest
			End If
		End If
		
		' The caller always gets an object, never Nothing, even when no row is current.
		Return objAcServicoEstrutInfo
		
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read. Names are "@" plus the column name,
	''' because GetInsertCommand and AddJoinCondition recover the column name by removing "@".
	''' String sizes are Obra 5, Serv 10, Sequencia, SequenciaTar and CodExternoInteg 20, and Item
	''' 50.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
		
		''' <summary>
		''' SmallInt matches the Short type of the Empresa_acest property. The size argument 0 is
		''' passed for every fixed-size type.
		''' </summary>
		Public Shared ReadOnly Property Empresa_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_acest", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_acest", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Item_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_acest", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
	
		Public Shared ReadOnly Property Prod_acest As UAUADODB.Parameter
			Get
				' Int matches the Integer property. The same pairing is used for Contrato, NumAcs,
				' ContratoServ, CodAcExeCont, NumTar and NumTarFunc.
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Contrato_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Serv_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_acest", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property Mes_acest As UAUADODB.Parameter
			Get
				' DateTime matches the DateTime type of Mes_acest.
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_acest", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Sequencia_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_acest", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumAcs_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAcs_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Qtde_acest As UAUADODB.Parameter
			Get
				' This is the only parameter built from the ADO DataTypeEnum instead of SqlDbType,
				' through the overload that takes two size arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_acest", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property Anexos_acest As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte property Anexos_acest, range 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_acest", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ContratoServ_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoServ_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodAcExeCont_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodAcExeCont_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumTar_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumTar_acest", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property SequenciaTar_acest As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SequenciaTar_acest", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumTarFunc_AcEst As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumTarFunc_AcEst", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodExternoInteg_acest As UAUADODB.Parameter
			Get
				' Last entry. CreateParameters appends it last as well.
				Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_acest", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
	
	

	End Class
	
	''' <summary>
	''' Exposes the ColumnNames constants as properties for COM clients, so they get the same
	''' strings as .NET callers.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class AcServicoEstrutColumnNames 
		
	
		''' <summary>
		''' Each getter returns the constant from ColumnNames, so changing a constant changes what
		''' COM clients read.
		''' </summary>
		Public ReadOnly Property Empresa_acest As String 
			Get
				Return ColumnNames.Empresa_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Obra_acest As String 
			Get
				Return ColumnNames.Obra_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Item_acest As String 
			Get
				Return ColumnNames.Item_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Prod_acest As String 
			Get
				Return ColumnNames.Prod_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Contrato_acest As String 
			Get
				Return ColumnNames.Contrato_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Serv_acest As String 
			Get
				Return ColumnNames.Serv_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Mes_acest As String 
			Get
				Return ColumnNames.Mes_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Sequencia_acest As String 
			Get
				Return ColumnNames.Sequencia_acest
			End Get
		End Property
		
	
		Public ReadOnly Property NumAcs_acest As String 
			Get
				Return ColumnNames.NumAcs_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Qtde_acest As String 
			Get
				Return ColumnNames.Qtde_acest
			End Get
		End Property
		
	
		Public ReadOnly Property Anexos_acest As String 
			Get
				Return ColumnNames.Anexos_acest
			End Get
		End Property
		
	
		Public ReadOnly Property ContratoServ_acest As String 
			Get
				Return ColumnNames.ContratoServ_acest
			End Get
		End Property
		
	
		Public ReadOnly Property CodAcExeCont_acest As String 
			Get
				Return ColumnNames.CodAcExeCont_acest
			End Get
		End Property
		
	
		Public ReadOnly Property NumTar_acest As String 
			Get
				Return ColumnNames.NumTar_acest
			End Get
		End Property
		
	
		Public ReadOnly Property SequenciaTar_acest As String 
			Get
				Return ColumnNames.SequenciaTar_acest
			End Get
		End Property
		
	
		''' <summary>
		''' Keeps the AcEst casing of the constant it returns.
		''' </summary>
		Public ReadOnly Property NumTarFunc_AcEst As String 
			Get
				Return ColumnNames.NumTarFunc_AcEst
			End Get
		End Property
		
	
		Public ReadOnly Property CodExternoInteg_acest As String 
			Get
				Return ColumnNames.CodExternoInteg_acest
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' These constants are the exact column names used by the typed properties, IsColumnNull, and
	''' the where, aggregate and join parameters.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames

		''' <summary>
		''' Each value equals its constant's name, and each Parameters name is this value with an
		''' "@" in front.
		''' </summary>
		Public Const Empresa_acest As String = "Empresa_acest" 
		Public Const Obra_acest As String = "Obra_acest" 
		Public Const Item_acest As String = "Item_acest" 
		Public Const Prod_acest As String = "Prod_acest" 
		Public Const Contrato_acest As String = "Contrato_acest" 
		Public Const Serv_acest As String = "Serv_acest" 
		Public Const Mes_acest As String = "Mes_acest" 
		Public Const Sequencia_acest As String = "Sequencia_acest" 
		Public Const NumAcs_acest As String = "NumAcs_acest" 
		Public Const Qtde_acest As String = "Qtde_acest" 
		Public Const Anexos_acest As String = "Anexos_acest" 
		Public Const ContratoServ_acest As String = "ContratoServ_acest" 
		Public Const CodAcExeCont_acest As String = "CodAcExeCont_acest" 
		Public Const NumTar_acest As String = "NumTar_acest" 
		Public Const SequenciaTar_acest As String = "SequenciaTar_acest" 
		''' <summary>
		''' The casing here has to match the column as used by the Parameters entry and the
		''' GetInfoData literal.
		''' </summary>
		Public Const NumTarFunc_AcEst As String = "NumTarFunc_AcEst" 
		Public Const CodExternoInteg_acest As String = "CodExternoInteg_acest" 

	End Class
	
	''' <summary>
	''' One Field slot per column, passed together with the column name to GetField in each typed
	''' property.
	''' </summary>
	Private Class MyFields
	
	
		''' <summary>
		''' Auto-properties, so every slot starts as Nothing.
		''' </summary>
		Public Property Empresa_acest As UAUADODB.Field

		Public Property Obra_acest As UAUADODB.Field

		Public Property Item_acest As UAUADODB.Field

		Public Property Prod_acest As UAUADODB.Field

		Public Property Contrato_acest As UAUADODB.Field

		Public Property Serv_acest As UAUADODB.Field

		Public Property Mes_acest As UAUADODB.Field

		Public Property Sequencia_acest As UAUADODB.Field

		Public Property NumAcs_acest As UAUADODB.Field

		Public Property Qtde_acest As UAUADODB.Field

		Public Property Anexos_acest As UAUADODB.Field

		Public Property ContratoServ_acest As UAUADODB.Field

		Public Property CodAcExeCont_acest As UAUADODB.Field

		Public Property NumTar_acest As UAUADODB.Field

		Public Property SequenciaTar_acest As UAUADODB.Field

		Public Property NumTarFunc_AcEst As UAUADODB.Field

		Public Property CodExternoInteg_acest As UAUADODB.Field

	
	End Class
	
	''' <summary>
	''' Holds the entity so tear-off properties can add conditions to its Query. Each column
	''' property caches the first WhereParameter it gets.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity) 
			' The same entity is later used for Query.AddWhereParemeter and FlushWhereParameters.
			Me._entity = entity
		End Sub
				
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built once per WhereClause. Unlike the column properties, the tear-off itself
				' holds no per-column state.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
		''' <summary>
		''' The first read adds an equality condition to the query through TearOff. Later reads
		''' return the same object, so reading the property again does not stack conditions.
		''' </summary>
		Public ReadOnly Property Empresa_acest() As WhereParameter 
			Get
			
				If _Empresa_acest_W Is Nothing Then
					_Empresa_acest_W = TearOff.Empresa_acest
				End If
				Return _Empresa_acest_W
			End Get
		End Property

		Public ReadOnly Property Obra_acest() As WhereParameter 
			Get
			
				' Same caching as Empresa_acest. The first read registers an Equal condition on
				' Obra_acest, and later reads return it.
				If _Obra_acest_W Is Nothing Then
					_Obra_acest_W = TearOff.Obra_acest
				End If
				Return _Obra_acest_W
			End Get
		End Property

		Public ReadOnly Property Item_acest() As WhereParameter 
			Get
			
				If _Item_acest_W Is Nothing Then
					_Item_acest_W = TearOff.Item_acest
				End If
				Return _Item_acest_W
			End Get
		End Property

		Public ReadOnly Property Prod_acest() As WhereParameter 
			Get
			
				If _Prod_acest_W Is Nothing Then
					_Prod_acest_W = TearOff.Prod_acest
				End If
				Return _Prod_acest_W
			End Get
		End Property

		Public ReadOnly Property Contrato_acest() As WhereParameter 
			Get
			
				If _Contrato_acest_W Is Nothing Then
					_Contrato_acest_W = TearOff.Contrato_acest
				End If
				Return _Contrato_acest_W
			End Get
		End Property

		Public ReadOnly Property Serv_acest() As WhereParameter 
			Get
			
				If _Serv_acest_W Is Nothing Then
					_Serv_acest_W = TearOff.Serv_acest
				End If
				Return _Serv_acest_W
			End Get
		End Property

		Public ReadOnly Property Mes_acest() As WhereParameter 
			Get
			
				' Caches the Mes_acest condition, which binds as DateTime through
				' Parameters.Mes_acest.
				If _Mes_acest_W Is Nothing Then
					_Mes_acest_W = TearOff.Mes_acest
				End If
				Return _Mes_acest_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_acest() As WhereParameter 
			Get
			
				If _Sequencia_acest_W Is Nothing Then
					_Sequencia_acest_W = TearOff.Sequencia_acest
				End If
				Return _Sequencia_acest_W
			End Get
		End Property

		Public ReadOnly Property NumAcs_acest() As WhereParameter 
			Get
			
				If _NumAcs_acest_W Is Nothing Then
					_NumAcs_acest_W = TearOff.NumAcs_acest
				End If
				Return _NumAcs_acest_W
			End Get
		End Property

		Public ReadOnly Property Qtde_acest() As WhereParameter 
			Get
			
				If _Qtde_acest_W Is Nothing Then
					_Qtde_acest_W = TearOff.Qtde_acest
				End If
				Return _Qtde_acest_W
			End Get
		End Property

		Public ReadOnly Property Anexos_acest() As WhereParameter 
			Get
			
				If _Anexos_acest_W Is Nothing Then
					_Anexos_acest_W = TearOff.Anexos_acest
				End If
				Return _Anexos_acest_W
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acest() As WhereParameter 
			Get
			
				If _ContratoServ_acest_W Is Nothing Then
					_ContratoServ_acest_W = TearOff.ContratoServ_acest
				End If
				Return _ContratoServ_acest_W
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acest() As WhereParameter 
			Get
			
				If _CodAcExeCont_acest_W Is Nothing Then
					_CodAcExeCont_acest_W = TearOff.CodAcExeCont_acest
				End If
				Return _CodAcExeCont_acest_W
			End Get
		End Property

		Public ReadOnly Property NumTar_acest() As WhereParameter 
			Get
			
				If _NumTar_acest_W Is Nothing Then
					_NumTar_acest_W = TearOff.NumTar_acest
				End If
				Return _NumTar_acest_W
			End Get
		End Property

		Public ReadOnly Property SequenciaTar_acest() As WhereParameter 
			Get
			
				If _SequenciaTar_acest_W Is Nothing Then
					_SequenciaTar_acest_W = TearOff.SequenciaTar_acest
				End If
				Return _SequenciaTar_acest_W
			End Get
		End Property

		Public ReadOnly Property NumTarFunc_AcEst() As WhereParameter 
			Get
			
				If _NumTarFunc_AcEst_W Is Nothing Then
					_NumTarFunc_AcEst_W = TearOff.NumTarFunc_AcEst
				End If
				Return _NumTarFunc_AcEst_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acest() As WhereParameter 
			Get
			
				If _CodExternoInteg_acest_W Is Nothing Then
					_CodExternoInteg_acest_W = TearOff.CodExternoInteg_acest
				End If
				Return _CodExternoInteg_acest_W
			End Get
		End Property

		''' <summary>
		''' Each field is Nothing until its property is first read, and WhereClauseReset sets it
		''' back to Nothing.
		''' </summary>
		Private _Empresa_acest_W As WhereParameter = Nothing 
		Private _Obra_acest_W As WhereParameter = Nothing 
		Private _Item_acest_W As WhereParameter = Nothing 
		Private _Prod_acest_W As WhereParameter = Nothing 
		Private _Contrato_acest_W As WhereParameter = Nothing 
		Private _Serv_acest_W As WhereParameter = Nothing 
		Private _Mes_acest_W As WhereParameter = Nothing 
		Private _Sequencia_acest_W As WhereParameter = Nothing 
		Private _NumAcs_acest_W As WhereParameter = Nothing 
		Private _Qtde_acest_W As WhereParameter = Nothing 
		Private _Anexos_acest_W As WhereParameter = Nothing 
		Private _ContratoServ_acest_W As WhereParameter = Nothing 
		Private _CodAcExeCont_acest_W As WhereParameter = Nothing 
		Private _NumTar_acest_W As WhereParameter = Nothing 
		Private _SequenciaTar_acest_W As WhereParameter = Nothing 
		Private _NumTarFunc_AcEst_W As WhereParameter = Nothing 
		Private _CodExternoInteg_acest_W As WhereParameter = Nothing 

		''' <summary>
		''' The cached parameters and the query's where list have to be cleared together. Clearing
		''' only the cache would make the next property read add a second condition for the same
		''' column while the old one still applies.
		''' </summary>
		Public Sub WhereClauseReset()
	
			' Clears every cached WhereParameter. FlushWhereParameters at the end then empties the
			' query's list.
			_Empresa_acest_W = Nothing
			_Obra_acest_W = Nothing
			_Item_acest_W = Nothing
			_Prod_acest_W = Nothing
			_Contrato_acest_W = Nothing
			_Serv_acest_W = Nothing
			_Mes_acest_W = Nothing
			_Sequencia_acest_W = Nothing
			_NumAcs_acest_W = Nothing
			_Qtde_acest_W = Nothing
			_Anexos_acest_W = Nothing
			_ContratoServ_acest_W = Nothing
			_CodAcExeCont_acest_W = Nothing
			_NumTar_acest_W = Nothing
			_SequenciaTar_acest_W = Nothing
			_NumTarFunc_AcEst_W = Nothing
			_CodExternoInteg_acest_W = Nothing
		
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once in the constructor and used by both WhereClauseReset and the tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		
		''' <summary>
		''' Its properties do not cache. Every read builds a new WhereParameter and adds it to the
		''' query, so reading TearOff.Obra_acest twice adds two conditions.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
				Public ReadOnly Property Empresa_acest() As WhereParameter
					Get
						' The condition pairs the column name with its Parameters entry and the
						' Equal operand.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_acest, Parameters.Empresa_acest, WhereParameter.Operand.Equal)
						' QuerySource, here AcServicoEstrut, is passed along with the condition.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						' The caller gets the same object that was added to the query.
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_acest, Parameters.Obra_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Item_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_acest, Parameters.Item_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Prod_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_acest, Parameters.Prod_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Contrato_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_acest, Parameters.Contrato_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_acest, Parameters.Serv_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Mes_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_acest, Parameters.Mes_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Sequencia_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_acest, Parameters.Sequencia_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumAcs_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAcs_acest, Parameters.NumAcs_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_acest() As WhereParameter
					Get
						' Qtde_acest is compared for equality on a Double column, using the
						' adDouble parameter.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_acest, Parameters.Qtde_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_acest, Parameters.Anexos_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContratoServ_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoServ_acest, Parameters.ContratoServ_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodAcExeCont_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAcExeCont_acest, Parameters.CodAcExeCont_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumTar_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTar_acest, Parameters.NumTar_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property SequenciaTar_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.SequenciaTar_acest, Parameters.SequenciaTar_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumTarFunc_AcEst() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTarFunc_AcEst, Parameters.NumTarFunc_AcEst, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodExternoInteg_acest() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodExternoInteg_acest, Parameters.CodExternoInteg_acest, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

			Private _clause as WhereClause
		End Class
		End Class	
	
	''' <summary>
	''' Same structure as WhereClause, but for aggregate parameters. The column properties cache,
	''' and TearOff adds on every read.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		
		''' <summary>
		''' Built once per AggregateClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
				
		Private _tearOff As TearOffAggregateParameter	
	
		Public ReadOnly Property Empresa_acest() As AggregateParameter 
			Get
			
				' The first read adds an aggregate parameter for Empresa_acest, and later reads
				' return the cached one.
				If _Empresa_acest_W Is Nothing Then
					_Empresa_acest_W = TearOff.Empresa_acest
				End If
				Return _Empresa_acest_W
			End Get
		End Property

		Public ReadOnly Property Obra_acest() As AggregateParameter 
			Get
			
				If _Obra_acest_W Is Nothing Then
					_Obra_acest_W = TearOff.Obra_acest
				End If
				Return _Obra_acest_W
			End Get
		End Property

		Public ReadOnly Property Item_acest() As AggregateParameter 
			Get
			
				If _Item_acest_W Is Nothing Then
					_Item_acest_W = TearOff.Item_acest
				End If
				Return _Item_acest_W
			End Get
		End Property

		Public ReadOnly Property Prod_acest() As AggregateParameter 
			Get
			
				If _Prod_acest_W Is Nothing Then
					_Prod_acest_W = TearOff.Prod_acest
				End If
				Return _Prod_acest_W
			End Get
		End Property

		Public ReadOnly Property Contrato_acest() As AggregateParameter 
			Get
			
				If _Contrato_acest_W Is Nothing Then
					_Contrato_acest_W = TearOff.Contrato_acest
				End If
				Return _Contrato_acest_W
			End Get
		End Property

		Public ReadOnly Property Serv_acest() As AggregateParameter 
			Get
			
				If _Serv_acest_W Is Nothing Then
					_Serv_acest_W = TearOff.Serv_acest
				End If
				Return _Serv_acest_W
			End Get
		End Property

		Public ReadOnly Property Mes_acest() As AggregateParameter 
			Get
			
				If _Mes_acest_W Is Nothing Then
					_Mes_acest_W = TearOff.Mes_acest
				End If
				Return _Mes_acest_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_acest() As AggregateParameter 
			Get
			
				If _Sequencia_acest_W Is Nothing Then
					_Sequencia_acest_W = TearOff.Sequencia_acest
				End If
				Return _Sequencia_acest_W
			End Get
		End Property

		Public ReadOnly Property NumAcs_acest() As AggregateParameter 
			Get
			
				If _NumAcs_acest_W Is Nothing Then
					_NumAcs_acest_W = TearOff.NumAcs_acest
				End If
				Return _NumAcs_acest_W
			End Get
		End Property

		Public ReadOnly Property Qtde_acest() As AggregateParameter 
			Get
			
				If _Qtde_acest_W Is Nothing Then
					_Qtde_acest_W = TearOff.Qtde_acest
				End If
				Return _Qtde_acest_W
			End Get
		End Property

		Public ReadOnly Property Anexos_acest() As AggregateParameter 
			Get
			
				If _Anexos_acest_W Is Nothing Then
					_Anexos_acest_W = TearOff.Anexos_acest
				End If
				Return _Anexos_acest_W
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acest() As AggregateParameter 
			Get
			
				If _ContratoServ_acest_W Is Nothing Then
					_ContratoServ_acest_W = TearOff.ContratoServ_acest
				End If
				Return _ContratoServ_acest_W
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acest() As AggregateParameter 
			Get
			
				If _CodAcExeCont_acest_W Is Nothing Then
					_CodAcExeCont_acest_W = TearOff.CodAcExeCont_acest
				End If
				Return _CodAcExeCont_acest_W
			End Get
		End Property

		Public ReadOnly Property NumTar_acest() As AggregateParameter 
			Get
			
				If _NumTar_acest_W Is Nothing Then
					_NumTar_acest_W = TearOff.NumTar_acest
				End If
				Return _NumTar_acest_W
			End Get
		End Property

		Public ReadOnly Property SequenciaTar_acest() As AggregateParameter 
			Get
			
				If _SequenciaTar_acest_W Is Nothing Then
					_SequenciaTar_acest_W = TearOff.SequenciaTar_acest
				End If
				Return _SequenciaTar_acest_W
			End Get
		End Property

		Public ReadOnly Property NumTarFunc_AcEst() As AggregateParameter 
			Get
			
				If _NumTarFunc_AcEst_W Is Nothing Then
					_NumTarFunc_AcEst_W = TearOff.NumTarFunc_AcEst
				End If
				Return _NumTarFunc_AcEst_W
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acest() As AggregateParameter 
			Get
			
				If _CodExternoInteg_acest_W Is Nothing Then
					_CodExternoInteg_acest_W = TearOff.CodExternoInteg_acest
				End If
				Return _CodExternoInteg_acest_W
			End Get
		End Property


		''' <summary>
		''' Each field is Nothing until first read, and AggregateClauseReset sets it back to
		''' Nothing.
		''' </summary>
		Private _Empresa_acest_W As AggregateParameter = Nothing
		Private _Obra_acest_W As AggregateParameter = Nothing
		Private _Item_acest_W As AggregateParameter = Nothing
		Private _Prod_acest_W As AggregateParameter = Nothing
		Private _Contrato_acest_W As AggregateParameter = Nothing
		Private _Serv_acest_W As AggregateParameter = Nothing
		Private _Mes_acest_W As AggregateParameter = Nothing
		Private _Sequencia_acest_W As AggregateParameter = Nothing
		Private _NumAcs_acest_W As AggregateParameter = Nothing
		Private _Qtde_acest_W As AggregateParameter = Nothing
		Private _Anexos_acest_W As AggregateParameter = Nothing
		Private _ContratoServ_acest_W As AggregateParameter = Nothing
		Private _CodAcExeCont_acest_W As AggregateParameter = Nothing
		Private _NumTar_acest_W As AggregateParameter = Nothing
		Private _SequenciaTar_acest_W As AggregateParameter = Nothing
		Private _NumTarFunc_AcEst_W As AggregateParameter = Nothing
		Private _CodExternoInteg_acest_W As AggregateParameter = Nothing

		''' <summary>
		''' The cached parameters and the query's aggregate list are cleared together. After this,
		''' the next property read adds a fresh aggregate parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		' All 17 caches are cleared before the query's aggregate list is flushed.
		_Empresa_acest_W = Nothing
		_Obra_acest_W = Nothing
		_Item_acest_W = Nothing
		_Prod_acest_W = Nothing
		_Contrato_acest_W = Nothing
		_Serv_acest_W = Nothing
		_Mes_acest_W = Nothing
		_Sequencia_acest_W = Nothing
		_NumAcs_acest_W = Nothing
		_Qtde_acest_W = Nothing
		_Anexos_acest_W = Nothing
		_ContratoServ_acest_W = Nothing
		_CodAcExeCont_acest_W = Nothing
		_NumTar_acest_W = Nothing
		_SequenciaTar_acest_W = Nothing
		_NumTarFunc_AcEst_W = Nothing
		_CodExternoInteg_acest_W = Nothing
			' Empties the query's aggregate list, so only parameters added after the reset take
			' part.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		
		''' <summary>
		''' No table name is passed to AddAggregateParameter, unlike AddWhereParemeter in the where
		''' tear-off.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_acest() As AggregateParameter
				Get
					' The local named where holds an AggregateParameter built from the column name
					' and its Parameters entry.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_acest, Parameters.Empresa_acest)
					' Added on every read. The caching is done only by the AggregateClause
					' properties.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_acest, Parameters.Obra_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_acest, Parameters.Item_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_acest, Parameters.Prod_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_acest, Parameters.Contrato_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_acest, Parameters.Serv_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_acest, Parameters.Mes_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_acest, Parameters.Sequencia_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAcs_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAcs_acest, Parameters.NumAcs_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_acest, Parameters.Qtde_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_acest, Parameters.Anexos_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoServ_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoServ_acest, Parameters.ContratoServ_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAcExeCont_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAcExeCont_acest, Parameters.CodAcExeCont_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTar_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTar_acest, Parameters.NumTar_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SequenciaTar_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SequenciaTar_acest, Parameters.SequenciaTar_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTarFunc_AcEst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTarFunc_AcEst, Parameters.NumTarFunc_AcEst)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodExternoInteg_acest() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodExternoInteg_acest, Parameters.CodExternoInteg_acest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		End Class
	
	''' <summary>
	''' Wraps one JoinParameter. Column properties cache JoinConditions, and the tear-off finds
	''' existing ones by column key.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter) 
		
			' Every condition, result column and clear goes to this JoinParameter.
			Me._joinparameter = JParameter
			
		End Sub
	
		''' <summary>
		''' Operand applies only when a new condition is created. If one already exists for the
		''' column text, it is returned as it is and the argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			' Without a source clause the bare column name is used. With one, the name is
			' qualified by that clause's alias, e.g. alias "T1" and parameter "@Obra_acest" give
			' "[T1].[Obra_acest]".
			If FromJoinClause Is Nothing Then 
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else 
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' Filled by either the lookup or the new condition below.
			Dim condition As JoinCondition
			
			' Conditions are keyed by the final column text, so a second call for the same column
			' and alias returns the condition already there and does not add a duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				condition = Me._joinparameter.JoinConditions(ColumnName)
			Else	
				' The table argument is Nothing here, while the tear-off properties pass
				' AcServicoEstrut.
				condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
		
			' The same object for the same column text, whether found or just added.
			Return condition		
			
		End Function
			
			
			
		''' <summary>
		''' Delegates to the JoinParameter, so result columns belong to the join, not to this
		''' wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			
		End Sub
		
		''' <summary>
		''' Clears only the result columns. Join conditions are left in place.
		''' </summary>
		Public Sub ClearResultColumn()
			
			Me._joinparameter.ClearResultColumnFromJoinedTable()
			
		End Sub
		
		''' <summary>
		''' Clears the JoinParameter's conditions and every per-column cache together, so the next
		''' property read builds a new condition. It is Protected, so only JoinClause or a subclass
		''' can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
						
			' Empties the shared dictionary, which also affects any other JoinClause built over
			' the same JoinParameter.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_acest_J = Nothing
			Me._Obra_acest_J = Nothing
			Me._Item_acest_J = Nothing
			Me._Prod_acest_J = Nothing
			Me._Contrato_acest_J = Nothing
			Me._Serv_acest_J = Nothing
			Me._Mes_acest_J = Nothing
			Me._Sequencia_acest_J = Nothing
			Me._NumAcs_acest_J = Nothing
			Me._Qtde_acest_J = Nothing
			Me._Anexos_acest_J = Nothing
			Me._ContratoServ_acest_J = Nothing
			Me._CodAcExeCont_acest_J = Nothing
			Me._NumTar_acest_J = Nothing
			Me._SequenciaTar_acest_J = Nothing
			Me._NumTarFunc_AcEst_J = Nothing
			Me._CodExternoInteg_acest_J = Nothing
			
		End Sub
		
		
		
		''' <summary>
		''' Built once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off gets the JoinParameter directly, not this JoinClause.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
				
		Private _tearOff As TearOffJoinParameter	

		''' <summary>
		''' Caches the condition from TearOff on the first read. TearOff reuses an existing
		''' condition by key, so a new JoinClause over the same JoinParameter gets the same object
		''' back.
		''' </summary>
		Public ReadOnly Property Empresa_acest() As JoinCondition
			Get
				If _Empresa_acest_J Is Nothing Then
					_Empresa_acest_J = TearOff.Empresa_acest
				End If
				Return _Empresa_acest_J
			End Get
		End Property

		Public ReadOnly Property Obra_acest() As JoinCondition
			Get
				If _Obra_acest_J Is Nothing Then
					_Obra_acest_J = TearOff.Obra_acest
				End If
				Return _Obra_acest_J
			End Get
		End Property

		Public ReadOnly Property Item_acest() As JoinCondition
			Get
				If _Item_acest_J Is Nothing Then
					_Item_acest_J = TearOff.Item_acest
				End If
				Return _Item_acest_J
			End Get
		End Property

		Public ReadOnly Property Prod_acest() As JoinCondition
			Get
				If _Prod_acest_J Is Nothing Then
					_Prod_acest_J = TearOff.Prod_acest
				End If
				Return _Prod_acest_J
			End Get
		End Property

		Public ReadOnly Property Contrato_acest() As JoinCondition
			Get
				If _Contrato_acest_J Is Nothing Then
					_Contrato_acest_J = TearOff.Contrato_acest
				End If
				Return _Contrato_acest_J
			End Get
		End Property

		Public ReadOnly Property Serv_acest() As JoinCondition
			Get
				If _Serv_acest_J Is Nothing Then
					_Serv_acest_J = TearOff.Serv_acest
				End If
				Return _Serv_acest_J
			End Get
		End Property

		Public ReadOnly Property Mes_acest() As JoinCondition
			Get
				If _Mes_acest_J Is Nothing Then
					_Mes_acest_J = TearOff.Mes_acest
				End If
				Return _Mes_acest_J
			End Get
		End Property

		Public ReadOnly Property Sequencia_acest() As JoinCondition
			Get
				If _Sequencia_acest_J Is Nothing Then
					_Sequencia_acest_J = TearOff.Sequencia_acest
				End If
				Return _Sequencia_acest_J
			End Get
		End Property

		Public ReadOnly Property NumAcs_acest() As JoinCondition
			Get
				If _NumAcs_acest_J Is Nothing Then
					_NumAcs_acest_J = TearOff.NumAcs_acest
				End If
				Return _NumAcs_acest_J
			End Get
		End Property

		Public ReadOnly Property Qtde_acest() As JoinCondition
			Get
				If _Qtde_acest_J Is Nothing Then
					_Qtde_acest_J = TearOff.Qtde_acest
				End If
				Return _Qtde_acest_J
			End Get
		End Property

		Public ReadOnly Property Anexos_acest() As JoinCondition
			Get
				If _Anexos_acest_J Is Nothing Then
					_Anexos_acest_J = TearOff.Anexos_acest
				End If
				Return _Anexos_acest_J
			End Get
		End Property

		Public ReadOnly Property ContratoServ_acest() As JoinCondition
			Get
				If _ContratoServ_acest_J Is Nothing Then
					_ContratoServ_acest_J = TearOff.ContratoServ_acest
				End If
				Return _ContratoServ_acest_J
			End Get
		End Property

		Public ReadOnly Property CodAcExeCont_acest() As JoinCondition
			Get
				If _CodAcExeCont_acest_J Is Nothing Then
					_CodAcExeCont_acest_J = TearOff.CodAcExeCont_acest
				End If
				Return _CodAcExeCont_acest_J
			End Get
		End Property

		Public ReadOnly Property NumTar_acest() As JoinCondition
			Get
				If _NumTar_acest_J Is Nothing Then
					_NumTar_acest_J = TearOff.NumTar_acest
				End If
				Return _NumTar_acest_J
			End Get
		End Property

		Public ReadOnly Property SequenciaTar_acest() As JoinCondition
			Get
				If _SequenciaTar_acest_J Is Nothing Then
					_SequenciaTar_acest_J = TearOff.SequenciaTar_acest
				End If
				Return _SequenciaTar_acest_J
			End Get
		End Property

		Public ReadOnly Property NumTarFunc_AcEst() As JoinCondition
			Get
				If _NumTarFunc_AcEst_J Is Nothing Then
					_NumTarFunc_AcEst_J = TearOff.NumTarFunc_AcEst
				End If
				Return _NumTarFunc_AcEst_J
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_acest() As JoinCondition
			Get
				If _CodExternoInteg_acest_J Is Nothing Then
					_CodExternoInteg_acest_J = TearOff.CodExternoInteg_acest
				End If
				Return _CodExternoInteg_acest_J
			End Get
		End Property
			
		''' <summary>
		''' Looks up by the bare column name and stores new conditions with table AcServicoEstrut,
		''' so no second condition is added for a column already stored under that key.
		''' </summary>
		<ComVisible(False)>	
		Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
				Public ReadOnly Property Empresa_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						' Keyed by the bare ColumnNames value. A condition added by
						' AddJoinCondition with an alias-qualified name uses a different key and
						' is not found here.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Empresa_acest)
						Else	
							' Uses Equal and table AcServicoEstrut. The result-column flag is
							' False and the other argument is Nothing.
							where = New JoinCondition(ColumnNames.Empresa_acest, Parameters.Empresa_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						' Found or new, the condition now lives in the JoinParameter's dictionary.
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Obra_acest)
						Else	
							where = New JoinCondition(ColumnNames.Obra_acest, Parameters.Obra_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Item_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Item_acest)
						Else	
							where = New JoinCondition(ColumnNames.Item_acest, Parameters.Item_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Prod_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Prod_acest)
						Else	
							where = New JoinCondition(ColumnNames.Prod_acest, Parameters.Prod_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Contrato_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Contrato_acest)
						Else	
							where = New JoinCondition(ColumnNames.Contrato_acest, Parameters.Contrato_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Serv_acest)
						Else	
							where = New JoinCondition(ColumnNames.Serv_acest, Parameters.Serv_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Mes_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Mes_acest)
						Else	
							where = New JoinCondition(ColumnNames.Mes_acest, Parameters.Mes_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Sequencia_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Sequencia_acest)
						Else	
							where = New JoinCondition(ColumnNames.Sequencia_acest, Parameters.Sequencia_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property NumAcs_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAcs_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.NumAcs_acest)
						Else	
							where = New JoinCondition(ColumnNames.NumAcs_acest, Parameters.NumAcs_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Qtde_acest)
						Else	
							where = New JoinCondition(ColumnNames.Qtde_acest, Parameters.Qtde_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.Anexos_acest)
						Else	
							where = New JoinCondition(ColumnNames.Anexos_acest, Parameters.Anexos_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property ContratoServ_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoServ_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.ContratoServ_acest)
						Else	
							where = New JoinCondition(ColumnNames.ContratoServ_acest, Parameters.ContratoServ_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property CodAcExeCont_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAcExeCont_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.CodAcExeCont_acest)
						Else	
							where = New JoinCondition(ColumnNames.CodAcExeCont_acest, Parameters.CodAcExeCont_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property NumTar_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTar_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.NumTar_acest)
						Else	
							where = New JoinCondition(ColumnNames.NumTar_acest, Parameters.NumTar_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property SequenciaTar_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.SequenciaTar_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.SequenciaTar_acest)
						Else	
							where = New JoinCondition(ColumnNames.SequenciaTar_acest, Parameters.SequenciaTar_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property NumTarFunc_AcEst() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTarFunc_AcEst) Then
							where = Me._clause.JoinConditions(ColumnNames.NumTarFunc_AcEst)
						Else	
							where = New JoinCondition(ColumnNames.NumTarFunc_AcEst, Parameters.NumTarFunc_AcEst, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

				Public ReadOnly Property CodExternoInteg_acest() As JoinCondition
					Get
						Dim where As JoinCondition
						
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodExternoInteg_acest) Then
							where = Me._clause.JoinConditions(ColumnNames.CodExternoInteg_acest)
						Else	
							where = New JoinCondition(ColumnNames.CodExternoInteg_acest, Parameters.CodExternoInteg_acest, "", WhereParameter.Operand.Equal, False, Nothing, "AcServicoEstrut")
							Me._clause.AddJoinCondition(where)
						End If
						
						Return where
					End Get
				End Property

			
			''' <summary>
			''' The JoinParameter whose JoinConditions the properties read and add to.
			''' </summary>
			Private _clause As JoinParameter			
				
		End Class
	
		''' <summary>
		''' Each field is Nothing until its property is first read, and ClearJoinConditions sets it
		''' back to Nothing.
		''' </summary>
		Private _Empresa_acest_J As JoinCondition = Nothing
		Private _Obra_acest_J As JoinCondition = Nothing
		Private _Item_acest_J As JoinCondition = Nothing
		Private _Prod_acest_J As JoinCondition = Nothing
		Private _Contrato_acest_J As JoinCondition = Nothing
		Private _Serv_acest_J As JoinCondition = Nothing
		Private _Mes_acest_J As JoinCondition = Nothing
		Private _Sequencia_acest_J As JoinCondition = Nothing
		Private _NumAcs_acest_J As JoinCondition = Nothing
		Private _Qtde_acest_J As JoinCondition = Nothing
		Private _Anexos_acest_J As JoinCondition = Nothing
		Private _ContratoServ_acest_J As JoinCondition = Nothing
		Private _CodAcExeCont_acest_J As JoinCondition = Nothing
		Private _NumTar_acest_J As JoinCondition = Nothing
		Private _SequenciaTar_acest_J As JoinCondition = Nothing
		Private _NumTarFunc_AcEst_J As JoinCondition = Nothing
		Private _CodExternoInteg_acest_J As JoinCondition = Nothing

		''' <summary>
		''' Set once in the constructor and shared by AddJoinCondition, the result-column methods
		''' and the tear-off.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class
	
	''' <summary>
	''' Handed to the query once through SetJoins in the Joins property, and indexed by join alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter 
		
		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the per-column caches
		''' of a JoinClause last only as long as the caller keeps that instance. The conditions
		''' themselves live in the JoinParameter and are found again by column key. An alias that is
		''' not in the list returns Nothing instead of raising.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Reading JoinsProxy(alias).Obra_acest through two separate lookups returns
					' the same condition, because the second wrapper's tear-off finds it by key.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else	
					Return Nothing
				End If
			End Get
		End Property					
	End Class
	
End Class
