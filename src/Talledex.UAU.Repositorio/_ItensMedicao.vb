' Maps the ItensMedicao table onto a recordset-backed entity built on SqlClientEntity, whose
' current row is read and written through typed and string column properties. Queries are built
' through three lazily created helpers, WhereClause, AggregateClause and JoinClause, which
' register their parameters on the shared base Query object; the reset methods of the first two
' clear their cached parameters and the matching Query list together. Insert, update and delete
' commands are assembled as SQL text from the ADODB parameters produced by the nested Parameters
' class. The Info-based methods copy data between an ItensMedicaoInfo and the current row after
' ValidaDados has run. The five-column key (CodMed_Item, Contrato_Item, Empresa_Item, Ins_Item,
' ItensCont_Item) appears in the same order in LoadByPrimaryKey, GetDeleteCommand and
' GetPrimaryKeyFields.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

''' <summary>
''' Abstract base for the ItensMedicao entity; a concrete ItensMedicao type exists, since the
''' Info-based Delete creates one. The typed column properties act on whatever row the base cursor
''' is on, so callers position the cursor, for example through Item or a load, before reading or
''' writing.
''' </summary>
Public MustInherit Class _ItensMedicao
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' QuerySource is set here, before any other member runs, because LoadAll,
		''' LoadByPrimaryKey, the three command builders and TearOffWhereParameter all read it to
		''' name the table in their SQL text or when registering filters.
		''' </summary>
		Public Sub New()
			Me.QuerySource = "ItensMedicao"
		End Sub

	''' <summary>
	''' Adds a blank row through the base class only; the overload that takes an ItensMedicaoInfo
	''' also validates, searches the loaded rows for the same key and fills every writable column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table. The table name is concatenated without brackets here, while
	''' LoadByPrimaryKey and the command builders wrap QuerySource in [ and ].
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Loads the rows matching the five key values. The values go into a ListDictionary keyed by
	''' ADODB parameter objects, the text returned by UAUADODBUtil.CriaDeclaracaoParametros for that
	''' list is placed in front of the SELECT, and the WHERE condition comes from the base
	''' GetWherePrimaryKey. Returns whatever Boolean LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodMed_Item as Integer, ByVal Contrato_Item as Integer, ByVal Empresa_Item as Short, ByVal Ins_Item as String, ByVal ItensCont_Item as Short) As Boolean

		' Entries are added in the order CodMed, Contrato, Empresa, Ins, ItensCont; ListDictionary
		' enumerates in insertion order, and this is the same order used by GetPrimaryKeyFields
		' and by the parameters appended in GetDeleteCommand.
		Dim parametersList As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		' Each Parameters property call goes back to UAUADODBUtil.CriaADODBAParameter, so the key
		' objects in this list come from their own calls, separate from any command built
		' elsewhere.
		parametersList.Add(_ItensMedicao.Parameters.CodMed_Item, CodMed_Item)
		parametersList.Add(_ItensMedicao.Parameters.Contrato_Item, Contrato_Item)
		parametersList.Add(_ItensMedicao.Parameters.Empresa_Item, Empresa_Item)
		parametersList.Add(_ItensMedicao.Parameters.Ins_Item, Ins_Item)
		parametersList.Add(_ItensMedicao.Parameters.ItensCont_Item, ItensCont_Item)
		' The parameter text is produced before any SELECT text, so the final command string
		' starts with it.
		Dim cmdTextParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersList)

		' wherePrimaryKey still holds its initial value at this point, so this text ends with
		' "WHERE " and the condition itself is only appended in the LoadFromSql call below.
		cmdTextParameters &= "SELECT * FROM [" + QuerySource + "] WHERE " + wherePrimaryKey

		' The key condition is computed here and concatenated in the next statement, so the final
		' text is the parameter text, then "SELECT * FROM [ItensMedicao] WHERE ", then the
		' condition returned by the base class.
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' The same parametersList that produced the declaration text is passed with the command,
		' so the values travel with the parameter objects named in that text.
		Return MyBase.LoadFromSql(cmdTextParameters + wherePrimaryKey, parametersList)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM; stays Nothing until the first call.
	''' </summary>
	Private _columnNamesCOM As ItensMedicaoColumnNames

	''' <summary>
	''' Returns one ItensMedicaoColumnNames per entity, created on the first call and reused
	''' afterwards, giving COM callers the column names that the ComVisible(false) ColumnNames
	''' constants do not expose to them.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensMedicaoColumnNames

		If (_columnNamesCOM Is Nothing) Then
			_columnNamesCOM = New ItensMedicaoColumnNames
		End If

		Return _columnNamesCOM

	End Function

	#Region "Private Fields"

	''' <summary>
	''' One UAUADODB.Field slot per column. Every typed property passes its slot together with its
	''' ColumnNames constant to the base GetField, so the slot and the constant in each pair must
	''' name the same column.
	''' </summary>
	Private fields As New MyFields

	#End Region

	#Region "Column Properties"

		''' <summary>
		''' Typed column properties read and write the current row through the base GetX and SetX
		''' helpers. Each CLR type matches the parameter type declared in Parameters: Short with
		''' SmallInt, Integer with Int, String with VarChar and Double with adDouble.
		''' </summary>
		Public Overridable Property Empresa_Item() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Item, ColumnNames.Empresa_Item))
			End Get

			Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Item, ColumnNames.Empresa_Item), Value)

			End Set
		End Property

		''' <summary>
		''' Contrato_Item is an Integer key column bound as SqlDbType.Int.
		''' </summary>
		Public Overridable Property Contrato_Item() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Item, ColumnNames.Contrato_Item))
			End Get

			Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_Item, ColumnNames.Contrato_Item), Value)

			End Set
		End Property

		''' <summary>
		''' CodMed_Item is the first key column in GetPrimaryKeyFields order and, like
		''' Contrato_Item, is bound as Int.
		''' </summary>
		Public Overridable Property CodMed_Item() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodMed_Item, ColumnNames.CodMed_Item))
			End Get

			Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodMed_Item, ColumnNames.CodMed_Item), Value)

			End Set
		End Property

		''' <summary>
		''' Ins_Item is the only column ValidaDadosNotNull requires on an Info object; it is a key
		''' column bound as VarChar with size 10.
		''' </summary>
		Public Overridable Property Ins_Item() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Ins_Item, ColumnNames.Ins_Item))
			End Get

			Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Ins_Item, ColumnNames.Ins_Item), Value)

			End Set
		End Property

		''' <summary>
		''' The typed Double getters do no null check of their own; null handling for these columns
		''' lives in the s_ string properties, in AddNew(Info) and in GetInfoData, all of which call
		''' IsColumnNull first.
		''' </summary>
		Public Overridable Property Qtde_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Item, ColumnNames.Qtde_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_Item, ColumnNames.Qtde_Item), Value)

			End Set
		End Property

		Public Overridable Property PrecoUnit_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PrecoUnit_Item, ColumnNames.PrecoUnit_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PrecoUnit_Item, ColumnNames.PrecoUnit_Item), Value)

			End Set
		End Property

		''' <summary>
		''' Unid_Item is bound as VarChar with size 5, half the size given to Ins_Item.
		''' </summary>
		Public Overridable Property Unid_Item() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Unid_Item, ColumnNames.Unid_Item))
			End Get

			Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_Item, ColumnNames.Unid_Item), Value)

			End Set
		End Property

		Public Overridable Property Reaj_item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Reaj_item, ColumnNames.Reaj_item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Reaj_item, ColumnNames.Reaj_item), Value)

			End Set
		End Property

		Public Overridable Property Desc_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Desc_Item, ColumnNames.Desc_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Desc_Item, ColumnNames.Desc_Item), Value)

			End Set
		End Property

		''' <summary>
		''' ValDiferenca_Item is copied without an IsColumnNull check both in AddNew(Info) and in
		''' GetInfoData, unlike most other Double columns, so a null on either side is not mirrored
		''' as null the way the guarded columns are.
		''' </summary>
		Public Overridable Property ValDiferenca_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item), Value)

			End Set
		End Property

		Public Overridable ReadOnly Property Total_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Total_Item, ColumnNames.Total_Item))
			End Get

		End Property

		''' <summary>
		''' ItensCont_Item is the fifth key column, a Short bound as SmallInt, and it is copied
		''' without a null check in both Info transfers.
		''' </summary>
		Public Overridable Property ItensCont_Item() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.ItensCont_Item, ColumnNames.ItensCont_Item))
			End Get

			Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItensCont_Item, ColumnNames.ItensCont_Item), Value)

			End Set
		End Property

		''' <summary>
		''' The two deduction columns are nullable in the Info round trip: AddNew(Info) sets the row
		''' column null when the Info column is null, and GetInfoData leaves the Info property
		''' unassigned when the row column is null.
		''' </summary>
		Public Overridable Property ValDeducaoBaseISS_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDeducaoBaseISS_Item, ColumnNames.ValDeducaoBaseISS_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDeducaoBaseISS_Item, ColumnNames.ValDeducaoBaseISS_Item), Value)

			End Set
		End Property

		Public Overridable Property ValDeducaoBaseINSS_Item() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDeducaoBaseINSS_Item, ColumnNames.ValDeducaoBaseINSS_Item))
			End Get

			Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDeducaoBaseINSS_Item, ColumnNames.ValDeducaoBaseINSS_Item), Value)

			End Set
		End Property


	#End Region

	#Region "String Properties"

		''' <summary>
		''' String properties map null to and from String.Empty. Reading a null column returns "",
		''' and assigning "" calls SetColumnNull instead of converting; any other text goes through
		''' the base SetShortAsString and is then written through the typed Empresa_Item property.
		''' Example: s_Empresa_Item = "" makes the column null, and reading s_Empresa_Item
		''' afterwards returns "".
		''' </summary>
		Public Overridable Property s_Empresa_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Empresa_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Item, ColumnNames.Empresa_Item))
				End If
			End Get

			Set(ByVal Value As String)
			' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
			' also takes the SetColumnNull branch rather than reaching the conversion.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_Item)
			Else
				Me.Empresa_Item = MyBase.SetShortAsString(value)
			End If

			End Set
		End Property

		''' <summary>
		''' Same null mapping for the Integer key column, with GetIntegerAsString and
		''' SetIntegerAsString doing the conversions.
		''' </summary>
		Public Overridable Property s_Contrato_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Contrato_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Item, ColumnNames.Contrato_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contrato_Item)
			Else
				Me.Contrato_Item = MyBase.SetIntegerAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_CodMed_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.CodMed_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_Item, ColumnNames.CodMed_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodMed_Item)
			Else
				Me.CodMed_Item = MyBase.SetIntegerAsString(value)
			End If

			End Set
		End Property

		''' <summary>
		''' Assigning "" here makes the key column Ins_Item null on the row; ValidaDadosNotNull
		''' inspects Info objects only and is not involved in this setter.
		''' </summary>
		Public Overridable Property s_Ins_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Ins_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_Item, ColumnNames.Ins_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ins_Item)
			Else
				Me.Ins_Item = MyBase.SetStringAsString(value)
			End If

			End Set
		End Property

		''' <summary>
		''' The Double string properties from here on convert through GetDoubleAsString and
		''' SetDoubleAsString, so the text format accepted and produced is whatever those base
		''' helpers use.
		''' </summary>
		Public Overridable Property s_Qtde_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Qtde_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Item, ColumnNames.Qtde_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Qtde_Item)
			Else
				Me.Qtde_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_PrecoUnit_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.PrecoUnit_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoUnit_Item, ColumnNames.PrecoUnit_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PrecoUnit_Item)
			Else
				Me.PrecoUnit_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_Unid_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Unid_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_Item, ColumnNames.Unid_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Unid_Item)
			Else
				Me.Unid_Item = MyBase.SetStringAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_Reaj_item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Reaj_item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Reaj_item, ColumnNames.Reaj_item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Reaj_item)
			Else
				Me.Reaj_item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_Desc_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Desc_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Desc_Item, ColumnNames.Desc_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Desc_Item)
			Else
				Me.Desc_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_ValDiferenca_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.ValDiferenca_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValDiferenca_Item)
			Else
				Me.ValDiferenca_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		''' <summary>
		''' Read-only string view of Total_Item; like the typed property, it offers no way to write
		''' the column.
		''' </summary>
		Public Overridable ReadOnly Property s_Total_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.Total_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Total_Item, ColumnNames.Total_Item))
				End If
			End Get

		End Property

		''' <summary>
		''' Same null mapping for the Short key column ItensCont_Item, through GetShortAsString and
		''' SetShortAsString.
		''' </summary>
		Public Overridable Property s_ItensCont_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.ItensCont_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.ItensCont_Item, ColumnNames.ItensCont_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ItensCont_Item)
			Else
				Me.ItensCont_Item = MyBase.SetShortAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_ValDeducaoBaseISS_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.ValDeducaoBaseISS_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDeducaoBaseISS_Item, ColumnNames.ValDeducaoBaseISS_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValDeducaoBaseISS_Item)
			Else
				Me.ValDeducaoBaseISS_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property

		Public Overridable Property s_ValDeducaoBaseINSS_Item() As String
			Get
				If (Me.IsColumnNull(ColumnNames.ValDeducaoBaseINSS_Item)) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDeducaoBaseINSS_Item, ColumnNames.ValDeducaoBaseINSS_Item))
				End If
			End Get

			Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValDeducaoBaseINSS_Item)
			Else
				Me.ValDeducaoBaseINSS_Item = MyBase.SetDoubleAsString(value)
			End If

			End Set
		End Property


	#End Region

	#Region "Where Clause"
		''' <summary>
		''' Builds equality filters per column on the owning entity's Query. Each column property
		''' caches the WhereParameter it gets from TearOff on first access, so using
		''' Where.Contrato_Item twice yields one registered filter, while calling
		''' TearOff.Contrato_Item directly registers another filter on every access, which lets a
		''' caller put two conditions on the same column.
		''' </summary>
		<ComVisible(false)> Public Class WhereClause

		''' <summary>
		''' Typed as BusinessEntity; the nested tear-off reaches Query and QuerySource of the owner
		''' through this field.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause and reused; it holds only a back reference to this clause,
		''' so sharing it across columns is harmless.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each cached property follows one pattern: the first access asks TearOff for a parameter,
		''' which registers it on Query, and stores it; later accesses return the stored object, the
		''' same one that was passed to AddWhereParemeter.
		''' </summary>
		Public ReadOnly Property Empresa_Item() As WhereParameter
			Get
				If _Empresa_Item_W Is Nothing Then
					_Empresa_Item_W = TearOff.Empresa_Item
				End If
				Return _Empresa_Item_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Item() As WhereParameter
			Get
				If _Contrato_Item_W Is Nothing Then
					_Contrato_Item_W = TearOff.Contrato_Item
				End If
				Return _Contrato_Item_W
			End Get
		End Property

		Public ReadOnly Property CodMed_Item() As WhereParameter
			Get
				If _CodMed_Item_W Is Nothing Then
					_CodMed_Item_W = TearOff.CodMed_Item
				End If
				Return _CodMed_Item_W
			End Get
		End Property

		Public ReadOnly Property Ins_Item() As WhereParameter
			Get
				If _Ins_Item_W Is Nothing Then
					_Ins_Item_W = TearOff.Ins_Item
				End If
				Return _Ins_Item_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Item() As WhereParameter
			Get
				If _Qtde_Item_W Is Nothing Then
					_Qtde_Item_W = TearOff.Qtde_Item
				End If
				Return _Qtde_Item_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnit_Item() As WhereParameter
			Get
				If _PrecoUnit_Item_W Is Nothing Then
					_PrecoUnit_Item_W = TearOff.PrecoUnit_Item
				End If
				Return _PrecoUnit_Item_W
			End Get
		End Property

		Public ReadOnly Property Unid_Item() As WhereParameter
			Get
				If _Unid_Item_W Is Nothing Then
					_Unid_Item_W = TearOff.Unid_Item
				End If
				Return _Unid_Item_W
			End Get
		End Property

		Public ReadOnly Property Reaj_item() As WhereParameter
			Get
				If _Reaj_item_W Is Nothing Then
					_Reaj_item_W = TearOff.Reaj_item
				End If
				Return _Reaj_item_W
			End Get
		End Property

		Public ReadOnly Property Desc_Item() As WhereParameter
			Get
				If _Desc_Item_W Is Nothing Then
					_Desc_Item_W = TearOff.Desc_Item
				End If
				Return _Desc_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As WhereParameter
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property

		Public ReadOnly Property Total_Item() As WhereParameter
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property

		Public ReadOnly Property ItensCont_Item() As WhereParameter
			Get
				If _ItensCont_Item_W Is Nothing Then
					_ItensCont_Item_W = TearOff.ItensCont_Item
				End If
				Return _ItensCont_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseISS_Item() As WhereParameter
			Get
				If _ValDeducaoBaseISS_Item_W Is Nothing Then
					_ValDeducaoBaseISS_Item_W = TearOff.ValDeducaoBaseISS_Item
				End If
				Return _ValDeducaoBaseISS_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseINSS_Item() As WhereParameter
			Get
				If _ValDeducaoBaseINSS_Item_W Is Nothing Then
					_ValDeducaoBaseINSS_Item_W = TearOff.ValDeducaoBaseINSS_Item
				End If
				Return _ValDeducaoBaseINSS_Item_W
			End Get
		End Property

			''' <summary>
			''' Clears every cached parameter and then calls FlushWhereParameters on Query. Because
			''' the caches are emptied, the next column access goes back through TearOff and
			''' registers a parameter again after the flush.
			''' </summary>
			Public Sub WhereClauseReset()

				_Empresa_Item_W = Nothing
				_Contrato_Item_W = Nothing
				_CodMed_Item_W = Nothing
				_Ins_Item_W = Nothing
				_Qtde_Item_W = Nothing
				_PrecoUnit_Item_W = Nothing
				_Unid_Item_W = Nothing
				_Reaj_item_W = Nothing
				_Desc_Item_W = Nothing
				_ValDiferenca_Item_W = Nothing
				_Total_Item_W = Nothing
				_ItensCont_Item_W = Nothing
				_ValDeducaoBaseISS_Item_W = Nothing
				_ValDeducaoBaseINSS_Item_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub

			''' <summary>
			''' These caches belong to the single WhereClause the entity keeps, so they persist for
			''' the entity's lifetime until WhereClauseReset runs.
			''' </summary>
			Private _Empresa_Item_W As WhereParameter = Nothing
			Private _Contrato_Item_W As WhereParameter = Nothing
			Private _CodMed_Item_W As WhereParameter = Nothing
			Private _Ins_Item_W As WhereParameter = Nothing
			Private _Qtde_Item_W As WhereParameter = Nothing
			Private _PrecoUnit_Item_W As WhereParameter = Nothing
			Private _Unid_Item_W As WhereParameter = Nothing
			Private _Reaj_item_W As WhereParameter = Nothing
			Private _Desc_Item_W As WhereParameter = Nothing
			Private _ValDiferenca_Item_W As WhereParameter = Nothing
			Private _Total_Item_W As WhereParameter = Nothing
			Private _ItensCont_Item_W As WhereParameter = Nothing
			Private _ValDeducaoBaseISS_Item_W As WhereParameter = Nothing
			Private _ValDeducaoBaseINSS_Item_W As WhereParameter = Nothing

			''' <summary>
			''' Uncached factory: every getter builds a WhereParameter from the column name, the
			''' matching ADODB parameter and Operand.Equal, registers it on the entity Query under
			''' QuerySource and returns it.
			''' </summary>
			<ComVisible(false)> Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub


			Public ReadOnly Property Empresa_Item() As WhereParameter
				Get
					' Example: the first read of Where.Empresa_Item lands here, registers an
					' equality filter on Empresa_Item bound to Parameters.Empresa_Item, and the
					' returned object is then cached by WhereClause.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Item, Parameters.Empresa_Item, WhereParameter.Operand.Equal)
					' The table name passed alongside the filter is the entity's QuerySource, set
					' in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Item, Parameters.Contrato_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_Item, Parameters.CodMed_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_Item, Parameters.Ins_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Item, Parameters.Qtde_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoUnit_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoUnit_Item, Parameters.PrecoUnit_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_Item, Parameters.Unid_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reaj_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reaj_item, Parameters.Reaj_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_Item, Parameters.Desc_Item, WhereParameter.Operand.Equal)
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

			Public ReadOnly Property Total_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_Item, Parameters.Total_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItensCont_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItensCont_Item, Parameters.ItensCont_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseISS_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDeducaoBaseISS_Item, Parameters.ValDeducaoBaseISS_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseINSS_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDeducaoBaseINSS_Item, Parameters.ValDeducaoBaseINSS_Item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used only to reach the entity as _clause._entity.
			''' </summary>
			Private _clause as WhereClause
		End Class

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' One WhereClause per entity, created on first use and kept in _whereClause, which is why
	''' cached where parameters outlive a single query unless reset.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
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
	''' Same caching scheme as WhereClause, for aggregate parameters: the column properties cache
	''' what TearOff returns, while TearOff registers a new AggregateParameter on every call. Unlike
	''' the where tear-off, no QuerySource is passed and no operand is given.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily once per AggregateClause and then reused for every column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		''' <summary>
		''' First access registers an aggregate parameter on Query through TearOff; later accesses
		''' return the cached object.
		''' </summary>
		Public ReadOnly Property Empresa_Item() As AggregateParameter
			Get
				If _Empresa_Item_W Is Nothing Then
					_Empresa_Item_W = TearOff.Empresa_Item
				End If
				Return _Empresa_Item_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Item() As AggregateParameter
			Get
				If _Contrato_Item_W Is Nothing Then
					_Contrato_Item_W = TearOff.Contrato_Item
				End If
				Return _Contrato_Item_W
			End Get
		End Property

		Public ReadOnly Property CodMed_Item() As AggregateParameter
			Get
				If _CodMed_Item_W Is Nothing Then
					_CodMed_Item_W = TearOff.CodMed_Item
				End If
				Return _CodMed_Item_W
			End Get
		End Property

		Public ReadOnly Property Ins_Item() As AggregateParameter
			Get
				If _Ins_Item_W Is Nothing Then
					_Ins_Item_W = TearOff.Ins_Item
				End If
				Return _Ins_Item_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Item() As AggregateParameter
			Get
				If _Qtde_Item_W Is Nothing Then
					_Qtde_Item_W = TearOff.Qtde_Item
				End If
				Return _Qtde_Item_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnit_Item() As AggregateParameter
			Get
				If _PrecoUnit_Item_W Is Nothing Then
					_PrecoUnit_Item_W = TearOff.PrecoUnit_Item
				End If
				Return _PrecoUnit_Item_W
			End Get
		End Property

		Public ReadOnly Property Unid_Item() As AggregateParameter
			Get
				If _Unid_Item_W Is Nothing Then
					_Unid_Item_W = TearOff.Unid_Item
				End If
				Return _Unid_Item_W
			End Get
		End Property

		Public ReadOnly Property Reaj_item() As AggregateParameter
			Get
				If _Reaj_item_W Is Nothing Then
					_Reaj_item_W = TearOff.Reaj_item
				End If
				Return _Reaj_item_W
			End Get
		End Property

		Public ReadOnly Property Desc_Item() As AggregateParameter
			Get
				If _Desc_Item_W Is Nothing Then
					_Desc_Item_W = TearOff.Desc_Item
				End If
				Return _Desc_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As AggregateParameter
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property

		Public ReadOnly Property Total_Item() As AggregateParameter
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property

		Public ReadOnly Property ItensCont_Item() As AggregateParameter
			Get
				If _ItensCont_Item_W Is Nothing Then
					_ItensCont_Item_W = TearOff.ItensCont_Item
				End If
				Return _ItensCont_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseISS_Item() As AggregateParameter
			Get
				If _ValDeducaoBaseISS_Item_W Is Nothing Then
					_ValDeducaoBaseISS_Item_W = TearOff.ValDeducaoBaseISS_Item
				End If
				Return _ValDeducaoBaseISS_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseINSS_Item() As AggregateParameter
			Get
				If _ValDeducaoBaseINSS_Item_W Is Nothing Then
					_ValDeducaoBaseINSS_Item_W = TearOff.ValDeducaoBaseINSS_Item
				End If
				Return _ValDeducaoBaseINSS_Item_W
			End Get
		End Property

			''' <summary>
			''' Clears every cached aggregate parameter and then calls FlushAggregateParameters, so
			''' the next column access registers anew.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Empresa_Item_W = Nothing
				_Contrato_Item_W = Nothing
				_CodMed_Item_W = Nothing
				_Ins_Item_W = Nothing
				_Qtde_Item_W = Nothing
				_PrecoUnit_Item_W = Nothing
				_Unid_Item_W = Nothing
				_Reaj_item_W = Nothing
				_Desc_Item_W = Nothing
				_ValDiferenca_Item_W = Nothing
				_Total_Item_W = Nothing
				_ItensCont_Item_W = Nothing
				_ValDeducaoBaseISS_Item_W = Nothing
				_ValDeducaoBaseINSS_Item_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			Private _Empresa_Item_W As AggregateParameter = Nothing
			Private _Contrato_Item_W As AggregateParameter = Nothing
			Private _CodMed_Item_W As AggregateParameter = Nothing
			Private _Ins_Item_W As AggregateParameter = Nothing
			Private _Qtde_Item_W As AggregateParameter = Nothing
			Private _PrecoUnit_Item_W As AggregateParameter = Nothing
			Private _Unid_Item_W As AggregateParameter = Nothing
			Private _Reaj_item_W As AggregateParameter = Nothing
			Private _Desc_Item_W As AggregateParameter = Nothing
			Private _ValDiferenca_Item_W As AggregateParameter = Nothing
			Private _Total_Item_W As AggregateParameter = Nothing
			Private _ItensCont_Item_W As AggregateParameter = Nothing
			Private _ValDeducaoBaseISS_Item_W As AggregateParameter = Nothing
			Private _ValDeducaoBaseINSS_Item_W As AggregateParameter = Nothing

			''' <summary>
			''' Uncached factory: each getter builds an AggregateParameter from the column name and
			''' its ADODB parameter and adds it to the entity Query before returning it.
			''' </summary>
			<ComVisible(false)> Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub


		Public ReadOnly Property Empresa_Item() As AggregateParameter
			Get
				' The local is named where, but the object built here is an AggregateParameter
				' handed to AddAggregateParameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Item, Parameters.Empresa_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Item, Parameters.Contrato_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodMed_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_Item, Parameters.CodMed_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_Item, Parameters.Ins_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Item, Parameters.Qtde_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoUnit_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoUnit_Item, Parameters.PrecoUnit_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_Item, Parameters.Unid_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Reaj_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reaj_item, Parameters.Reaj_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_Item, Parameters.Desc_Item)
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

		Public ReadOnly Property Total_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_Item, Parameters.Total_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItensCont_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItensCont_Item, Parameters.ItensCont_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseISS_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDeducaoBaseISS_Item, Parameters.ValDeducaoBaseISS_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDeducaoBaseINSS_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDeducaoBaseINSS_Item, Parameters.ValDeducaoBaseINSS_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use and kept in _aggregateClause.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	Private _aggregateClause As AggregateClause = Nothing
#End Region

	''' <summary>
	''' Builds a parameterized INSERT from the 14 parameters that CreateParameters appends. Column
	''' names come from the parameter names without "@", and each column gets one positional ?
	''' placeholder, so the Nth placeholder always pairs with the Nth column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim columns As StringBuilder = new StringBuilder
		Dim values As StringBuilder = new StringBuilder

		' The command is plain text; no stored procedure is involved.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		' Parameters are appended first so that both the column list and the placeholder list can
		' be derived from them in a single pass.
		CreateParameters(cmd)

		' One column and one ? per parameter, in CreateParameters order, which keeps the
		' placeholders aligned with their columns.
		For Each p As UAUADODB.Parameter in cmd.Parameters
			columns.Append("[")
			' Example: "@Empresa_Item" becomes "Empresa_Item", giving "[Empresa_Item]," in the
			' column list.
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With the 14 parameters
		' CreateParameters always appends, the text names 14 bracketed columns, from
		' [Empresa_Item] to [ValDeducaoBaseINSS_Item], and 14 placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
		columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' The UPDATE text is produced by the base GetSQLUpdate from the same 14 parameters, key
	''' columns included.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Builds the DELETE for one row from the five key parameters only; the WHERE text comes from
	''' the base GetWherePrimaryKey, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sql As New System.Text.StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Appended in the same order as the key entries in LoadByPrimaryKey and the names in
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(_ItensMedicao.Parameters.CodMed_Item)
		cmd.Parameters.Append(_ItensMedicao.Parameters.Contrato_Item)
		cmd.Parameters.Append(_ItensMedicao.Parameters.Empresa_Item)
		cmd.Parameters.Append(_ItensMedicao.Parameters.Ins_Item)
		cmd.Parameters.Append(_ItensMedicao.Parameters.ItensCont_Item)

		' The command text starts with the parameter text that
		' UAUADODBUtil.CriaDeclaracaoParametros returns for this command's parameters.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE statement follows that parameter text, with the table name bracketed.
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column in table order, key columns interleaved with the rest.
	''' GetInsertCommand depends on this order, because it builds its column list and placeholders
	''' from it; the order differs from the key order in GetPrimaryKeyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Empresa_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Contrato_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.CodMed_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Ins_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Qtde_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.PrecoUnit_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Unid_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Reaj_item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Desc_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.ValDiferenca_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.Total_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.ItensCont_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.ValDeducaoBaseISS_Item)

		cmd.Parameters.Append(_ItensMedicao.Parameters.ValDeducaoBaseINSS_Item)


	End Sub
	''' <summary>
	''' The five key column names in the order CodMed, Contrato, Empresa, Ins, ItensCont, matching
	''' the parameters used by LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {
			"CodMed_Item",
			"Contrato_Item",
			"Empresa_Item",
			"Ins_Item",
			"ItensCont_Item"
		}

	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call costs
	''' up to Index moves. With 5 rows, Item(3) rewinds and calls MoveNext three times, landing on
	''' the fourth row. Item(0) or any negative index stays on the first row. Item(5) or higher
	''' steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)

		' An index at or beyond RowCount steps RowCount - 1 times from the first row, which ends
		' on the last row.
		if (Index >= Me.RowCount) Then

			' With no rows, every Index of 0 or more takes this branch; the loop bound is then -2,
			' so nothing runs and the cursor is only rewound.
			Me.Rewind()

			' Runs RowCount - 1 times: with 5 rows and Index 9, it moves four times and stops on
			' the fifth row.
			For index2 as Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			next

		Elseif (Index <= 0) Then

			' A negative Index is treated like 0.
			Me.Rewind()

		else

			Me.Rewind()

			' Reached only when 0 < Index < RowCount, so the Index moves never go past the last
			' row.
			For index2 as Integer = 0 To Index - 1
				Me.MoveNext()
			Next

		End If

	End Sub

	''' <summary>
	''' Created once; the same JoinsProxy instance is passed to Query.SetJoins on first access, and
	''' later accesses return it without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The CType is a widening conversion, since JoinsProxy inherits
				' ListJoinsParameter.
				MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Single validation entry point for AddNew(Info), Insert and Alter; it runs only the
		''' not-null check, and the catch rethrows with Throw, which keeps the original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objItensMedicaoInfo As ItensMedicaoInfo)
		try
			ValidaDadosNotNull(objItensMedicaoInfo)
		Catch ex As Exception
			Throw
		End try
		End Sub

		Private Sub ValidaDELETE(ByVal CodMed_Item as Integer, ByVal Contrato_Item as Integer, ByVal Empresa_Item as Short, ByVal Ins_Item as String, ByVal ItensCont_Item as Short)
		End Sub

		''' <summary>
		''' Collects the names of required columns that are Nothing on the Info object into a
		''' comma-terminated list and throws ExceptionValoresInvalidos when the list is not empty.
		''' Ins_Item is the only column checked.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objItensMedicaoInfo As ItensMedicaoInfo)
		Dim CamposInvalidos As String = ""
		try
			' Example: an Info whose Ins_Item is Nothing gives CamposInvalidos = "Ins_Item,",
			' which is passed as the second argument, with "" as the first, to
			' ExceptionValoresInvalidos.
			If objItensMedicaoInfo.Ins_Item is nothing Then CamposInvalidos &= "Ins_Item,"
			If (CamposInvalidos <> "") Then
				Throw New ExceptionValoresInvalidos("", CamposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
		End Sub

	''' <summary>
	''' Writes an Info object into the loaded recordset. When rows are loaded and FindByPrimaryKey
	''' finds the key, the assignments go to the row the cursor is on; otherwise a new row is added
	''' first. Every writable column is then copied, mirroring nulls for the guarded columns.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensMedicaoInfo As ItensMedicaoInfo)
		try
			Me.ValidaDados(objItensMedicaoInfo)

			' FindByPrimaryKey is only tried when rows are loaded; a search that ends at EOF means
			' no row has this key, so a new row is added.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensMedicaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If

				' The four key columns are copied without null checks; on a found row they receive
				' the same values that matched the key.
				Me.Empresa_Item = objItensMedicaoInfo.Empresa_Item

				Me.Contrato_Item = objItensMedicaoInfo.Contrato_Item

				Me.CodMed_Item = objItensMedicaoInfo.CodMed_Item

				Me.Ins_Item = objItensMedicaoInfo.Ins_Item

			' Guarded columns mirror the Info object: a null there becomes a null in the row,
			' otherwise the typed value is copied.
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().Qtde_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().Qtde_Item)
			Else
				Me.Qtde_Item = objItensMedicaoInfo.Qtde_Item
			End if
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().PrecoUnit_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().PrecoUnit_Item)
			Else
				Me.PrecoUnit_Item = objItensMedicaoInfo.PrecoUnit_Item
			End if
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().Unid_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().Unid_Item)
			Else
				Me.Unid_Item = objItensMedicaoInfo.Unid_Item
			End if
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().Reaj_item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().Reaj_item)
			Else
				Me.Reaj_item = objItensMedicaoInfo.Reaj_item
			End if
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().Desc_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().Desc_Item)
			Else
				Me.Desc_Item = objItensMedicaoInfo.Desc_Item
			End if

				' ValDiferenca_Item and ItensCont_Item are copied unconditionally, while
				' Total_Item is not copied at all because it has no setter.
				Me.ValDiferenca_Item = objItensMedicaoInfo.ValDiferenca_Item

				Me.ItensCont_Item = objItensMedicaoInfo.ItensCont_Item

			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().ValDeducaoBaseISS_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().ValDeducaoBaseISS_Item)
			Else
				Me.ValDeducaoBaseISS_Item = objItensMedicaoInfo.ValDeducaoBaseISS_Item
			End if
			If objItensMedicaoInfo.IsColumnNull(objItensMedicaoInfo.ColumnNames().ValDeducaoBaseINSS_Item) Then
				MyBase.SetColumnNull(objItensMedicaoInfo.ColumnNames().ValDeducaoBaseINSS_Item)
			Else
				Me.ValDeducaoBaseINSS_Item = objItensMedicaoInfo.ValDeducaoBaseINSS_Item
			End if
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so an Info whose Ins_Item is Nothing never reaches the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objItensMedicaoInfo As ItensMedicaoInfo)
		try
			Me.ValidaDados(objItensMedicaoInfo)
			MyBase.Insert(objItensMedicaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter receives the whole Info object.
	''' </summary>
	Public Sub Alter(ByVal objItensMedicaoInfo As ItensMedicaoInfo)
		try
			Me.ValidaDados(objItensMedicaoInfo)
			MyBase.Alter(objItensMedicaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Delete by key values: builds an Info object carrying only the five key columns and hands it
	''' to the Info overload.
	''' </summary>
	Public Sub Delete(ByVal CodMed_Item as Integer, ByVal Contrato_Item as Integer, ByVal Empresa_Item as Short, ByVal Ins_Item as String, ByVal ItensCont_Item as Short)
		try
			Me.ValidaDELETE(CodMed_Item, Contrato_Item, Empresa_Item, Ins_Item, ItensCont_Item)
			' Only the key properties are set on this Info; the Info overload reads nothing else
			' from it.
			Dim chaveInfo = New ItensMedicaoInfo
			chaveInfo.CodMed_Item = CodMed_Item
			chaveInfo.Contrato_Item = Contrato_Item
			chaveInfo.Empresa_Item = Empresa_Item
			chaveInfo.Ins_Item = Ins_Item
			chaveInfo.ItensCont_Item = ItensCont_Item
			Me.Delete(chaveInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Deletes through the base class and then removes the same row from the loaded recordset, so
	''' in-memory rows stay in step with the delete. If no rows are loaded, only the base Delete
	''' runs.
	''' </summary>
	Public Sub Delete(ByVal objItensMedicaoInfo As ItensMedicaoInfo)

		Dim lClasse As New ItensMedicao

		try
			ValidaDELETE(objItensMedicaoInfo.CodMed_Item, objItensMedicaoInfo.Contrato_Item, objItensMedicaoInfo.Empresa_Item, objItensMedicaoInfo.Ins_Item, objItensMedicaoInfo.ItensCont_Item)

			' The base Delete runs before any recordset work; an exception here propagates before
			' the loaded rows are touched.
			MyBase.Delete(objItensMedicaoInfo)

			if Me.RowCount <> 0 Then

				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called around the search
				' and removal, because FindByPrimaryKey moves the cursor.
				Me.ArmazenarPosicaoEFiltro()

				' A fresh Info carrying only the five key columns is used for the search.
				dim chaveInfo = new ItensMedicaoInfo
				chaveInfo.CodMed_Item = objItensMedicaoInfo.CodMed_Item
				chaveInfo.Contrato_Item = objItensMedicaoInfo.Contrato_Item
				chaveInfo.Empresa_Item = objItensMedicaoInfo.Empresa_Item
				chaveInfo.Ins_Item = objItensMedicaoInfo.Ins_Item
				chaveInfo.ItensCont_Item = objItensMedicaoInfo.ItensCont_Item
				MyBase.FindByPrimaryKey(chaveInfo)
				' When the key is not among the loaded rows, the recordset is left unchanged and
				' only the restore call follows.
				if not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and AcceptChanges to the current
					' record, the one FindByPrimaryKey positioned on.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a matching row was found, after the optional removal.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch Ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Copies the current row into a new Info object. Columns that are null in the row are not
	''' assigned, so they keep the Info object's own initial state. If there is no current row (EOF
	''' or BOF), an empty Info object is returned.
	''' </summary>
	Public Function GetInfoData() As ItensMedicaoInfo

		Dim objItensMedicaoInfo As New ItensMedicaoInfo()
		' VB And evaluates both sides; the copy runs only when the cursor is neither at EOF nor at
		' BOF, that is when a current row exists.
		If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then

			' Empresa, Contrato, CodMed, Ins, ValDiferenca and ItensCont are read without an
			' IsColumnNull check; the seven other writable columns are guarded, and Total_Item is
			' not copied.
			objItensMedicaoInfo.Empresa_Item = Me.Empresa_Item

			objItensMedicaoInfo.Contrato_Item = Me.Contrato_Item

			objItensMedicaoInfo.CodMed_Item = Me.CodMed_Item

			objItensMedicaoInfo.Ins_Item = Me.Ins_Item

			If Not MyBase.IsColumnNull(ColumnNames.Qtde_Item) Then
				objItensMedicaoInfo.Qtde_Item = Me.Qtde_Item
			End If
			If Not MyBase.IsColumnNull(ColumnNames.PrecoUnit_Item) Then
				objItensMedicaoInfo.PrecoUnit_Item = Me.PrecoUnit_Item
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Unid_Item) Then
				objItensMedicaoInfo.Unid_Item = Me.Unid_Item
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Reaj_item) Then
				objItensMedicaoInfo.Reaj_item = Me.Reaj_item
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Desc_Item) Then
				objItensMedicaoInfo.Desc_Item = Me.Desc_Item
			End If

			objItensMedicaoInfo.ValDiferenca_Item = Me.ValDiferenca_Item

			objItensMedicaoInfo.ItensCont_Item = Me.ItensCont_Item

			If Not MyBase.IsColumnNull(ColumnNames.ValDeducaoBaseISS_Item) Then
				objItensMedicaoInfo.ValDeducaoBaseISS_Item = Me.ValDeducaoBaseISS_Item
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValDeducaoBaseINSS_Item) Then
				objItensMedicaoInfo.ValDeducaoBaseINSS_Item = Me.ValDeducaoBaseINSS_Item
			End If

		End If
		Return objItensMedicaoInfo

	End Function

	''' <summary>
	''' Factory for the ADODB parameters used by commands, key loading and query helpers. Each
	''' property calls UAUADODBUtil.CriaADODBAParameter on every access. Parameter names are the
	''' column names prefixed with "@", and GetInsertCommand and AddJoinCondition strip that "@" to
	''' get column names, so the two must stay identical after the prefix.
	''' </summary>
	<ComVisible(false)> Public Class Parameters
		Public Shared ReadOnly Property Empresa_Item As UAUADODB.Parameter
			Get
				' Short columns use SqlDbType.SmallInt with size 0, as does ItensCont_Item.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Item", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Item", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CodMed_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMed_Item", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property Ins_Item As UAUADODB.Parameter
			Get
				' VarChar with size 10; Unid_Item below uses 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_Item", SqlDbType.VarChar, 10 )
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_Item As UAUADODB.Parameter
			Get
				' Double columns use the UAUADODB.DataTypeEnum overload with two extra numbers
				' passed unchanged to the helper; they vary by column, 18 and 6 here, 18 and 2 for
				' Reaj_item, Desc_Item and Total_Item, and 30 and 23 for ValDiferenca_Item.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property PrecoUnit_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoUnit_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property Unid_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_Item", SqlDbType.VarChar, 5 )
			End Get
		End Property

		Public Shared ReadOnly Property Reaj_item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reaj_item", UAUADODB.DataTypeEnum.adDouble, 18, 2 )
			End Get
		End Property

		Public Shared ReadOnly Property Desc_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2 )
			End Get
		End Property

		Public Shared ReadOnly Property ValDiferenca_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_Item", UAUADODB.DataTypeEnum.adDouble, 30, 23 )
			End Get
		End Property

		Public Shared ReadOnly Property Total_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Total_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2 )
			End Get
		End Property

		Public Shared ReadOnly Property ItensCont_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItensCont_Item", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ValDeducaoBaseISS_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDeducaoBaseISS_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property ValDeducaoBaseINSS_Item As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDeducaoBaseINSS_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property


	End Class

		''' <summary>
		''' COM-visible mirror of the ColumnNames constants as read-only instance properties; each
		''' returned string must stay equal to the constant of the same name.
		''' </summary>
		<ComClass()> _
		Public Class ItensMedicaoColumnNames

			Public ReadOnly Property Empresa_Item() As String
				Get
					Return "Empresa_Item"
				End Get
			End Property

			Public ReadOnly Property Contrato_Item() As String
				Get
					Return "Contrato_Item"
				End Get
			End Property

			Public ReadOnly Property CodMed_Item() As String
				Get
					Return "CodMed_Item"
				End Get
			End Property

			Public ReadOnly Property Ins_Item() As String
				Get
					Return "Ins_Item"
				End Get
			End Property

			Public ReadOnly Property Qtde_Item() As String
				Get
					Return "Qtde_Item"
				End Get
			End Property

			Public ReadOnly Property PrecoUnit_Item() As String
				Get
					Return "PrecoUnit_Item"
				End Get
			End Property

			Public ReadOnly Property Unid_Item() As String
				Get
					Return "Unid_Item"
				End Get
			End Property

			Public ReadOnly Property Reaj_item() As String
				Get
					Return "Reaj_item"
				End Get
			End Property

			Public ReadOnly Property Desc_Item() As String
				Get
					Return "Desc_Item"
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As String
				Get
					Return "ValDiferenca_Item"
				End Get
			End Property

			Public ReadOnly Property Total_Item() As String
				Get
					Return "Total_Item"
				End Get
			End Property

			Public ReadOnly Property ItensCont_Item() As String
				Get
					Return "ItensCont_Item"
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseISS_Item() As String
				Get
					Return "ValDeducaoBaseISS_Item"
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseINSS_Item() As String
				Get
					Return "ValDeducaoBaseINSS_Item"
				End Get
			End Property

		End Class

	''' <summary>
	''' Compile-time column names used by the typed and string properties, IsColumnNull and
	''' SetColumnNull calls, and the where and aggregate tear-offs.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames

		Public Const Empresa_Item as String = "Empresa_Item"
		Public Const Contrato_Item as String = "Contrato_Item"
		Public Const CodMed_Item as String = "CodMed_Item"
		Public Const Ins_Item as String = "Ins_Item"
		Public Const Qtde_Item as String = "Qtde_Item"
		Public Const PrecoUnit_Item as String = "PrecoUnit_Item"
		Public Const Unid_Item as String = "Unid_Item"
		Public Const Reaj_item as String = "Reaj_item"
		Public Const Desc_Item as String = "Desc_Item"
		Public Const ValDiferenca_Item as String = "ValDiferenca_Item"
		Public Const Total_Item as String = "Total_Item"
		Public Const ItensCont_Item as String = "ItensCont_Item"
		Public Const ValDeducaoBaseISS_Item as String = "ValDeducaoBaseISS_Item"
		Public Const ValDeducaoBaseINSS_Item as String = "ValDeducaoBaseINSS_Item"
	End Class

	''' <summary>
	''' Private holder of one UAUADODB.Field slot per column, used only through the fields instance
	''' that the typed properties pass to GetField.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_Item() As UAUADODB.Field
			Get
				Return Me._Empresa_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Empresa_Item = Value
			End Set
		End Property
		Public Property Contrato_Item() As UAUADODB.Field
			Get
				Return Me._Contrato_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Contrato_Item = Value
			End Set
		End Property
		Public Property CodMed_Item() As UAUADODB.Field
			Get
				Return Me._CodMed_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._CodMed_Item = Value
			End Set
		End Property
		Public Property Ins_Item() As UAUADODB.Field
			Get
				Return Me._Ins_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Ins_Item = Value
			End Set
		End Property
		Public Property Qtde_Item() As UAUADODB.Field
			Get
				Return Me._Qtde_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Qtde_Item = Value
			End Set
		End Property
		Public Property PrecoUnit_Item() As UAUADODB.Field
			Get
				Return Me._PrecoUnit_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._PrecoUnit_Item = Value
			End Set
		End Property
		Public Property Unid_Item() As UAUADODB.Field
			Get
				Return Me._Unid_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Unid_Item = Value
			End Set
		End Property
		Public Property Reaj_item() As UAUADODB.Field
			Get
				Return Me._Reaj_item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Reaj_item = Value
			End Set
		End Property
		Public Property Desc_Item() As UAUADODB.Field
			Get
				Return Me._Desc_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Desc_Item = Value
			End Set
		End Property
		Public Property ValDiferenca_Item() As UAUADODB.Field
			Get
				Return Me._ValDiferenca_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._ValDiferenca_Item = Value
			End Set
		End Property
		Public Property Total_Item() As UAUADODB.Field
			Get
				Return Me._Total_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._Total_Item = Value
			End Set
		End Property
		Public Property ItensCont_Item() As UAUADODB.Field
			Get
				Return Me._ItensCont_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._ItensCont_Item = Value
			End Set
		End Property
		Public Property ValDeducaoBaseISS_Item() As UAUADODB.Field
			Get
				Return Me._ValDeducaoBaseISS_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._ValDeducaoBaseISS_Item = Value
			End Set
		End Property
		Public Property ValDeducaoBaseINSS_Item() As UAUADODB.Field
			Get
				Return Me._ValDeducaoBaseINSS_Item
			End Get
			Set(Value As UAUADODB.Field)
				Me._ValDeducaoBaseINSS_Item = Value
			End Set
		End Property


	''' <summary>
	''' Backing fields for the slots above; each starts as Nothing.
	''' </summary>
	Private _Empresa_Item As UAUADODB.Field
	Private _Contrato_Item As UAUADODB.Field
	Private _CodMed_Item As UAUADODB.Field
	Private _Ins_Item As UAUADODB.Field
	Private _Qtde_Item As UAUADODB.Field
	Private _PrecoUnit_Item As UAUADODB.Field
	Private _Unid_Item As UAUADODB.Field
	Private _Reaj_item As UAUADODB.Field
	Private _Desc_Item As UAUADODB.Field
	Private _ValDiferenca_Item As UAUADODB.Field
	Private _Total_Item As UAUADODB.Field
	Private _ItensCont_Item As UAUADODB.Field
	Private _ValDeducaoBaseISS_Item As UAUADODB.Field
	Private _ValDeducaoBaseINSS_Item As UAUADODB.Field


	End Class

		''' <summary>
		''' Wraps one JoinParameter and offers per-column join conditions on ItensMedicao. The
		''' column properties cache what TearOff returns, and TearOff itself reuses any condition
		''' already stored under the same key in JoinConditions, so repeated access never adds a
		''' second condition for a column even across separate JoinClause wrappers, which JoinsProxy
		''' creates on every lookup.
		''' </summary>
		<ComVisible(false)> Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub

			''' <summary>
			''' Created lazily once per JoinClause and bound to the wrapped JoinParameter, not to
			''' this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					if _tearOff Is Nothing then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					end if

					return _tearOff
				End Get
			End Property

			''' <summary>
			''' Delegates to the wrapped JoinParameter; the column is added as a result column from
			''' the joined table.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)

				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

			End Sub

			''' <summary>
			''' Delegates to the wrapped JoinParameter to empty its result column list.
			''' </summary>
			Public Sub ClearResultColumn()

				_joinparameter.ClearResultColumnFromJoinedTable()

			End Sub

			''' <summary>
			''' Clears the JoinParameter's condition dictionary and all cached conditions together,
			''' so the next column access creates a new condition instead of returning one no longer
			''' held by the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()

				_joinparameter.JoinConditions.Clear()
				_Empresa_Item_J = Nothing
				_Contrato_Item_J = Nothing
				_CodMed_Item_J = Nothing
				_Ins_Item_J = Nothing
				_Qtde_Item_J = Nothing
				_PrecoUnit_Item_J = Nothing
				_Unid_Item_J = Nothing
				_Reaj_item_J = Nothing
				_Desc_Item_J = Nothing
				_ValDiferenca_Item_J = Nothing
				_Total_Item_J = Nothing
				_ItensCont_Item_J = Nothing
				_ValDeducaoBaseISS_Item_J = Nothing
				_ValDeducaoBaseINSS_Item_J = Nothing

			End Sub

			''' <summary>
			''' Adds or reuses a join condition for an arbitrary column parameter. The key is the
			''' parameter name without "@", qualified by the other clause's alias when
			''' FromJoinClause is given, and an existing condition under that key is returned
			''' unchanged, so the Operand argument only applies when a new condition is created.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
				ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim conditionColumnName As String
				' Example: with no FromJoinClause and Parameters.Contrato_Item, the key is
				' "Contrato_Item"; with a FromJoinClause whose JoinedAlias is "M", it is
				' "[M].[Contrato_Item]".
				If FromJoinClause Is Nothing Then
					conditionColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					conditionColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				Dim clause As JoinCondition
				If Me._joinparameter.JoinConditions.ContainsKey(conditionColumnName) Then

					clause = Me._joinparameter.JoinConditions(conditionColumnName)

				Else

					' Conditions created here pass "" and two Nothing values, while the TearOff
					' conditions pass "ItensMedicao" as their last argument.
					clause = New JoinCondition(conditionColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(clause)

				End If

				Return clause

			End Function

			''' <summary>
			''' First access goes through TearOff, which reuses or creates the condition in the
			''' JoinParameter; the result is cached until ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property Empresa_Item() As JoinCondition
				Get
					If _Empresa_Item_J Is Nothing Then
						_Empresa_Item_J = TearOff.Empresa_Item
					End If
					Return _Empresa_Item_J
				End Get
			End Property

			Public ReadOnly Property Contrato_Item() As JoinCondition
				Get
					If _Contrato_Item_J Is Nothing Then
						_Contrato_Item_J = TearOff.Contrato_Item
					End If
					Return _Contrato_Item_J
				End Get
			End Property

			Public ReadOnly Property CodMed_Item() As JoinCondition
				Get
					If _CodMed_Item_J Is Nothing Then
						_CodMed_Item_J = TearOff.CodMed_Item
					End If
					Return _CodMed_Item_J
				End Get
			End Property

			Public ReadOnly Property Ins_Item() As JoinCondition
				Get
					If _Ins_Item_J Is Nothing Then
						_Ins_Item_J = TearOff.Ins_Item
					End If
					Return _Ins_Item_J
				End Get
			End Property

			Public ReadOnly Property Qtde_Item() As JoinCondition
				Get
					If _Qtde_Item_J Is Nothing Then
						_Qtde_Item_J = TearOff.Qtde_Item
					End If
					Return _Qtde_Item_J
				End Get
			End Property

			Public ReadOnly Property PrecoUnit_Item() As JoinCondition
				Get
					If _PrecoUnit_Item_J Is Nothing Then
						_PrecoUnit_Item_J = TearOff.PrecoUnit_Item
					End If
					Return _PrecoUnit_Item_J
				End Get
			End Property

			Public ReadOnly Property Unid_Item() As JoinCondition
				Get
					If _Unid_Item_J Is Nothing Then
						_Unid_Item_J = TearOff.Unid_Item
					End If
					Return _Unid_Item_J
				End Get
			End Property

			Public ReadOnly Property Reaj_item() As JoinCondition
				Get
					If _Reaj_item_J Is Nothing Then
						_Reaj_item_J = TearOff.Reaj_item
					End If
					Return _Reaj_item_J
				End Get
			End Property

			Public ReadOnly Property Desc_Item() As JoinCondition
				Get
					If _Desc_Item_J Is Nothing Then
						_Desc_Item_J = TearOff.Desc_Item
					End If
					Return _Desc_Item_J
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As JoinCondition
				Get
					If _ValDiferenca_Item_J Is Nothing Then
						_ValDiferenca_Item_J = TearOff.ValDiferenca_Item
					End If
					Return _ValDiferenca_Item_J
				End Get
			End Property

			Public ReadOnly Property Total_Item() As JoinCondition
				Get
					If _Total_Item_J Is Nothing Then
						_Total_Item_J = TearOff.Total_Item
					End If
					Return _Total_Item_J
				End Get
			End Property

			Public ReadOnly Property ItensCont_Item() As JoinCondition
				Get
					If _ItensCont_Item_J Is Nothing Then
						_ItensCont_Item_J = TearOff.ItensCont_Item
					End If
					Return _ItensCont_Item_J
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseISS_Item() As JoinCondition
				Get
					If _ValDeducaoBaseISS_Item_J Is Nothing Then
						_ValDeducaoBaseISS_Item_J = TearOff.ValDeducaoBaseISS_Item
					End If
					Return _ValDeducaoBaseISS_Item_J
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseINSS_Item() As JoinCondition
				Get
					If _ValDeducaoBaseINSS_Item_J Is Nothing Then
						_ValDeducaoBaseINSS_Item_J = TearOff.ValDeducaoBaseINSS_Item
					End If
					Return _ValDeducaoBaseINSS_Item_J
				End Get
			End Property

			''' <summary>
			''' Per-wrapper caches; since JoinsProxy returns a new JoinClause on every lookup, these
			''' start empty for each lookup.
			''' </summary>
			Private _Empresa_Item_J As JoinCondition = Nothing
			Private _Contrato_Item_J As JoinCondition = Nothing
			Private _CodMed_Item_J As JoinCondition = Nothing
			Private _Ins_Item_J As JoinCondition = Nothing
			Private _Qtde_Item_J As JoinCondition = Nothing
			Private _PrecoUnit_Item_J As JoinCondition = Nothing
			Private _Unid_Item_J As JoinCondition = Nothing
			Private _Reaj_item_J As JoinCondition = Nothing
			Private _Desc_Item_J As JoinCondition = Nothing
			Private _ValDiferenca_Item_J As JoinCondition = Nothing
			Private _Total_Item_J As JoinCondition = Nothing
			Private _ItensCont_Item_J As JoinCondition = Nothing
			Private _ValDeducaoBaseISS_Item_J As JoinCondition = Nothing
			Private _ValDeducaoBaseINSS_Item_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join; both this clause and its tear-off read and write its JoinConditions
		''' dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Condition factory keyed by bare column name. Each getter returns the condition already
		''' stored under that name or creates one with Operand.Equal and table name "ItensMedicao"
		''' and adds it, which keeps one condition per column in the JoinParameter.
		''' </summary>
		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub


			Public ReadOnly Property Empresa_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					' The dictionary key equals the column name, the same string the new
					' JoinCondition is created with.
					If _clause.JoinConditions.ContainsKey("Empresa_Item") Then
						where = _clause.JoinConditions("Empresa_Item")
					Else
						where = New JoinCondition("Empresa_Item", Parameters.Empresa_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Contrato_Item") Then
						where = _clause.JoinConditions("Contrato_Item")
					Else
						where = New JoinCondition("Contrato_Item", Parameters.Contrato_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodMed_Item") Then
						where = _clause.JoinConditions("CodMed_Item")
					Else
						where = New JoinCondition("CodMed_Item", Parameters.CodMed_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Ins_Item") Then
						where = _clause.JoinConditions("Ins_Item")
					Else
						where = New JoinCondition("Ins_Item", Parameters.Ins_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Qtde_Item") Then
						where = _clause.JoinConditions("Qtde_Item")
					Else
						where = New JoinCondition("Qtde_Item", Parameters.Qtde_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoUnit_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PrecoUnit_Item") Then
						where = _clause.JoinConditions("PrecoUnit_Item")
					Else
						where = New JoinCondition("PrecoUnit_Item", Parameters.PrecoUnit_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Unid_Item") Then
						where = _clause.JoinConditions("Unid_Item")
					Else
						where = New JoinCondition("Unid_Item", Parameters.Unid_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Reaj_item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Reaj_item") Then
						where = _clause.JoinConditions("Reaj_item")
					Else
						where = New JoinCondition("Reaj_item", Parameters.Reaj_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Desc_Item") Then
						where = _clause.JoinConditions("Desc_Item")
					Else
						where = New JoinCondition("Desc_Item", Parameters.Desc_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValDiferenca_Item") Then
						where = _clause.JoinConditions("ValDiferenca_Item")
					Else
						where = New JoinCondition("ValDiferenca_Item", Parameters.ValDiferenca_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Total_Item") Then
						where = _clause.JoinConditions("Total_Item")
					Else
						where = New JoinCondition("Total_Item", Parameters.Total_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ItensCont_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ItensCont_Item") Then
						where = _clause.JoinConditions("ItensCont_Item")
					Else
						where = New JoinCondition("ItensCont_Item", Parameters.ItensCont_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseISS_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValDeducaoBaseISS_Item") Then
						where = _clause.JoinConditions("ValDeducaoBaseISS_Item")
					Else
						where = New JoinCondition("ValDeducaoBaseISS_Item", Parameters.ValDeducaoBaseISS_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDeducaoBaseINSS_Item() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValDeducaoBaseINSS_Item") Then
						where = _clause.JoinConditions("ValDeducaoBaseINSS_Item")
					Else
						where = New JoinCondition("ValDeducaoBaseINSS_Item", Parameters.ValDeducaoBaseINSS_Item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensMedicao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The wrapped JoinParameter shared with the owning JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		End Class

	''' <summary>
	''' The join list handed to Query by the Joins property; indexing it by alias returns a
	''' JoinClause over the stored JoinParameter.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
	Inherits ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause on every call when the alias is present, so cached conditions
		''' do not carry over between lookups; the underlying JoinParameter does keep them.
		''' </summary>
		Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					return new JoinClause( MyBase.Item(JoinedAlias) )
				Else
					' An unknown alias returns Nothing rather than throwing, so callers must check
					' the result before using it.
					return Nothing
				End If
			End Get
		End Property
	End Class

End Class
