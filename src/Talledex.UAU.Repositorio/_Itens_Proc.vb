' Keyed loads, the insert, update and delete commands, and every query condition take their column
' metadata from the nested Parameters class, which builds a fresh ADO Parameter with name, type
' and size for each column. Loading goes through LoadAll or LoadByPrimaryKey into the base
' LoadFromSql, while writes go through GetInsertCommand, GetUpdateCommand and GetDeleteCommand,
' where the first two share CreateParameters. Where, Aggregate and Joins hand out lazily created
' helper objects that register conditions on the entity's shared Query and cache them until the
' matching reset. Itens_ProcInfo callers pass through ValidaDados before the base AddNew, Insert,
' Alter or Delete runs.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB

'ADODB deve ser incluída as referências necessárias.
'*************UAUADODB******************'
'Microsoft ActiveX Data Objects 6.0 Library
'Microsoft Data Access Components Version 2.8 Library
'*************UAUADODB******************'

''' <summary>
''' Base entity for the Itens_Proc table. The typed properties read and write the current row of the
''' loaded recordset. Where, Aggregate and Joins build the next query. The Info overloads of AddNew,
''' Insert, Alter and Delete move data between an Itens_ProcInfo and the table.
''' </summary>
Public MustInherit Class _Itens_Proc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' The table name is used, in brackets, in every statement this class builds.
	''' </summary>
	Public Sub New() 
		' Subclasses inherit this value unchanged. Besides the statements, each
		' TearOffWhereParameter getter passes QuerySource to AddWhereParemeter along with its
		' condition, so the value must be set before Where is used. It is set here in the
		' constructor, which runs before any other member can be called.
		Me.QuerySource = "Itens_Proc"
	End Sub

	''' <summary>
	''' Adds no behavior of its own but stays Overridable, so a subclass can hook the parameterless
	''' AddNew. The Itens_ProcInfo overload further down calls MyBase.AddNew, which goes straight to
	''' the base implementation and therefore bypasses any such override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads the whole table with no filter. parameters stays Nothing because the statement has no
	''' parameters.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		' The SQL is a fixed SELECT * with no WHERE, run as adCmdText, and the Boolean from
		' LoadFromSql is returned unchanged. Unlike the keyed load, this one does not call
		' CriaDeclaracaoParametros, because there are no values to declare.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row with this key. The four values are bound as parameters rather than written
	''' into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodInsProc_Item As String, ByVal Empresa_item As System.Int16, ByVal NumProc_Item As System.Int32, ByVal ObraProc_Item As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim WhereSql As String = ""
		' Each dictionary key is a freshly built Parameter from the Parameters class, so name, SQL
		' type and size come from there, while the dictionary value holds the argument.
		' ListDictionary enumerates in insertion order, here Empresa_item, NumProc_Item,
		' ObraProc_Item, CodInsProc_Item. GetDeleteCommand appends its parameters in that same
		' order.
		parameters.Add(_Itens_Proc.Parameters.Empresa_item, Empresa_item)
		parameters.Add(_Itens_Proc.Parameters.NumProc_Item, NumProc_Item)
		parameters.Add(_Itens_Proc.Parameters.ObraProc_Item, ObraProc_Item)
		parameters.Add(_Itens_Proc.Parameters.CodInsProc_Item, CodInsProc_Item)

		Dim sqlParameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' WhereSql is still empty at this point, so the text ends in "WHERE ". The key condition
		' from GetWherePrimaryKey is assigned next and appended when LoadFromSql is called. The
		' parameter declarations built from the four key values come first in the text.
		sqlParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereSql
		WhereSql = MyBase.GetWherePrimaryKey()

		' The declarations and the bound values both come from this one dictionary, so adding or
		' removing a key entry above changes both sides together and keeps them in step.
		Return MyBase.LoadFromSql((sqlParameters + WhereSql), parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Column name constants for .NET callers. They are used as the column names in where,
	''' aggregate and join parameters, so each must match the table column exactly.
	''' </summary>
	<ComVisible(False)> _
	Class ColumnNames
		''' <summary>
		''' The same fourteen column strings appear again in Itens_ProcColumnNames, in the literal
		''' names that the typed and s_ properties pass to GetField and IsColumnNull, in
		''' GetPrimaryKeyFields and as the TearOffJoinParameter keys. None of those copies reads
		''' from this class, so renaming a column means changing each copy by hand.
		''' </summary>
		Public Const Empresa_item As String = "Empresa_item"
		Public Const NumProc_Item As String = "NumProc_Item"
		Public Const ObraProc_Item As String = "ObraProc_Item"
		Public Const CodInsProc_Item As String = "CodInsProc_Item"
		Public Const NumCotProc_Item As String = "NumCotProc_Item"
		Public Const QtdeProc_Item As String = "QtdeProc_Item"
		Public Const ValUnitProc_Item As String = "ValUnitProc_Item"
		Public Const CapInsProc_Item As String = "CapInsProc_Item"
		Public Const UnidProc_Item As String = "UnidProc_Item"
		Public Const ValDiferenca_Item As String = "ValDiferenca_Item"
		''' <summary>
		''' SubTotal_Item and Total_Item are listed even though CreateParameters never writes them,
		''' so the where, aggregate and join helpers can still name these two columns when
		''' filtering, aggregating or joining.
		''' </summary>
		Public Const SubTotal_Item As String = "SubTotal_Item"
		Public Const Total_Item As String = "Total_Item"
		Public Const ItemContProc_Item As String = "ItemContProc_Item"
		Public Const CategMovFin_Item As String = "CategMovFin_Item"

	End Class

	''' <summary>
	''' Per-entity holder of the Field references that the typed properties pass to GetField.
	''' Nothing in this class replaces the instance after construction, so it lives as long as the
	''' entity and is never shared with another entity.
	''' </summary>
	Private Fields As New MyFields()
	''' <summary>
	''' Both clause fields stay Nothing until Where or Aggregate is first read. WhereClauseReset and
	''' AggregateClauseReset clear what the clause objects cache and flush the query, but they keep
	''' these same clause objects alive for later use.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Backing field for ColumnNamesCOM. It holds at most one Itens_ProcColumnNames per entity,
	''' created on the first call.
	''' </summary>
	Private _Itens_ProcColumnNames As Itens_ProcColumnNames

	''' <summary>
	''' Single instance created lazily. COM clients read column names through it, because
	''' ColumnNames and its constants are hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As Itens_ProcColumnNames

		If _Itens_ProcColumnNames Is Nothing Then _Itens_ProcColumnNames = New Itens_ProcColumnNames()
		Return _Itens_ProcColumnNames

	End Function

	''' <summary>
	''' Getter and setter both pass the Fields entry and the literal column name to GetField, and
	''' GetShort or SetShort converts the value. s_Empresa_item writes through this setter, so an
	''' override here also governs string writes. Parameters declares the column SmallInt, which
	''' matches Int16.
	''' </summary>
	Public Overridable Property Empresa_item() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.Fields.Empresa_item, "Empresa_item"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.Fields.Empresa_item, "Empresa_item"), value)
		End Set
	End Property

	''' <summary>
	''' Int32 key column bound as SqlDbType.Int. As one of the four key columns it also takes part
	''' in LoadByPrimaryKey, the delete command and both Delete overloads.
	''' </summary>
	Public Overridable Property NumProc_Item() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.Fields.NumProc_Item, "NumProc_Item"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.Fields.NumProc_Item, "NumProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' String key column whose parameter is VarChar with size 5. ValidaDadosNotNull rejects an
	''' Itens_ProcInfo whose value for this field is Nothing before any insert, alter or AddNew
	''' proceeds.
	''' </summary>
	Public Overridable Property ObraProc_Item() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.Fields.ObraProc_Item, "ObraProc_Item"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.Fields.ObraProc_Item, "ObraProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' String key column. Parameters.CodInsProc_Item declares it VarChar with size 10, and it is
	''' the first name returned by GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Property CodInsProc_Item() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.Fields.CodInsProc_Item, "CodInsProc_Item"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.Fields.CodInsProc_Item, "CodInsProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Int32 column sharing SqlDbType.Int with NumProc_Item. s_NumCotProc_Item converts it through
	''' GetIntegerAsString and SetIntegerAsString.
	''' </summary>
	Public Overridable Property NumCotProc_Item() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.Fields.NumCotProc_Item, "NumCotProc_Item"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.Fields.NumCotProc_Item, "NumCotProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Held as Double in the row. Its parameter is built with UAUADODB.DataTypeEnum.adDouble,
	''' whereas the string and integer columns use System.Data.SqlDbType values in their
	''' CriaADODBAParameter calls.
	''' </summary>
	Public Overridable Property QtdeProc_Item() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.Fields.QtdeProc_Item, "QtdeProc_Item"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.Fields.QtdeProc_Item, "QtdeProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Same Double handling as QtdeProc_Item, including the 18 and 6 passed when its parameter is
	''' built.
	''' </summary>
	Public Overridable Property ValUnitProc_Item() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.Fields.ValUnitProc_Item, "ValUnitProc_Item"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.Fields.ValUnitProc_Item, "ValUnitProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' String column with a VarChar size of 30 in Parameters, the largest size declared anywhere in
	''' this class.
	''' </summary>
	Public Overridable Property CapInsProc_Item() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.Fields.CapInsProc_Item, "CapInsProc_Item"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.Fields.CapInsProc_Item, "CapInsProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' VarChar with size 5, the same declared size as ObraProc_Item and CategMovFin_Item.
	''' </summary>
	Public Overridable Property UnidProc_Item() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.Fields.UnidProc_Item, "UnidProc_Item"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.Fields.UnidProc_Item, "UnidProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Double column that CreateParameters does append, unlike the two Double columns after it, so
	''' both insert and update set it.
	''' </summary>
	Public Overridable Property ValDiferenca_Item() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.Fields.ValDiferenca_Item, "ValDiferenca_Item"))
		End Get
		Set(value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.Fields.ValDiferenca_Item, "ValDiferenca_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Read-only. The column is not in CreateParameters, so this entity's insert and update never
	''' write it. The value comes from the loaded row.
	''' </summary>
	Public Overridable ReadOnly Property SubTotal_Item() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.Fields.SubTotal_Item, "SubTotal_Item"))
		End Get
	End Property

	''' <summary>
	''' Read-only for the same reason as SubTotal_Item. Its parameter, built with 18 and 2, is used
	''' only by the where, aggregate and join helpers.
	''' </summary>
	Public Overridable ReadOnly Property Total_Item() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.Fields.Total_Item, "Total_Item"))
		End Get
	End Property

	''' <summary>
	''' Int16 column bound as SmallInt, like Empresa_item. It is not part of the key, so
	''' AddNew(Info) and GetInfoData check it for null before copying.
	''' </summary>
	Public Overridable Property ItemContProc_Item() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.Fields.ItemContProc_Item, "ItemContProc_Item"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.Fields.ItemContProc_Item, "ItemContProc_Item"), value)
		End Set
	End Property

	''' <summary>
	''' Last column appended by CreateParameters, so it is the twelfth parameter, the last bracketed
	''' name in the insert column list and the last "?" in the insert value list.
	''' </summary>
	Public Overridable Property CategMovFin_Item() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.Fields.CategMovFin_Item, "CategMovFin_Item"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.Fields.CategMovFin_Item, "CategMovFin_Item"), value)
		End Set
	End Property


	''' <summary>
	''' For this and the other s_ properties, an empty string sets the column to null, and a null
	''' column reads back as an empty string. Any other text is converted by the matching
	''' SetXAsString call and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_item() As String
		Get
			If MyBase.IsColumnNull("Empresa_item") Then
				Return String.Empty
			Else
				' IsColumnNull is tested first, so GetShortAsString only ever receives a column
				' that holds a value.
				Return MyBase.GetShortAsString(MyBase.GetField(Me.Fields.Empresa_item, "Empresa_item"))
			End If
		End Get
		Set(value As String)
			' In VB the string = operator treats Nothing as equal to String.Empty, so assigning
			' Nothing here also sets the column null and never reaches SetShortAsString.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_item")
			Else
				' The converted value goes through the Overridable typed property rather than
				' SetShort directly, so string writes and typed writes follow the same path into
				' the row.
				Me.Empresa_item = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_Item() As String
		Get
			If MyBase.IsColumnNull("NumProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.Fields.NumProc_Item, "NumProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumProc_Item")
			Else
				Me.NumProc_Item = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_Item() As String
		Get
			If MyBase.IsColumnNull("ObraProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.Fields.ObraProc_Item, "ObraProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraProc_Item")
			Else
				' Only an exact empty string becomes null. Text such as a single space is not
				' String.Empty, so it is passed to SetStringAsString and stored through
				' ObraProc_Item.
				Me.ObraProc_Item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodInsProc_Item() As String
		Get
			If MyBase.IsColumnNull("CodInsProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.Fields.CodInsProc_Item, "CodInsProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodInsProc_Item")
			Else
				Me.CodInsProc_Item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCotProc_Item() As String
		Get
			If MyBase.IsColumnNull("NumCotProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.Fields.NumCotProc_Item, "NumCotProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCotProc_Item")
			Else
				Me.NumCotProc_Item = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeProc_Item() As String
		Get
			If MyBase.IsColumnNull("QtdeProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.Fields.QtdeProc_Item, "QtdeProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("QtdeProc_Item")
			Else
				' Only the empty-string test happens in this property. Any parse failure comes
				' from SetDoubleAsString, which is evaluated before the typed setter runs, so the
				' row is not changed when conversion throws.
				Me.QtdeProc_Item = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValUnitProc_Item() As String
		Get
			If MyBase.IsColumnNull("ValUnitProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.Fields.ValUnitProc_Item, "ValUnitProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValUnitProc_Item")
			Else
				Me.ValUnitProc_Item = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapInsProc_Item() As String
		Get
			If MyBase.IsColumnNull("CapInsProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.Fields.CapInsProc_Item, "CapInsProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CapInsProc_Item")
			Else
				Me.CapInsProc_Item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UnidProc_Item() As String
		Get
			If MyBase.IsColumnNull("UnidProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.Fields.UnidProc_Item, "UnidProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UnidProc_Item")
			Else
				Me.UnidProc_Item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValDiferenca_Item() As String
		Get
			If MyBase.IsColumnNull("ValDiferenca_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.Fields.ValDiferenca_Item, "ValDiferenca_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValDiferenca_Item")
			Else
				Me.ValDiferenca_Item = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' No setter, matching SubTotal_Item, so through this entity's properties the column can be
	''' neither assigned nor set null, only read.
	''' </summary>
	Public Overridable ReadOnly Property s_SubTotal_Item() As String
		Get
			If MyBase.IsColumnNull("SubTotal_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.Fields.SubTotal_Item, "SubTotal_Item"))
			End If
		End Get
	End Property

	Public Overridable ReadOnly Property s_Total_Item() As String
		Get
			If MyBase.IsColumnNull("Total_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.Fields.Total_Item, "Total_Item"))
			End If
		End Get
	End Property

	Public Overridable Property s_ItemContProc_Item() As String
		Get
			If MyBase.IsColumnNull("ItemContProc_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.Fields.ItemContProc_Item, "ItemContProc_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ItemContProc_Item")
			Else
				Me.ItemContProc_Item = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CategMovFin_Item() As String
		Get
			If MyBase.IsColumnNull("CategMovFin_Item") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.Fields.CategMovFin_Item, "CategMovFin_Item"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CategMovFin_Item")
			Else
				Me.CategMovFin_Item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created once per entity and kept, so conditions set through it accumulate in the query until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The two-argument If evaluates New WhereClause(Me) only when the field is Nothing, so
			' later reads create no spare clause and always return the one already holding the
			' cached conditions.
			_whereClause = If(_whereClause, New WhereClause(Me))
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity and kept, so aggregates set through it accumulate until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Same lazy pattern as Where. Both clause objects receive Me so that they reach this
			' entity's Query.
			_aggregateClause = If(_aggregateClause, New AggregateClause(Me))
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' Built from scratch on each call. Neither the command nor its text is kept between
		' inserts, so a change to CreateParameters takes effect on the next insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim ParametrosLista As StringBuilder = New StringBuilder
		Dim ValoresParametros As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters runs first because the loop below reads the column names back out of
		' cmd.Parameters rather than from ColumnNames.
		CreateParameters(cmd)

		For Each ParametroAdo As Parameter In cmd.Parameters

			ParametrosLista.Append("[")
			' Parameter names carry an @ prefix. Stripping it turns "@QtdeProc_Item" into
			' QtdeProc_Item, which is then wrapped in brackets and followed by a comma.
			ParametrosLista.Append(ParametroAdo.Name.Replace("@", ""))
			ParametrosLista.Append("],")
			ValoresParametros.Append("?,")

		Next

		' The column list and the placeholder list come from the same loop over the parameters, so
		' the nth column always pairs with the nth "?". ToString(0, Length - 1) drops the trailing
		' comma. With two parameters this gives "[Empresa_item],[NumProc_Item]" and "?,?".
		' CreateParameters always appends twelve parameters, so neither builder is empty when it
		' is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParametrosLista.ToString(0, ParametrosLista.Length - 1), ValoresParametros.ToString(0, ValoresParametros.Length - 1))
		' This method assigns no parameter values, so the returned command holds twelve parameters
		' whose values it has not set.
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters are appended before GetSQLUpdate is called, because that base method
		' receives the filled collection and produces the statement text from it.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the four key parameters are appended, so the delete depends on the key alone and not on
	''' the row's other values.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		' Delete text is rebuilt on each call. The four parameters appended below are the key
		' columns in the same order as the dictionary in LoadByPrimaryKey.
		Dim Cmd As Command = New CommandClass()

		Cmd.CommandType = CommandTypeEnum.adCmdText
		Cmd.Parameters.Append(_Itens_Proc.Parameters.Empresa_item)
		Cmd.Parameters.Append(_Itens_Proc.Parameters.NumProc_Item)
		Cmd.Parameters.Append(_Itens_Proc.Parameters.ObraProc_Item)
		Cmd.Parameters.Append(_Itens_Proc.Parameters.CodInsProc_Item)
		' CriaDeclaracaoParametros is given the Command here instead of a ListDictionary. Its
		' output starts the text, and the DELETE statement is appended after it, the same shape as
		' the text built in LoadByPrimaryKey.
		Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Cmd)
		' GetWherePrimaryKey supplies the key condition, as it does in LoadByPrimaryKey, so the
		' keyed load and the delete pick rows by the same condition.
		Cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE ") + MyBase.GetWherePrimaryKey()
		Return Cmd

	End Function

	''' <summary>
	''' Parameter set shared by the insert and update commands. SubTotal_Item and Total_Item are
	''' never appended, so this entity never writes them, which matches their read-only properties.
	''' A column added here appears in both the insert column list and the update text.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The order here sets the insert's column order: the four key columns first, then eight
		' non-key columns, twelve in all.
		cmd.Parameters.Append(_Itens_Proc.Parameters.Empresa_item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.NumProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.ObraProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.CodInsProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.NumCotProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.QtdeProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.ValUnitProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.CapInsProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.UnidProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.ValDiferenca_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.ItemContProc_Item)
		cmd.Parameters.Append(_Itens_Proc.Parameters.CategMovFin_Item)

	End Sub

	''' <summary>
	''' The key is the combination of these four columns. LoadByPrimaryKey, the delete command and
	''' both Delete overloads take the same four values.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' A new array is built on each call, so a caller that changes it cannot affect later
		' calls. The four names match the ColumnNames strings exactly.
		Return New System.String() {"CodInsProc_Item", "Empresa_item", "NumProc_Item", "ObraProc_Item"}

	End Function

	''' <summary>
	''' Nothing until Joins is first read. After that, the same proxy stays registered with the
	''' query through SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each call
	''' costs Index moves from the first row. Index 2 rewinds and calls MoveNext twice, landing on
	''' the third row. An Index of zero or less lands on the first row. An Index at or beyond
	''' RowCount steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If Index >= Me.RowCount Then

			Me.Rewind()
			' The loop runs RowCount - 1 times. With RowCount 5, i goes from 0 to 3, giving four
			' MoveNext calls that end on the fifth row. With RowCount 0, any Index of 0 or more
			' takes this branch, the range 0 to -2 is empty and only Rewind runs.
			For i As Integer = 0 To Me.RowCount - 2

				Me.MoveNext()

			Next
			Return

		End If

		If Index <= 0 Then

			Me.Rewind()
			Return

		End If
		Me.Rewind()

		' For an Index between 1 and RowCount - 1 the loop runs Index times from the first row, so
		' Index 1 gives a single MoveNext onto the second row.
		For i As Integer = 0 To Index - 1

			Me.MoveNext()

		Next

	End Sub

	''' <summary>
	''' The proxy is created and handed to the query on first access only. Joins added through it
	''' later are therefore seen by that same query.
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

	<ComVisibleAttribute(False)> _
	Public Class Parameters

		''' <summary>
		''' Each read builds a new Parameter object, so the commands and conditions built from it
		''' never share one instance. SmallInt matches the Int16 property.
		''' </summary>
		Public Shared ReadOnly Property Empresa_item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_item", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_Item() As UAUADODB.Parameter
			Get
				' Int with size 0. In this three-argument form only the VarChar parameters pass a
				' non-zero size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Item", System.Data.SqlDbType.Int, 0)

			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_Item() As UAUADODB.Parameter
			Get
				' String parameters carry their length: 5 here and for UnidProc_Item and
				' CategMovFin_Item, 10 for CodInsProc_Item, and 30 for CapInsProc_Item.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_Item", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodInsProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodInsProc_Item", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property NumCotProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCotProc_Item", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeProc_Item() As UAUADODB.Parameter
			Get
				' Quantity, unit price and difference pass 18 and 6. SubTotal_Item and Total_Item
				' pass 18 and 2.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeProc_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValUnitProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValUnitProc_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)

			End Get
		End Property

		Public Shared ReadOnly Property CapInsProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapInsProc_Item", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property UnidProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UnidProc_Item", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ValDiferenca_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property SubTotal_Item() As UAUADODB.Parameter
			Get
				' Not appended by CreateParameters, so this parameter is reached only through the
				' where, aggregate and join helpers that name SubTotal_Item.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SubTotal_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property Total_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Total_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property ItemContProc_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemContProc_Item", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CategMovFin_Item() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Item", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class

	''' <summary>
	''' Exposes the same column names as ColumnNames, as read-only properties, so that COM callers
	''' can reach them.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Class Itens_ProcColumnNames
		Public ReadOnly Property Empresa_item() As String
			Get
				Return "Empresa_item"
			End Get
		End Property

		Public ReadOnly Property NumProc_Item() As String
			Get
				Return "NumProc_Item"
			End Get
		End Property

		Public ReadOnly Property ObraProc_Item() As String
			Get
				Return "ObraProc_Item"
			End Get
		End Property

		Public ReadOnly Property CodInsProc_Item() As String
			Get
				Return "CodInsProc_Item"
			End Get
		End Property

		Public ReadOnly Property NumCotProc_Item() As String
			Get
				Return "NumCotProc_Item"
			End Get
		End Property

		Public ReadOnly Property QtdeProc_Item() As String
			Get
				Return "QtdeProc_Item"
			End Get
		End Property

		Public ReadOnly Property ValUnitProc_Item() As String
			Get
				Return "ValUnitProc_Item"
			End Get
		End Property

		Public ReadOnly Property CapInsProc_Item() As String
			Get
				Return "CapInsProc_Item"
			End Get
		End Property

		Public ReadOnly Property UnidProc_Item() As String
			Get
				Return "UnidProc_Item"
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As String
			Get
				Return "ValDiferenca_Item"
			End Get
		End Property

		Public ReadOnly Property SubTotal_Item() As String
			Get
				Return "SubTotal_Item"
			End Get
		End Property

		Public ReadOnly Property Total_Item() As String
			Get
				Return "Total_Item"
			End Get
		End Property

		Public ReadOnly Property ItemContProc_Item() As String
			Get
				Return "ItemContProc_Item"
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Item() As String
			Get
				Return "CategMovFin_Item"
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds one ADO Field per column, which every typed property passes to GetField.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_item() As UAUADODB.Field
		Public Property NumProc_Item() As UAUADODB.Field
		Public Property ObraProc_Item() As UAUADODB.Field
		Public Property CodInsProc_Item() As UAUADODB.Field
		Public Property NumCotProc_Item() As UAUADODB.Field
		Public Property QtdeProc_Item() As UAUADODB.Field
		Public Property ValUnitProc_Item() As UAUADODB.Field
		Public Property CapInsProc_Item() As UAUADODB.Field
		Public Property UnidProc_Item() As UAUADODB.Field
		Public Property ValDiferenca_Item() As UAUADODB.Field
		Public Property SubTotal_Item() As UAUADODB.Field
		Public Property Total_Item() As UAUADODB.Field
		Public Property ItemContProc_Item() As UAUADODB.Field
		Public Property CategMovFin_Item() As UAUADODB.Field

	End Class

	<ComVisibleAttribute(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is stored as BusinessEntity, so the clause reaches only members such as Query
		''' and QuerySource, not the typed column properties.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Every read of a TearOff property builds a new WhereParameter with Equal and adds it to
		''' the query, so two reads give two conditions on the same column. The column properties
		''' below cache the first one instead, so reading Where.X twice still sets only one
		''' condition.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' One tear-off per clause, created on first use. It holds this clause in order to
				' reach _entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _Empresa_item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Empresa_item() As Talledex.UAU.DAL.WhereParameter
			Get
				' The first read creates and registers the condition through TearOff, and later
				' reads return that same object. The object returned is the one handed to
				' AddWhereParemeter, so settings made on it later apply to the condition already
				' passed to the query.
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Private _NumProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property NumProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumProc_Item_W Is Nothing Then
					_NumProc_Item_W = TearOff.NumProc_Item
				End If
				Return _NumProc_Item_W
			End Get
		End Property

		Private _ObraProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ObraProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _ObraProc_Item_W Is Nothing Then
					_ObraProc_Item_W = TearOff.ObraProc_Item
				End If
				Return _ObraProc_Item_W
			End Get
		End Property

		Private _CodInsProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property CodInsProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodInsProc_Item_W Is Nothing Then
					_CodInsProc_Item_W = TearOff.CodInsProc_Item
				End If
				Return _CodInsProc_Item_W
			End Get
		End Property

		Private _NumCotProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property NumCotProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumCotProc_Item_W Is Nothing Then
					_NumCotProc_Item_W = TearOff.NumCotProc_Item
				End If
				Return _NumCotProc_Item_W
			End Get
		End Property

		Private _QtdeProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property QtdeProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _QtdeProc_Item_W Is Nothing Then
					_QtdeProc_Item_W = TearOff.QtdeProc_Item
				End If
				Return _QtdeProc_Item_W
			End Get
		End Property

		Private _ValUnitProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ValUnitProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValUnitProc_Item_W Is Nothing Then
					_ValUnitProc_Item_W = TearOff.ValUnitProc_Item
				End If
				Return _ValUnitProc_Item_W
			End Get
		End Property

		Private _CapInsProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property CapInsProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CapInsProc_Item_W Is Nothing Then
					_CapInsProc_Item_W = TearOff.CapInsProc_Item
				End If
				Return _CapInsProc_Item_W
			End Get
		End Property

		Private _UnidProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property UnidProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UnidProc_Item_W Is Nothing Then
					_UnidProc_Item_W = TearOff.UnidProc_Item
				End If
				Return _UnidProc_Item_W
			End Get
		End Property

		Private _ValDiferenca_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ValDiferenca_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property

		Private _SubTotal_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property SubTotal_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _SubTotal_Item_W Is Nothing Then
					_SubTotal_Item_W = TearOff.SubTotal_Item
				End If
				Return _SubTotal_Item_W
			End Get
		End Property

		Private _Total_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property Total_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property

		Private _ItemContProc_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property ItemContProc_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _ItemContProc_Item_W Is Nothing Then
					_ItemContProc_Item_W = TearOff.ItemContProc_Item
				End If
				Return _ItemContProc_Item_W
			End Get
		End Property

		Private _CategMovFin_Item_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Public ReadOnly Property CategMovFin_Item() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CategMovFin_Item_W Is Nothing Then
					_CategMovFin_Item_W = TearOff.CategMovFin_Item
				End If
				Return _CategMovFin_Item_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together. If only the
		''' cache were cleared, the next access would add a second condition while the old one was
		''' still in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_item_W = Nothing
			_NumProc_Item_W = Nothing
			_ObraProc_Item_W = Nothing
			_CodInsProc_Item_W = Nothing
			_NumCotProc_Item_W = Nothing
			_QtdeProc_Item_W = Nothing
			_ValUnitProc_Item_W = Nothing
			_CapInsProc_Item_W = Nothing
			_UnidProc_Item_W = Nothing
			_ValDiferenca_Item_W = Nothing
			_SubTotal_Item_W = Nothing
			_Total_Item_W = Nothing
			_ItemContProc_Item_W = Nothing
			_CategMovFin_Item_W = Nothing
			' Runs after all fourteen cache fields are cleared. Conditions taken straight from
			' TearOff were never held in those fields, so only this flush takes them out of the
			' query.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Private, yet read by the nested TearOffWhereParameter through _clause._entity, which VB
		''' allows because nested types can reach the private members of their containing type.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_item() As WhereParameter
				Get
					' Each condition pairs the ColumnNames string with a fresh Parameter from the
					' Parameters class and starts with Operand.Equal. The same shape repeats for
					' all fourteen columns below, the two read-only ones included.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_item, Parameters.Empresa_item, WhereParameter.Operand.Equal)
					' QuerySource is passed alongside the condition, so each where parameter is
					' registered together with this entity's table name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Item, Parameters.NumProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_Item, Parameters.ObraProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsProc_Item, Parameters.CodInsProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCotProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCotProc_Item, Parameters.NumCotProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeProc_Item, Parameters.QtdeProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnitProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnitProc_Item, Parameters.ValUnitProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapInsProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CapInsProc_Item, Parameters.CapInsProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UnidProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidProc_Item, Parameters.UnidProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_Item, Parameters.ValDiferenca_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SubTotal_Item() As WhereParameter
				Get
					' SubTotal_Item can be filtered through here even though the entity never
					' writes that column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SubTotal_Item, Parameters.SubTotal_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_Item, Parameters.Total_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemContProc_Item, Parameters.ItemContProc_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Item, Parameters.CategMovFin_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

	End Class

	<ComVisibleAttribute(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity to reach its Query. Unlike the where helpers, the aggregate helpers
		''' pass no table name when they register.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each read of a TearOff property adds a new AggregateParameter to the query. The column
		''' properties below cache the first one, so repeated reads add it once.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _Empresa_item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Empresa_item() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Same caching as the where properties. The first read registers one
				' AggregateParameter, and later reads return that object instead of adding
				' another.
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Private _NumProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property NumProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumProc_Item_W Is Nothing Then
					_NumProc_Item_W = TearOff.NumProc_Item
				End If
				Return _NumProc_Item_W
			End Get
		End Property

		Private _ObraProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property ObraProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ObraProc_Item_W Is Nothing Then
					_ObraProc_Item_W = TearOff.ObraProc_Item
				End If
				Return _ObraProc_Item_W
			End Get
		End Property

		Private _CodInsProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property CodInsProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodInsProc_Item_W Is Nothing Then
					_CodInsProc_Item_W = TearOff.CodInsProc_Item
				End If
				Return _CodInsProc_Item_W
			End Get
		End Property

		Private _NumCotProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property NumCotProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumCotProc_Item_W Is Nothing Then
					_NumCotProc_Item_W = TearOff.NumCotProc_Item
				End If
				Return _NumCotProc_Item_W
			End Get
		End Property

		Private _QtdeProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property QtdeProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _QtdeProc_Item_W Is Nothing Then
					_QtdeProc_Item_W = TearOff.QtdeProc_Item
				End If
				Return _QtdeProc_Item_W
			End Get
		End Property

		Private _ValUnitProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property ValUnitProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValUnitProc_Item_W Is Nothing Then
					_ValUnitProc_Item_W = TearOff.ValUnitProc_Item
				End If
				Return _ValUnitProc_Item_W
			End Get
		End Property

		Private _CapInsProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property CapInsProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapInsProc_Item_W Is Nothing Then
					_CapInsProc_Item_W = TearOff.CapInsProc_Item
				End If
				Return _CapInsProc_Item_W
			End Get
		End Property

		Private _UnidProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property UnidProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UnidProc_Item_W Is Nothing Then
					_UnidProc_Item_W = TearOff.UnidProc_Item
				End If
				Return _UnidProc_Item_W
			End Get
		End Property

		Private _ValDiferenca_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property ValDiferenca_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property

		Private _SubTotal_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property SubTotal_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _SubTotal_Item_W Is Nothing Then
					_SubTotal_Item_W = TearOff.SubTotal_Item
				End If
				Return _SubTotal_Item_W
			End Get
		End Property

		Private _Total_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property Total_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property

		Private _ItemContProc_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property ItemContProc_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ItemContProc_Item_W Is Nothing Then
					_ItemContProc_Item_W = TearOff.ItemContProc_Item
				End If
				Return _ItemContProc_Item_W
			End Get
		End Property

		Private _CategMovFin_Item_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Public ReadOnly Property CategMovFin_Item() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CategMovFin_Item_W Is Nothing Then
					_CategMovFin_Item_W = TearOff.CategMovFin_Item
				End If
				Return _CategMovFin_Item_W
			End Get
		End Property


		''' <summary>
		''' Cache and query are reset together, for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_item_W = Nothing
		_NumProc_Item_W = Nothing
		_ObraProc_Item_W = Nothing
		_CodInsProc_Item_W = Nothing
		_NumCotProc_Item_W = Nothing
		_QtdeProc_Item_W = Nothing
		_ValUnitProc_Item_W = Nothing
		_CapInsProc_Item_W = Nothing
		_UnidProc_Item_W = Nothing
		_ValDiferenca_Item_W = Nothing
		_SubTotal_Item_W = Nothing
		_Total_Item_W = Nothing
		_ItemContProc_Item_W = Nothing
		_CategMovFin_Item_W = Nothing
			' As with where parameters, aggregates taken straight from TearOff are removed only by
			' this flush.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_item() As AggregateParameter
				Get
					' The aggregate takes only the column name and a fresh Parameter, with no
					' operand. AddAggregateParameter is called without QuerySource, unlike
					' AddWhereParemeter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_item, Parameters.Empresa_item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Item, Parameters.NumProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_Item, Parameters.ObraProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsProc_Item, Parameters.CodInsProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCotProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCotProc_Item, Parameters.NumCotProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeProc_Item, Parameters.QtdeProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnitProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValUnitProc_Item, Parameters.ValUnitProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapInsProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapInsProc_Item, Parameters.CapInsProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UnidProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidProc_Item, Parameters.UnidProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_Item, Parameters.ValDiferenca_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SubTotal_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SubTotal_Item, Parameters.SubTotal_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_Item, Parameters.Total_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContProc_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemContProc_Item, Parameters.ItemContProc_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Item() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Item, Parameters.CategMovFin_Item)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

	End Class

	''' <summary>
	''' Wraps one JoinParameter. Result columns and join conditions added here are stored on that
	''' parameter, not on this wrapper.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
				' The wrapped JoinParameter holds all the state. This wrapper keeps only the
				' tear-off and its cached condition fields.
				Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, not this JoinClause, so the
					' conditions it creates go straight into JoinParameter.JoinConditions.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set of the query.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears only the result columns. The join conditions and the cached condition fields
			' are left as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only subclasses can call it. It empties the JoinParameter's dictionary and
		''' this wrapper's fourteen cache fields together, so the next property read creates and
		''' registers a fresh condition instead of returning one no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_item_J = Nothing
			Me._NumProc_Item_J = Nothing
			Me._ObraProc_Item_J = Nothing
			Me._CodInsProc_Item_J = Nothing
			Me._NumCotProc_Item_J = Nothing
			Me._QtdeProc_Item_J = Nothing
			Me._ValUnitProc_Item_J = Nothing
			Me._CapInsProc_Item_J = Nothing
			Me._UnidProc_Item_J = Nothing
			Me._ValDiferenca_Item_J = Nothing
			Me._SubTotal_Item_J = Nothing
			Me._Total_Item_J = Nothing
			Me._ItemContProc_Item_J = Nothing
			Me._CategMovFin_Item_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition
			Dim columnName as String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				where = Me._joinparameter.JoinConditions(columnName)
			Else
				' The last constructor argument is Nothing here, whereas the TearOffJoinParameter
				' conditions pass "Itens_Proc" in that position.
				where = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		private _joinparameter As Talledex.UAU.DAL.JoinParameter

		Private _Empresa_item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Empresa_item() As Talledex.UAU.DAL.JoinCondition
			Get
				' The first read stores the tear-off's condition, and later reads on this wrapper
				' return it. JoinsProxy builds a new wrapper on each lookup, so this field only
				' saves repeat reads on one wrapper.
				If _Empresa_item_J Is Nothing Then
					_Empresa_item_J = TearOff.Empresa_item
				End If
				Return _Empresa_item_J
			End Get
		End Property

		Private _NumProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property NumProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumProc_Item_J Is Nothing Then
					_NumProc_Item_J = TearOff.NumProc_Item
				End If
				Return _NumProc_Item_J
			End Get
		End Property

		Private _ObraProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property ObraProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ObraProc_Item_J Is Nothing Then
					_ObraProc_Item_J = TearOff.ObraProc_Item
				End If
				Return _ObraProc_Item_J
			End Get
		End Property

		Private _CodInsProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CodInsProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodInsProc_Item_J Is Nothing Then
					_CodInsProc_Item_J = TearOff.CodInsProc_Item
				End If
				Return _CodInsProc_Item_J
			End Get
		End Property

		Private _NumCotProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property NumCotProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumCotProc_Item_J Is Nothing Then
					_NumCotProc_Item_J = TearOff.NumCotProc_Item
				End If
				Return _NumCotProc_Item_J
			End Get
		End Property

		Private _QtdeProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property QtdeProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _QtdeProc_Item_J Is Nothing Then
					_QtdeProc_Item_J = TearOff.QtdeProc_Item
				End If
				Return _QtdeProc_Item_J
			End Get
		End Property

		Private _ValUnitProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property ValUnitProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ValUnitProc_Item_J Is Nothing Then
					_ValUnitProc_Item_J = TearOff.ValUnitProc_Item
				End If
				Return _ValUnitProc_Item_J
			End Get
		End Property

		Private _CapInsProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CapInsProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CapInsProc_Item_J Is Nothing Then
					_CapInsProc_Item_J = TearOff.CapInsProc_Item
				End If
				Return _CapInsProc_Item_J
			End Get
		End Property

		Private _UnidProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property UnidProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UnidProc_Item_J Is Nothing Then
					_UnidProc_Item_J = TearOff.UnidProc_Item
				End If
				Return _UnidProc_Item_J
			End Get
		End Property

		Private _ValDiferenca_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property ValDiferenca_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ValDiferenca_Item_J Is Nothing Then
					_ValDiferenca_Item_J = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_J
			End Get
		End Property

		Private _SubTotal_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property SubTotal_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _SubTotal_Item_J Is Nothing Then
					_SubTotal_Item_J = TearOff.SubTotal_Item
				End If
				Return _SubTotal_Item_J
			End Get
		End Property

		Private _Total_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property Total_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Total_Item_J Is Nothing Then
					_Total_Item_J = TearOff.Total_Item
				End If
				Return _Total_Item_J
			End Get
		End Property

		Private _ItemContProc_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property ItemContProc_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ItemContProc_Item_J Is Nothing Then
					_ItemContProc_Item_J = TearOff.ItemContProc_Item
				End If
				Return _ItemContProc_Item_J
			End Get
		End Property

		Private _CategMovFin_Item_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Public ReadOnly Property CategMovFin_Item() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CategMovFin_Item_J Is Nothing Then
					_CategMovFin_Item_J = TearOff.CategMovFin_Item
				End If
				Return _CategMovFin_Item_J
			End Get
		End Property

		Private _tearOff as TearOffJoinParameter

		<ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause= clause
		End Sub

				''' <summary>
				''' Keyed by the bare column name. An existing condition for that name is returned
				''' instead of adding a second one. A new condition compares with Equal and is tied
				''' to "Itens_Proc".
				''' </summary>
				Public ReadOnly Property Empresa_item() As JoinCondition
					Get
						Dim where As JoinCondition
						' The key is the bare column name, the same key AddJoinCondition builds
						' when FromJoinClause is Nothing. A condition created either way for this
						' column is found and reused by the other.
						If Me._clause.JoinConditions.ContainsKey("Empresa_item") Then

							where = Me._clause.JoinConditions("Empresa_item")

						Else
							' Arguments are the bare column name, a fresh Parameter, an empty
							' string, Equal, False, Nothing and the table name, in the same
							' positions as in AddJoinCondition.
							where = New JoinCondition("Empresa_item", Parameters.Empresa_item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumProc_Item") Then

							where = Me._clause.JoinConditions("NumProc_Item")

						Else
							where = New JoinCondition("NumProc_Item", Parameters.NumProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ObraProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("ObraProc_Item") Then

							where = Me._clause.JoinConditions("ObraProc_Item")

						Else
							where = New JoinCondition("ObraProc_Item", Parameters.ObraProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CodInsProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("CodInsProc_Item") Then

							where = Me._clause.JoinConditions("CodInsProc_Item")

						Else
							where = New JoinCondition("CodInsProc_Item", Parameters.CodInsProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumCotProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumCotProc_Item") Then

							where = Me._clause.JoinConditions("NumCotProc_Item")

						Else
							where = New JoinCondition("NumCotProc_Item", Parameters.NumCotProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property QtdeProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("QtdeProc_Item") Then

							where = Me._clause.JoinConditions("QtdeProc_Item")

						Else
							where = New JoinCondition("QtdeProc_Item", Parameters.QtdeProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ValUnitProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("ValUnitProc_Item") Then

							where = Me._clause.JoinConditions("ValUnitProc_Item")

						Else
							where = New JoinCondition("ValUnitProc_Item", Parameters.ValUnitProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CapInsProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("CapInsProc_Item") Then

							where = Me._clause.JoinConditions("CapInsProc_Item")

						Else
							where = New JoinCondition("CapInsProc_Item", Parameters.CapInsProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property UnidProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("UnidProc_Item") Then

							where = Me._clause.JoinConditions("UnidProc_Item")

						Else
							where = New JoinCondition("UnidProc_Item", Parameters.UnidProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ValDiferenca_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("ValDiferenca_Item") Then

							where = Me._clause.JoinConditions("ValDiferenca_Item")

						Else
							where = New JoinCondition("ValDiferenca_Item", Parameters.ValDiferenca_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property SubTotal_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("SubTotal_Item") Then

							where = Me._clause.JoinConditions("SubTotal_Item")

						Else
							where = New JoinCondition("SubTotal_Item", Parameters.SubTotal_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property Total_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Total_Item") Then

							where = Me._clause.JoinConditions("Total_Item")

						Else
							where = New JoinCondition("Total_Item", Parameters.Total_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ItemContProc_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("ItemContProc_Item") Then

							where = Me._clause.JoinConditions("ItemContProc_Item")

						Else
							where = New JoinCondition("ItemContProc_Item", Parameters.ItemContProc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CategMovFin_Item() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("CategMovFin_Item") Then

							where = Me._clause.JoinConditions("CategMovFin_Item")

						Else
							where = New JoinCondition("CategMovFin_Item", Parameters.CategMovFin_Item, "", WhereParameter.Operand.Equal, False, Nothing, "Itens_Proc")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

			''' <summary>
			''' Holds the JoinParameter despite its name. Every tear-off property reads and writes
			''' its JoinConditions.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter

		End Class

	End Class

	<ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' A new JoinClause wrapper is built on every lookup, so its cached condition fields start
		''' empty each time. Conditions are still not duplicated, because the TearOff properties
		''' check the shared JoinConditions dictionary first. An unknown alias returns Nothing
		''' rather than throwing.
		''' </summary>
		Public Default ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains and Item come from the ListJoinsParameter base and are keyed by the
				' joined alias.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#Region "Parametros para Insert"

    ''' <summary>
    ''' Exceptions propagate unchanged. Throw with no argument keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objItens_ProcInfo As Itens_ProcInfo)
        Try
            ValidaDadosNotNull(objItens_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	Private Sub ValidaDELETE(ByVal CodInsProc_Item As String, ByVal Empresa_item As System.Int16, ByVal NumProc_Item As System.Int32, ByVal ObraProc_Item As String)
    End Sub

    ''' <summary>
    ''' Only ObraProc_Item and CodInsProc_Item are checked, the two string key columns. The numeric
    ''' keys are value types and cannot be Nothing. The names are collected first so that one
    ''' exception lists every missing column, e.g. "ObraProc_Item,CodInsProc_Item," with the
    ''' trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItens_ProcInfo As Itens_ProcInfo)
        Dim ColunasNull As String = ""
        Try
            ' Is Nothing only catches a missing string, so an empty string passes this check.
            If objItens_ProcInfo.ObraProc_Item Is Nothing Then ColunasNull &= "ObraProc_Item,"
            If objItens_ProcInfo.CodInsProc_Item Is Nothing Then ColunasNull &= "CodInsProc_Item,"

            If ColunasNull <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the recordset is touched, so an Info with a missing key string throws
    ''' while the cursor is still where it was.
    ''' </summary>
    Public Overloads Sub AddNew(objItens_ProcInfo As Itens_ProcInfo)
        Try
            ValidaDados(objItens_ProcInfo)

            ' When rows are already loaded, the key is looked up first. A match is overwritten in
            ' place with the values below, so no second row with the same key is added. Only a
            ' miss (EOF) adds a row. An empty set always adds one.
            If MyBase.RowCount <> 0 Then

                ' Position and filter are not saved here, unlike in Delete(Info), so after this
                ' call the cursor stays on the row that was found or added.
                MyBase.FindByPrimaryKey(objItens_ProcInfo)
                If DefaultView.EOF Then

                    MyBase.AddNew()
                End If
            Else

                MyBase.AddNew()
            End If

			' The key fields, NumCotProc_Item and ValDiferenca_Item are copied as they are. For
			' each of the other columns, a null in the source stays null here instead of becoming
			' a default value.
			Me.Empresa_item = objItens_ProcInfo.Empresa_item
			Me.NumProc_Item = objItens_ProcInfo.NumProc_Item
			Me.ObraProc_Item = objItens_ProcInfo.ObraProc_Item
			Me.CodInsProc_Item = objItens_ProcInfo.CodInsProc_Item
			Me.NumCotProc_Item = objItens_ProcInfo.NumCotProc_Item

			' The column name comes from the Info object's ColumnNames, and the same string is
			' passed to this entity's SetColumnNull, so both classes must use identical column
			' names.
			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().QtdeProc_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().QtdeProc_Item)
			Else
				Me.QtdeProc_Item = objItens_ProcInfo.QtdeProc_Item()
			End If

			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().ValUnitProc_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().ValUnitProc_Item)
			Else
				Me.ValUnitProc_Item = objItens_ProcInfo.ValUnitProc_Item()
			End If

			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().CapInsProc_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().CapInsProc_Item)
			Else
				Me.CapInsProc_Item = objItens_ProcInfo.CapInsProc_Item()
			End If

			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().UnidProc_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().UnidProc_Item)
			Else
				Me.UnidProc_Item = objItens_ProcInfo.UnidProc_Item()
			End If
			Me.ValDiferenca_Item = objItens_ProcInfo.ValDiferenca_Item
			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().ItemContProc_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().ItemContProc_Item)
			Else
				Me.ItemContProc_Item = objItens_ProcInfo.ItemContProc_Item()
			End If

			If (objItens_ProcInfo.IsColumnNull(objItens_ProcInfo.ColumnNames().CategMovFin_Item)) Then
				MyBase.SetColumnNull(objItens_ProcInfo.ColumnNames().CategMovFin_Item)
			Else
				Me.CategMovFin_Item = objItens_ProcInfo.CategMovFin_Item()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

    ''' <summary>
    ''' Validation runs before the base call, so a missing key string stops the insert before any
    ''' SQL is sent.
    ''' </summary>
    Public Overloads Sub Insert(objItens_ProcInfo As Itens_ProcInfo)
        Try
            ValidaDados(objItens_ProcInfo)

            ' Neither Insert nor Alter changes the loaded row set in its own code. Of the Info
            ' overloads that write to the database, only Delete also updates the loaded rows.
            MyBase.Insert(objItens_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Parametros para Alter"
    ''' <summary>
    ''' Same rule as Insert: the key strings are checked before the base Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(objItens_ProcInfo As Itens_ProcInfo)
        Try

            ValidaDados(objItens_ProcInfo)

            MyBase.Alter(objItens_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Parametros para Delete"
	''' <summary>
	''' Only the key fields are set on the Info object, because the other values are not needed to
	''' delete the row.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodInsProc_Item As String, ByVal Empresa_item As System.Int16, ByVal NumProc_Item As System.Int32, ByVal ObraProc_Item As String)

        Try
				ValidaDELETE(CodInsProc_Item, Empresa_item, NumProc_Item, ObraProc_Item)
				' Fields other than the four keys keep the defaults of a new Itens_ProcInfo, which
				' the delete path does not read.
				Dim objItens_ProcInfo As New Itens_ProcInfo()
				objItens_ProcInfo.Empresa_item = Empresa_item
				objItens_ProcInfo.NumProc_Item = NumProc_Item
				objItens_ProcInfo.ObraProc_Item = ObraProc_Item
				objItens_ProcInfo.CodInsProc_Item = CodInsProc_Item

            ' Resolves to the Itens_ProcInfo overload, so this path also removes the row from the
            ' loaded set after the database delete.
            Delete(objItens_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Parametros para Delete Overloads"
	Public Overloads Sub Delete(objItens_ProcInfo As Itens_ProcInfo)
		Dim objPK As Itens_ProcInfo
		Dim objItens_Proc As New Itens_Proc()

        Try
				ValidaDELETE(objItens_ProcInfo.CodInsProc_Item, objItens_ProcInfo.Empresa_item, objItens_ProcInfo.NumProc_Item, objItens_ProcInfo.ObraProc_Item)
                ' Runs before the local removal. If it throws, the catch rethrows and the loaded
                ' set is left untouched.
                MyBase.Delete(objItens_ProcInfo)

            ' After the database delete, the same row is also removed from the loaded set.
            ' Position and filter are saved first because FindByPrimaryKey moves the cursor, and
            ' they are restored afterwards. AcceptChanges on the current row keeps the removal
            ' from being sent again as a pending change. With no rows loaded, only the database
            ' delete runs.
            If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate Info holding only the key is searched for, so non-key values in the
				' argument play no part in finding the local row.
				objPK = New Itens_ProcInfo()
				objPK.Empresa_item = objItens_ProcInfo.Empresa_item
				objPK.NumProc_Item = objItens_ProcInfo.NumProc_Item
				objPK.ObraProc_Item = objItens_ProcInfo.ObraProc_Item
				objPK.CodInsProc_Item = objItens_ProcInfo.CodInsProc_Item
				MyBase.FindByPrimaryKey(objPK)
				' If no loaded row has this key, the row set stays as it is and only the restore
				' below runs.
				If DefaultView.EOF = False Then

                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new Itens_ProcInfo. The returned object holds values rather
    ''' than a link to the row, so assigning its fields afterwards leaves the recordset unchanged.
    ''' </summary>
    Public Function GetInfoData() As Itens_ProcInfo
        Dim objItens_ProcInfo As New Itens_ProcInfo()

        ' This is true only when there is a current row, that is, when neither EOF nor BOF is set.
        ' Otherwise a new Itens_ProcInfo with only default values is returned. When a nullable
        ' column is null, that field is left unset in the returned object.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then

			' The key fields, NumCotProc_Item and ValDiferenca_Item are copied without a null
			' check. The other six columns are copied only when IsColumnNull reports a value.
			objItens_ProcInfo.Empresa_item = Me.Empresa_item
			objItens_ProcInfo.NumProc_Item = Me.NumProc_Item
			objItens_ProcInfo.ObraProc_Item = Me.ObraProc_Item
			objItens_ProcInfo.CodInsProc_Item = Me.CodInsProc_Item
			objItens_ProcInfo.NumCotProc_Item = Me.NumCotProc_Item
			If Not Me.IsColumnNull("QtdeProc_Item") Then
				objItens_ProcInfo.QtdeProc_Item = Me.QtdeProc_Item
			End If
			If Not Me.IsColumnNull("ValUnitProc_Item") Then
				objItens_ProcInfo.ValUnitProc_Item = Me.ValUnitProc_Item
			End If
			If Not Me.IsColumnNull("CapInsProc_Item") Then
				objItens_ProcInfo.CapInsProc_Item = Me.CapInsProc_Item
			End If
			If Not Me.IsColumnNull("UnidProc_Item") Then
				objItens_ProcInfo.UnidProc_Item = Me.UnidProc_Item
			End If
			objItens_ProcInfo.ValDiferenca_Item = Me.ValDiferenca_Item
			If Not Me.IsColumnNull("ItemContProc_Item") Then
				objItens_ProcInfo.ItemContProc_Item = Me.ItemContProc_Item
			End If
			If Not Me.IsColumnNull("CategMovFin_Item") Then
				objItens_ProcInfo.CategMovFin_Item = Me.CategMovFin_Item
			End If

        End If

        Return objItens_ProcInfo

    End Function

End Class
