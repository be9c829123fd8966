' Maps the PendenciaFinanceiraHCMPagamento table to an entity whose typed and text properties read
' and write the current row, and whose Info overloads copy values between that row and a
' PendenciaFinanceiraHCMPagamentoInfo. Loads build SQL text, with CriaDeclaracaoParametros output
' placed ahead of the SELECT, and hand it to LoadFromSql. Inserts, updates and deletes are built
' as Command objects whose parameters all come from the nested Parameters class, in the order
' CreateParameters fixes. Where, Aggregate and Joins are created lazily and feed conditions into
' the entity's Query, each with cached per-column properties next to tear-offs that add a new
' entry on every read. The strings in ColumnNames, PendenciaFinanceiraHCMPagamentoColumnNames, the
' Parameters names without "@" and the property literals must all agree, because commands, null
' checks and join lookups match columns by these strings.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Parametros.ParametroService
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text

''' <summary>
''' Base entity for the PendenciaFinanceiraHCMPagamento table. It is MustInherit, so instances
''' come from a subclass such as the PendenciaFinanceiraHCMPagamento used in Delete. It holds
''' the loaded rows, typed and text column access, the where, aggregate and join builders, and
''' the copying to and from PendenciaFinanceiraHCMPagamentoInfo.
''' </summary>
Public MustInherit Class _PendenciaFinanceiraHCMPagamento
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity, created with it. Every typed property hands its slot from here to
	''' GetField together with the literal column name. Adding a column therefore means adding a
	''' slot here, a typed property and a text property, all using the same name, plus entries in
	''' the Parameters and column-name classes.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Runs for every subclass instance before any statement can be built, since LoadAll,
	''' LoadByPrimaryKey, the three command builders and the where tear-offs all read QuerySource
	''' when they run.
	''' </summary>
	Public Sub New() 
		' Table name used by every statement built here. LoadAll inserts it without brackets
		' while the others bracket it, so it must stay a name that needs no quoting.
		Me.QuerySource = "PendenciaFinanceiraHCMPagamento"
	End Sub

'=================================================================
'  Public Overrides Sub AddNew()
'=================================================================
'
'=================================================================
	Public Overrides Sub AddNew()
		' Only forwards to the base. The AddNew(info) overload calls MyBase.AddNew directly, not
		' this override, so extra work placed here would not run for rows added from an Info
		' object.
		MyBase.AddNew()

	End Sub

'=================================================================
'  	Public Function LoadAll() As Boolean
'=================================================================
'  Loads all of the records in the database, and sets the currency
'  to the first row
'=================================================================
	Public Function LoadAll() As Boolean

		' Left as Nothing rather than an empty ListDictionary, so LoadFromSql receives no
		' parameter collection for this unfiltered read.
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing


    	' No parameters are passed, so nothing is placed ahead of the SELECT. The result is
    	' whatever MyBase.LoadFromSql returns.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

'=================================================================
'  	Public Overridable Overloads Function LoadByPrimaryKey()  As Boolean
'=================================================================
'  Loads a single row of via the primary key
'=================================================================
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_pfhp As Integer) As Boolean

		' Maps each Parameter object to its value. The same dictionary feeds both
		' CriaDeclaracaoParametros and LoadFromSql, so the text placed ahead of the SELECT and the
		' values passed with the statement come from one source and cannot drift apart.
		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		' Stays empty while _Sql is assembled and receives the key condition only afterwards, so
		' the two halves are joined in the final call.
		Dim _WhereString As String = ""

		' The dictionary key is a Parameter named "@Num_pfhp" from the Parameters class and the
		' value is the caller's integer. Example: passing 42 loads the row whose Num_pfhp is 42,
		' if it exists.
		parameters.Add(_PendenciaFinanceiraHCMPagamento.Parameters.Num_pfhp, Num_pfhp)

		Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' _WhereString is still empty here, so _Sql ends in "WHERE ". The key condition joins
		' the text only in the return statement. The text from CriaDeclaracaoParametros goes
		' ahead of the SELECT.
		_Sql = _Sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString

				' GetWherePrimaryKey is built from GetPrimaryKeyFields, so the one parameter
				' added above must stay the only key column.
				_WhereString += Me.GetWherePrimaryKey()
   
		' Joining _Sql and _WhereString completes the WHERE clause. Dropping either half
		' leaves a bare "WHERE" in the statement.
		Return MyBase.LoadFromSql(_Sql + _WhereString, parameters, CommandTypeEnum.adCmdText)

	End Function

   	''' <summary>
   	''' Backing field for ColumnNamesCOM. It is Nothing until the first call and then shared by
   	''' every later caller of this entity.
   	''' </summary>
   	Private _z As PendenciaFinanceiraHCMPagamentoColumnNames
   
   	''' <summary>
   	''' Creates the COM column-name object on the first call and returns that same instance
   	''' afterwards.
   	''' </summary>
   	Public Function ColumnNamesCOM() As PendenciaFinanceiraHCMPagamentoColumnNames
   
   		If _z Is Nothing Then
   			_z = New PendenciaFinanceiraHCMPagamentoColumnNames()
   		End If
   
   		Return _z
   
   	End Function	
   
	''' <summary>
	''' Typed access to the current row. The literal name and the Me.fields entry must name the
	''' same column, and the literal must match ColumnNames and the Parameters name without "@".
	''' </summary>
	Public Overridable Property Num_pfhp As Integer
		Get
			' Reads pass the Field slot and the literal to GetField and hand the result to
			' GetInteger; the setter mirrors this through SetInteger. Every Integer column below
			' follows the same pattern.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_pfhp, "Num_pfhp"))
		End Get
		Set
			' Num_pfhp is the identity key. GetInsertCommand leaves it out of the INSERT column
			' list, so a value written here before an insert does not become the stored key.
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_pfhp, "Num_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Plain Integer column, bound as an Int parameter in inserts and updates. It can be set to
	''' NULL only through s_NumPfh_pfhp or SetColumnNull, since this typed setter always takes an
	''' Integer.
	''' </summary>
	Public Overridable Property NumPfh_pfhp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPfh_pfhp, "NumPfh_pfhp"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPfh_pfhp, "NumPfh_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Integer pattern as NumPfh_pfhp. Its ColumnNames constant also keys its join condition,
	''' so renaming the literal without the constant and the parameter breaks both the null checks
	''' and the join lookups.
	''' </summary>
	Public Overridable Property NumPfhr_pfhp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPfhr_pfhp, "NumPfhr_pfhp"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPfhr_pfhp, "NumPfhr_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Short pairs with the SmallInt parameter, so values run from -32768 to 32767.
	''' EmpresaBanco_pfhp and NumeroBanco_pfhp follow the same rule.
	''' </summary>
	Public Overridable Property EmpresaProc_pfhp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc_pfhp, "EmpresaProc_pfhp"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc_pfhp, "EmpresaProc_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' String column with no length check in the property itself. The only size shown is the
	''' VarChar length of 5 on its parameter in the Parameters class, so a longer value is not
	''' rejected at this point.
	''' </summary>
	Public Overridable Property ObraProc_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_pfhp, "ObraProc_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_pfhp, "ObraProc_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column whose text twin s_NumProc_pfhp converts text through SetIntegerAsString
	''' before this setter runs, so any override here sees both typed and text writes.
	''' </summary>
	Public Overridable Property NumProc_pfhp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_pfhp, "NumProc_pfhp"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_pfhp, "NumProc_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' The Info copies in AddNew(info) and GetInfoData read and write this property with no
	''' IsColumnNull check, so they run even when the column holds NULL, unlike the guarded copies
	''' of most other columns.
	''' </summary>
	Public Overridable Property CodForn_pfhp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_pfhp, "CodForn_pfhp"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_pfhp, "CodForn_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column, copied to and from Info only when it is not NULL. Its parameter is appended
	''' right after CodForn_pfhp in CreateParameters.
	''' </summary>
	Public Overridable Property EmpresaBanco_pfhp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaBanco_pfhp, "EmpresaBanco_pfhp"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaBanco_pfhp, "EmpresaBanco_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Short pattern as EmpresaBanco_pfhp. CreateParameters appends it between
	''' EmpresaBanco_pfhp and ContaBanco_pfhp, which fixes the position of its "?" marker in the
	''' INSERT.
	''' </summary>
	Public Overridable Property NumeroBanco_pfhp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumeroBanco_pfhp, "NumeroBanco_pfhp"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumeroBanco_pfhp, "NumeroBanco_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 20 by its parameter; like the other string columns, the length is not
	''' enforced in this property.
	''' </summary>
	Public Overridable Property ContaBanco_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ContaBanco_pfhp, "ContaBanco_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ContaBanco_pfhp, "ContaBanco_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 25 by its parameter. An empty string can be stored through this typed
	''' property but not through s_ConvenioConta_pfhp, which turns "" into NULL.
	''' </summary>
	Public Overridable Property ConvenioConta_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ConvenioConta_pfhp, "ConvenioConta_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ConvenioConta_pfhp, "ConvenioConta_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 20 by its parameter, the same size as ContaBanco_pfhp.
	''' </summary>
	Public Overridable Property TipoChq_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoChq_pfhp, "TipoChq_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.TipoChq_pfhp, "TipoChq_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 15 by its parameter, the shortest string column after ObraProc_pfhp.
	''' </summary>
	Public Overridable Property FormaPgto_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.FormaPgto_pfhp, "FormaPgto_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.FormaPgto_pfhp, "FormaPgto_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter, so only 0 to 255 fits.
	''' </summary>
	Public Overridable Property TipoPgto_pfhp As Byte
		Get
			' Uses GetByte and SetByte, the only Byte pair in the class, so the 0 to 255 range
			' applies to reads and writes alike.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPgto_pfhp, "TipoPgto_pfhp"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoPgto_pfhp, "TipoPgto_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column whose Info copies are guarded by IsColumnNull, so a NULL here leaves the info
	''' field untouched in GetInfoData.
	''' </summary>
	Public Overridable Property Grupo_pfhp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Grupo_pfhp, "Grupo_pfhp"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Grupo_pfhp, "Grupo_pfhp"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 30 by its parameter, the widest string column in this table.
	''' </summary>
	Public Overridable Property NossoNumero_pfhp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NossoNumero_pfhp, "NossoNumero_pfhp"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.NossoNumero_pfhp, "NossoNumero_pfhp"), Value)
		End Set
	End Property

	
	''' <summary>
	''' Text view of the column: NULL reads as String.Empty, and String.Empty writes NULL.
	''' </summary>
	Public Overridable Property s_Num_pfhp As String
		Get
			' IsColumnNull is asked by column name, not by Field slot, so this literal must equal
			' the one passed to GetField below or the null check and the read would look at
			' different columns.
			If MyBase.IsColumnNull("Num_pfhp") Then
				Return String.Empty
			Else
				' Reached only for a non-NULL value, so GetIntegerAsString never receives a NULL
				' column from this getter.
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_pfhp, "Num_pfhp"))
			End If
		End Get

		Set
			' VB treats a Nothing string as equal to String.Empty, so assigning either Nothing
			' or "" stores NULL. Any other text goes through SetIntegerAsString before the
			' typed property, so its parsing rules apply.
			If String.Empty = value Then
				' Writes NULL directly, bypassing the typed setter and therefore any subclass
				' override of Num_pfhp.
				MyBase.SetColumnNull("Num_pfhp")
			Else
				' Goes through Me.Num_pfhp rather than SetInteger, so a subclass override of the
				' typed property also sees values that arrive as text.
				Me.Num_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Same NULL-to-empty mapping as s_Num_pfhp, applied to NumPfh_pfhp: NULL reads as "", and ""
	''' or Nothing writes NULL.
	''' </summary>
	Public Overridable Property s_NumPfh_pfhp As String
		Get
			If MyBase.IsColumnNull("NumPfh_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPfh_pfhp, "NumPfh_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NumPfh_pfhp")
			Else
				Me.NumPfh_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumPfhr_pfhp As String
		Get
			If MyBase.IsColumnNull("NumPfhr_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPfhr_pfhp, "NumPfhr_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NumPfhr_pfhp")
			Else
				Me.NumPfhr_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Backed by a Short, so text naming a number outside -32768 to 32767, such as "40000", cannot
	''' be held by the typed property this setter feeds.
	''' </summary>
	Public Overridable Property s_EmpresaProc_pfhp As String
		Get
			If MyBase.IsColumnNull("EmpresaProc_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaProc_pfhp, "EmpresaProc_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaProc_pfhp")
			Else
				Me.EmpresaProc_pfhp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Text view of a string column. Values pass through GetStringAsString and SetStringAsString
	''' rather than being assigned as is, and "" always means NULL here.
	''' </summary>
	Public Overridable Property s_ObraProc_pfhp As String
		Get
			If MyBase.IsColumnNull("ObraProc_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_pfhp, "ObraProc_pfhp"))
			End If
		End Get

		Set
			' Because "" maps to NULL, this property can never store an empty string, and
			' reading "" cannot tell NULL from a stored empty value. Use ObraProc_pfhp when
			' the difference matters. The same holds for every string column's text property.
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraProc_pfhp")
			Else
				Me.ObraProc_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumProc_pfhp As String
		Get
			If MyBase.IsColumnNull("NumProc_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_pfhp, "NumProc_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NumProc_pfhp")
			Else
				Me.NumProc_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' CodForn_pfhp can be set to NULL through this property even though the Info copies read and
	''' write it without a null check.
	''' </summary>
	Public Overridable Property s_CodForn_pfhp As String
		Get
			If MyBase.IsColumnNull("CodForn_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_pfhp, "CodForn_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("CodForn_pfhp")
			Else
				Me.CodForn_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_EmpresaBanco_pfhp As String
		Get
			If MyBase.IsColumnNull("EmpresaBanco_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaBanco_pfhp, "EmpresaBanco_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaBanco_pfhp")
			Else
				Me.EmpresaBanco_pfhp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumeroBanco_pfhp As String
		Get
			If MyBase.IsColumnNull("NumeroBanco_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumeroBanco_pfhp, "NumeroBanco_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NumeroBanco_pfhp")
			Else
				Me.NumeroBanco_pfhp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_ContaBanco_pfhp As String
		Get
			If MyBase.IsColumnNull("ContaBanco_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaBanco_pfhp, "ContaBanco_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("ContaBanco_pfhp")
			Else
				Me.ContaBanco_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_ConvenioConta_pfhp As String
		Get
			If MyBase.IsColumnNull("ConvenioConta_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ConvenioConta_pfhp, "ConvenioConta_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("ConvenioConta_pfhp")
			Else
				Me.ConvenioConta_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_TipoChq_pfhp As String
		Get
			If MyBase.IsColumnNull("TipoChq_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoChq_pfhp, "TipoChq_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoChq_pfhp")
			Else
				Me.TipoChq_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_FormaPgto_pfhp As String
		Get
			If MyBase.IsColumnNull("FormaPgto_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.FormaPgto_pfhp, "FormaPgto_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("FormaPgto_pfhp")
			Else
				Me.FormaPgto_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Backed by a Byte, so text such as "256" or "-1" falls outside 0 to 255 and cannot be held by
	''' the typed property.
	''' </summary>
	Public Overridable Property s_TipoPgto_pfhp As String
		Get
			If MyBase.IsColumnNull("TipoPgto_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoPgto_pfhp, "TipoPgto_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoPgto_pfhp")
			Else
				Me.TipoPgto_pfhp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_Grupo_pfhp As String
		Get
			If MyBase.IsColumnNull("Grupo_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Grupo_pfhp, "Grupo_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Grupo_pfhp")
			Else
				Me.Grupo_pfhp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Last text property. Each of the 16 columns has exactly one typed property and one text
	''' property, and both use the same literal name.
	''' </summary>
	Public Overridable Property s_NossoNumero_pfhp As String
		Get
			If MyBase.IsColumnNull("NossoNumero_pfhp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NossoNumero_pfhp, "NossoNumero_pfhp"))
			End If
		End Get

		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NossoNumero_pfhp")
			Else
				Me.NossoNumero_pfhp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#Region "WhereParameter TearOff's"
	''' <summary>
	''' Builds where conditions on the owning entity's query. The Where property gives one
	''' instance per entity.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class WhereClause

		''' <summary>
		''' The entity is kept for the life of the clause. Each tear-off read uses its Query and
		''' QuerySource at that moment, not values captured here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first use. Its properties add a fresh condition
		''' on every read, unlike the cached properties on WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created lazily and kept, so the cached properties below and direct TearOff users
				' share one tear-off instance.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's class"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Holds the clause only to reach its private _entity; the tear-off keeps no conditions
			''' of its own and can be recreated without loss.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a new WhereParameter and adds it to the entity's query. Reading
			''' TearOff.Num_pfhp twice therefore adds two conditions on the column, for example
			''' a lower and an upper bound.
			''' </summary>
			Public ReadOnly Property Num_pfhp() As WhereParameter
				Get
					' Every condition starts with Operand.Equal on this column, named by the
					' ColumnNames constant and bound through the Parameters entry for the same
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pfhp, Parameters.Num_pfhp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property, even
					' from a debugger watch window, adds another condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPfh_pfhp() As WhereParameter
				Get
					' Same pattern as Num_pfhp for NumPfh_pfhp. Each of the 16 tear-off properties
					' differs only in the column constant and parameter it names.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPfh_pfhp, Parameters.NumPfh_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPfhr_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPfhr_pfhp, Parameters.NumPfhr_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_pfhp, Parameters.EmpresaProc_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_pfhp, Parameters.ObraProc_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_pfhp, Parameters.NumProc_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_pfhp, Parameters.CodForn_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaBanco_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaBanco_pfhp, Parameters.EmpresaBanco_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroBanco_pfhp, Parameters.NumeroBanco_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_pfhp, Parameters.ContaBanco_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConvenioConta_pfhp, Parameters.ConvenioConta_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoChq_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoChq_pfhp, Parameters.TipoChq_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormaPgto_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FormaPgto_pfhp, Parameters.FormaPgto_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_pfhp, Parameters.TipoPgto_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Grupo_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Grupo_pfhp, Parameters.Grupo_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_pfhp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NossoNumero_pfhp, Parameters.NossoNumero_pfhp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so repeated use of Where.Num_pfhp refines a single
		''' condition instead of adding more. The cache lasts until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_pfhp() As WhereParameter 
			Get
				' Only the first read goes to the tear-off and adds a condition; every later read
				' returns the same cached condition until WhereClauseReset clears it.
				If _Num_pfhp_W Is Nothing Then
					_Num_pfhp_W = TearOff.Num_pfhp
				End If
				Return _Num_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumPfh_pfhp() As WhereParameter 
			Get
				If _NumPfh_pfhp_W Is Nothing Then
					_NumPfh_pfhp_W = TearOff.NumPfh_pfhp
				End If
				Return _NumPfh_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumPfhr_pfhp() As WhereParameter 
			Get
				If _NumPfhr_pfhp_W Is Nothing Then
					_NumPfhr_pfhp_W = TearOff.NumPfhr_pfhp
				End If
				Return _NumPfhr_pfhp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_pfhp() As WhereParameter 
			Get
				If _EmpresaProc_pfhp_W Is Nothing Then
					_EmpresaProc_pfhp_W = TearOff.EmpresaProc_pfhp
				End If
				Return _EmpresaProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_pfhp() As WhereParameter 
			Get
				If _ObraProc_pfhp_W Is Nothing Then
					_ObraProc_pfhp_W = TearOff.ObraProc_pfhp
				End If
				Return _ObraProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pfhp() As WhereParameter 
			Get
				If _NumProc_pfhp_W Is Nothing Then
					_NumProc_pfhp_W = TearOff.NumProc_pfhp
				End If
				Return _NumProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property CodForn_pfhp() As WhereParameter 
			Get
				If _CodForn_pfhp_W Is Nothing Then
					_CodForn_pfhp_W = TearOff.CodForn_pfhp
				End If
				Return _CodForn_pfhp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_pfhp() As WhereParameter 
			Get
				If _EmpresaBanco_pfhp_W Is Nothing Then
					_EmpresaBanco_pfhp_W = TearOff.EmpresaBanco_pfhp
				End If
				Return _EmpresaBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pfhp() As WhereParameter 
			Get
				If _NumeroBanco_pfhp_W Is Nothing Then
					_NumeroBanco_pfhp_W = TearOff.NumeroBanco_pfhp
				End If
				Return _NumeroBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pfhp() As WhereParameter 
			Get
				If _ContaBanco_pfhp_W Is Nothing Then
					_ContaBanco_pfhp_W = TearOff.ContaBanco_pfhp
				End If
				Return _ContaBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_pfhp() As WhereParameter 
			Get
				If _ConvenioConta_pfhp_W Is Nothing Then
					_ConvenioConta_pfhp_W = TearOff.ConvenioConta_pfhp
				End If
				Return _ConvenioConta_pfhp_W
			End Get
		End Property

		Public ReadOnly Property TipoChq_pfhp() As WhereParameter 
			Get
				If _TipoChq_pfhp_W Is Nothing Then
					_TipoChq_pfhp_W = TearOff.TipoChq_pfhp
				End If
				Return _TipoChq_pfhp_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_pfhp() As WhereParameter 
			Get
				If _FormaPgto_pfhp_W Is Nothing Then
					_FormaPgto_pfhp_W = TearOff.FormaPgto_pfhp
				End If
				Return _FormaPgto_pfhp_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_pfhp() As WhereParameter 
			Get
				If _TipoPgto_pfhp_W Is Nothing Then
					_TipoPgto_pfhp_W = TearOff.TipoPgto_pfhp
				End If
				Return _TipoPgto_pfhp_W
			End Get
		End Property

		Public ReadOnly Property Grupo_pfhp() As WhereParameter 
			Get
				If _Grupo_pfhp_W Is Nothing Then
					_Grupo_pfhp_W = TearOff.Grupo_pfhp
				End If
				Return _Grupo_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NossoNumero_pfhp() As WhereParameter 
			Get
				If _NossoNumero_pfhp_W Is Nothing Then
					_NossoNumero_pfhp_W = TearOff.NossoNumero_pfhp
				End If
				Return _NossoNumero_pfhp_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, parallel to the properties above. A new column needs a slot
		''' here and a matching reset line in WhereClauseReset, or its cache would survive a reset.
		''' </summary>
		Private _Num_pfhp_W As WhereParameter = Nothing
		Private _NumPfh_pfhp_W As WhereParameter = Nothing
		Private _NumPfhr_pfhp_W As WhereParameter = Nothing
		Private _EmpresaProc_pfhp_W As WhereParameter = Nothing
		Private _ObraProc_pfhp_W As WhereParameter = Nothing
		Private _NumProc_pfhp_W As WhereParameter = Nothing
		Private _CodForn_pfhp_W As WhereParameter = Nothing
		Private _EmpresaBanco_pfhp_W As WhereParameter = Nothing
		Private _NumeroBanco_pfhp_W As WhereParameter = Nothing
		Private _ContaBanco_pfhp_W As WhereParameter = Nothing
		Private _ConvenioConta_pfhp_W As WhereParameter = Nothing
		Private _TipoChq_pfhp_W As WhereParameter = Nothing
		Private _FormaPgto_pfhp_W As WhereParameter = Nothing
		Private _TipoPgto_pfhp_W As WhereParameter = Nothing
		Private _Grupo_pfhp_W As WhereParameter = Nothing
		Private _NossoNumero_pfhp_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached parameters and flushing the query must happen together. A cache
		''' kept after the flush would return a parameter the query no longer holds. A flush
		''' without clearing would stop later reads from adding the condition again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each slot is cleared so the next read of the matching property adds a fresh
			' condition after the flush below.
			_Num_pfhp_W = Nothing
			_NumPfh_pfhp_W = Nothing
			_NumPfhr_pfhp_W = Nothing
			_EmpresaProc_pfhp_W = Nothing
			_ObraProc_pfhp_W = Nothing
			_NumProc_pfhp_W = Nothing
			_CodForn_pfhp_W = Nothing
			_EmpresaBanco_pfhp_W = Nothing
			_NumeroBanco_pfhp_W = Nothing
			_ContaBanco_pfhp_W = Nothing
			_ConvenioConta_pfhp_W = Nothing
			_TipoChq_pfhp_W = Nothing
			_FormaPgto_pfhp_W = Nothing
			_TipoPgto_pfhp_W = Nothing
			_Grupo_pfhp_W = Nothing
			_NossoNumero_pfhp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once in the constructor; the tear-off reaches it through _clause._entity to find the
		''' query and table name.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff. WhereClauseReset leaves it in place because it holds no
		''' conditions.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first use and reused afterwards, so every caller shares the same cached
	''' parameters.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on first read with Me as the entity, so the clause writes into this entity's
			' own Query.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Where is first read and never replaced afterwards, so its caches live until
	''' WhereClauseReset clears them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing		
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class AggregateClause

		''' <summary>
		''' Keeps the entity whose Query receives the aggregates added by the tear-off.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per clause, the same lazy pattern as the where tear-off.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read adds a new AggregateParameter to the query, like the where tear-off.
			''' </summary>
			Public ReadOnly Property Num_pfhp() As AggregateParameter
				Get
					' The local is named where but holds an AggregateParameter built from the
					' column name and the column's parameter, with no operand.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pfhp, Parameters.Num_pfhp)
					' Unlike the where tear-off, no QuerySource is passed; the aggregate goes
					' straight into the query's aggregate list.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPfh_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPfh_pfhp, Parameters.NumPfh_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPfhr_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPfhr_pfhp, Parameters.NumPfhr_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_pfhp, Parameters.EmpresaProc_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_pfhp, Parameters.ObraProc_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_pfhp, Parameters.NumProc_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_pfhp, Parameters.CodForn_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaBanco_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaBanco_pfhp, Parameters.EmpresaBanco_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroBanco_pfhp, Parameters.NumeroBanco_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_pfhp, Parameters.ContaBanco_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConvenioConta_pfhp, Parameters.ConvenioConta_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoChq_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoChq_pfhp, Parameters.TipoChq_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormaPgto_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FormaPgto_pfhp, Parameters.FormaPgto_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_pfhp, Parameters.TipoPgto_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Grupo_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Grupo_pfhp, Parameters.Grupo_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_pfhp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NossoNumero_pfhp, Parameters.NossoNumero_pfhp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached so repeated reads configure one aggregate per column until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_pfhp() As AggregateParameter 
			Get
				' The first read adds the aggregate through the tear-off; later reads return the
				' same object until AggregateClauseReset.
				If _Num_pfhp_W Is Nothing Then
					_Num_pfhp_W = TearOff.Num_pfhp
				End If
				Return _Num_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumPfh_pfhp() As AggregateParameter 
			Get
				If _NumPfh_pfhp_W Is Nothing Then
					_NumPfh_pfhp_W = TearOff.NumPfh_pfhp
				End If
				Return _NumPfh_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumPfhr_pfhp() As AggregateParameter 
			Get
				If _NumPfhr_pfhp_W Is Nothing Then
					_NumPfhr_pfhp_W = TearOff.NumPfhr_pfhp
				End If
				Return _NumPfhr_pfhp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_pfhp() As AggregateParameter 
			Get
				If _EmpresaProc_pfhp_W Is Nothing Then
					_EmpresaProc_pfhp_W = TearOff.EmpresaProc_pfhp
				End If
				Return _EmpresaProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_pfhp() As AggregateParameter 
			Get
				If _ObraProc_pfhp_W Is Nothing Then
					_ObraProc_pfhp_W = TearOff.ObraProc_pfhp
				End If
				Return _ObraProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pfhp() As AggregateParameter 
			Get
				If _NumProc_pfhp_W Is Nothing Then
					_NumProc_pfhp_W = TearOff.NumProc_pfhp
				End If
				Return _NumProc_pfhp_W
			End Get
		End Property

		Public ReadOnly Property CodForn_pfhp() As AggregateParameter 
			Get
				If _CodForn_pfhp_W Is Nothing Then
					_CodForn_pfhp_W = TearOff.CodForn_pfhp
				End If
				Return _CodForn_pfhp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_pfhp() As AggregateParameter 
			Get
				If _EmpresaBanco_pfhp_W Is Nothing Then
					_EmpresaBanco_pfhp_W = TearOff.EmpresaBanco_pfhp
				End If
				Return _EmpresaBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pfhp() As AggregateParameter 
			Get
				If _NumeroBanco_pfhp_W Is Nothing Then
					_NumeroBanco_pfhp_W = TearOff.NumeroBanco_pfhp
				End If
				Return _NumeroBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pfhp() As AggregateParameter 
			Get
				If _ContaBanco_pfhp_W Is Nothing Then
					_ContaBanco_pfhp_W = TearOff.ContaBanco_pfhp
				End If
				Return _ContaBanco_pfhp_W
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_pfhp() As AggregateParameter 
			Get
				If _ConvenioConta_pfhp_W Is Nothing Then
					_ConvenioConta_pfhp_W = TearOff.ConvenioConta_pfhp
				End If
				Return _ConvenioConta_pfhp_W
			End Get
		End Property

		Public ReadOnly Property TipoChq_pfhp() As AggregateParameter 
			Get
				If _TipoChq_pfhp_W Is Nothing Then
					_TipoChq_pfhp_W = TearOff.TipoChq_pfhp
				End If
				Return _TipoChq_pfhp_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_pfhp() As AggregateParameter 
			Get
				If _FormaPgto_pfhp_W Is Nothing Then
					_FormaPgto_pfhp_W = TearOff.FormaPgto_pfhp
				End If
				Return _FormaPgto_pfhp_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_pfhp() As AggregateParameter 
			Get
				If _TipoPgto_pfhp_W Is Nothing Then
					_TipoPgto_pfhp_W = TearOff.TipoPgto_pfhp
				End If
				Return _TipoPgto_pfhp_W
			End Get
		End Property

		Public ReadOnly Property Grupo_pfhp() As AggregateParameter 
			Get
				If _Grupo_pfhp_W Is Nothing Then
					_Grupo_pfhp_W = TearOff.Grupo_pfhp
				End If
				Return _Grupo_pfhp_W
			End Get
		End Property

		Public ReadOnly Property NossoNumero_pfhp() As AggregateParameter 
			Get
				If _NossoNumero_pfhp_W Is Nothing Then
					_NossoNumero_pfhp_W = TearOff.NossoNumero_pfhp
				End If
				Return _NossoNumero_pfhp_W
			End Get
		End Property

		''' <summary>
		''' Cache slots parallel to the aggregate properties; each needs a matching line in
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_pfhp_W As AggregateParameter = Nothing
		Private _NumPfh_pfhp_W As AggregateParameter = Nothing
		Private _NumPfhr_pfhp_W As AggregateParameter = Nothing
		Private _EmpresaProc_pfhp_W As AggregateParameter = Nothing
		Private _ObraProc_pfhp_W As AggregateParameter = Nothing
		Private _NumProc_pfhp_W As AggregateParameter = Nothing
		Private _CodForn_pfhp_W As AggregateParameter = Nothing
		Private _EmpresaBanco_pfhp_W As AggregateParameter = Nothing
		Private _NumeroBanco_pfhp_W As AggregateParameter = Nothing
		Private _ContaBanco_pfhp_W As AggregateParameter = Nothing
		Private _ConvenioConta_pfhp_W As AggregateParameter = Nothing
		Private _TipoChq_pfhp_W As AggregateParameter = Nothing
		Private _FormaPgto_pfhp_W As AggregateParameter = Nothing
		Private _TipoPgto_pfhp_W As AggregateParameter = Nothing
		Private _Grupo_pfhp_W As AggregateParameter = Nothing
		Private _NossoNumero_pfhp_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the caches and the query's aggregate list must be
		''' cleared together.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing each slot lets the next read add a new aggregate after the flush below.
			_Num_pfhp_W = Nothing
			_NumPfh_pfhp_W = Nothing
			_NumPfhr_pfhp_W = Nothing
			_EmpresaProc_pfhp_W = Nothing
			_ObraProc_pfhp_W = Nothing
			_NumProc_pfhp_W = Nothing
			_CodForn_pfhp_W = Nothing
			_EmpresaBanco_pfhp_W = Nothing
			_NumeroBanco_pfhp_W = Nothing
			_ContaBanco_pfhp_W = Nothing
			_ConvenioConta_pfhp_W = Nothing
			_TipoChq_pfhp_W = Nothing
			_FormaPgto_pfhp_W = Nothing
			_TipoPgto_pfhp_W = Nothing
			_Grupo_pfhp_W = Nothing
			_NossoNumero_pfhp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set once by the constructor and reached by the tear-off through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on first read with Me as the entity, the same lazy pattern as Where.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read and never replaced afterwards.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing		
	#End Region	

	
	''' <summary>
	''' Builds the INSERT from the same parameter list the update uses, then reads the identity back
	''' into the key parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
       
           Dim cmd As Command = New Command()
           ' Collects the bracketed column list, one entry per non-key parameter, each followed by
           ' a comma that is trimmed at the end.
           Dim campos As New StringBuilder
           ' Collects one "?," per column added to campos, so both lists always hold the same
           ' number of entries.
           Dim valores As New StringBuilder
       
           cmd.CommandType = CommandTypeEnum.adCmdText
           ' Fills cmd.Parameters in the fixed CreateParameters order. The loop below walks that
           ' order, so columns, markers and bound values line up by position.
           Me.CreateParameters(cmd)
           ' Visits all 16 parameters and skips only Num_pfhp, leaving 15 columns and 15 markers.
           For Each ADOParam As Parameter In cmd.Parameters
                   ' The identity key is left out of the column and value lists because SQL
                   ' Server generates it. It is matched by name, "@" included, against a
                   ' parameter read from the Parameters class just for the comparison.
                   If ADOParam.Name <> _PendenciaFinanceiraHCMPagamento.Parameters.Num_pfhp.Name Then
                       ' The column name is the parameter name without "@", so every name in the
                       ' Parameters class must be "@" plus its exact column name. Example:
                       ' "@NossoNumero_pfhp" appends "[NossoNumero_pfhp],".
                       campos.Append("[" & ADOParam.Name.Replace("@", "") & "],")
                       ' Appended in the same branch as the column name, so the column and marker
                       ' lists can never differ in length.
                       valores.Append("?,")
                   End If
           Next
           Dim p1 As New ParameterClass
          	' The key becomes an output parameter so the value selected from SCOPE_IDENTITY comes
          	' back through it. Direction is set on the instance already held by cmd.Parameters,
          	' because each read of a Parameters property calls CriaADODBAParameter again.
          	cmd.Parameters.Item(_PendenciaFinanceiraHCMPagamento.Parameters.Num_pfhp.Name).Direction = ParameterDirectionEnum.adParamOutput
                       ' The statement has one "?" per non-key column, then a final "?" bound to
                       ' the output parameter. ADO binds "?" markers by position, so the
                       ' parameter order from CreateParameters must match it: the non-key columns
                       ' in loop order, then Num_pfhp last. SCOPE_IDENTITY returns only the
                       ' identity generated in this batch's scope, so identities made by triggers
                       ' on other tables do not end up in the key. ToString(0, Length - 1) drops
                       ' the trailing comma, which needs at least one non-key column, since an
                       ' empty builder would give a count of -1. Example: with the 15 non-key
                       ' columns here, VALUES holds 15 markers and the whole command holds 16.
                       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?"})
		' The command still holds all 16 parameters: the 15 non-key ones in marker order, then the
		' key last as the output parameter.
		Return cmd
       
   	End Function

	''' <summary>
	''' Builds the UPDATE from the full parameter list; the statement text itself comes from
	''' MyBase.GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		'
		'  Create the parameters local to the cmd object...they 
		' will be appended later
		'
		Me.CreateParameters(cmd)
		' The update text comes from MyBase.GetSQLUpdate using the same list CreateParameters
		' builds, key included, so the order rule stated there applies here too.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)			
		' Returned with all 16 parameters, including Num_pfhp, whose direction is left as
		' CreateParameters appended it.
		Return cmd

	End Function

	''' <summary>
	''' Builds a DELETE with only the key parameter, unlike the insert and update, which take every
	''' column from CreateParameters.
	''' </summary>
	Protected Overrides	Function GetDeleteCommand() As Command			
		Dim  sqlParameter as New Text.StringBuilder
		' Receives only the key parameter, appended directly from Parameters rather than through
		' CreateParameters.
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		'
		'  Create the parameters local to the cmd object...they 
		' will be appended later
		'
		cmd.Parameters.Append(Parameters.Num_pfhp)
		' The command text starts with the CriaDeclaracaoParametros output for the single key
		' parameter, and the DELETE follows it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Only Num_pfhp was appended, so the key condition is the only filter, and being the
		' primary key it matches at most one row.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
		' With one parameter appended, both the declaration prefix and the WHERE refer to Num_pfhp
		' only.
		Return cmd
	End Function	

	''' <summary>
	''' Appends one parameter per column to cmd, with the non-key columns first in declaration
	''' order. A new column needs an entry here, in the Parameters class and in both column-name
	''' classes, or inserts and updates will not write it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		' First of the 15 non-key columns, so it becomes the first column and the first "?" in the
		' INSERT.
		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.NumPfh_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.NumPfhr_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.EmpresaProc_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.ObraProc_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.NumProc_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.CodForn_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.EmpresaBanco_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.NumeroBanco_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.ContaBanco_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.ConvenioConta_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.TipoChq_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.FormaPgto_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.TipoPgto_pfhp)

		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.Grupo_pfhp)

		' Last non-key column, which gives the VALUES list its fifteenth marker.
		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.NossoNumero_pfhp)

		' Num_pfhp must stay the last parameter appended. The insert binds its trailing output
		' marker by position, and both the insert and the update take their parameter list
		' from this method.
		cmd.Parameters.Append(_PendenciaFinanceiraHCMPagamento.Parameters.Num_pfhp)

	End Sub
	
	#Region "Fields Struct"
	''' <summary>
	''' One Field per column, passed to GetField together with the column name. Nothing in this
	''' class assigns these members.
	''' </summary>
	Private class MyFields

		''' <summary>
		''' Slot for the key column, handed to GetField by Num_pfhp and s_Num_pfhp.
		''' </summary>
		Public Property Num_pfhp As Field

		Public Property NumPfh_pfhp As Field

		Public Property NumPfhr_pfhp As Field

		Public Property EmpresaProc_pfhp As Field

		Public Property ObraProc_pfhp As Field

		Public Property NumProc_pfhp As Field

		Public Property CodForn_pfhp As Field

		Public Property EmpresaBanco_pfhp As Field

		Public Property NumeroBanco_pfhp As Field

		Public Property ContaBanco_pfhp As Field

		Public Property ConvenioConta_pfhp As Field

		Public Property TipoChq_pfhp As Field

		Public Property FormaPgto_pfhp As Field

		Public Property TipoPgto_pfhp As Field

		Public Property Grupo_pfhp As Field

		''' <summary>
		''' Last slot. There is one per column, 16 in all, matching the typed properties one to one.
		''' </summary>
		Public Property NossoNumero_pfhp As Field


	End Class
	#End Region	
	
	''' <summary>
	''' The key and the identity are the same column, which is why inserts skip it and read it
	''' back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array, so key conditions cover a single column, as LoadByPrimaryKey and
		' GetDeleteCommand expect with their single key parameter.
		Return new String(){"Num_pfhp"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' Names the column the insert leaves out and fills from SCOPE_IDENTITY; it must stay equal
		' to the GetPrimaryKeyFields entry.
		Return "Num_pfhp"
	End Function

	''' <summary>
	''' Sets the current row by zero-based index, rewinding and stepping forward on each call.
	''' Example: Item(3) calls MoveNext three times and lands on the fourth row. Zero or
	''' negative indexes rewind to the first row. The cost grows with the index.
	''' </summary>
	Public Sub Item(Index As Integer)

	'
	' Loads any index of the recordset.  If the index
	'  is beyond the end of the recordset then it will
	'  load the last record.
	If (Index >= Me.RowCount) Then
		' An index past the end does not fail: the view is rewound and stepped to the last row.
		Me.Rewind()
		Dim i As Integer
	
		' RowCount - 1 moves reach the last row. Example: RowCount 5 and Index 9 loop i from 0 to
		' 3, four moves, landing on the fifth row. With RowCount 0 and Index 0 the loop does not
		' run and only the rewind happens.
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next    
		' Returning here keeps the general path below from rewinding and moving again.
		Return
	End If
	' Reached only when Index is below RowCount; zero and negative values both stay on the first
	' row after the rewind.
	If (Index <= 0) Then
		Me.Rewind()
		Return
	End If
	Me.Rewind()
	Dim intIndex As Integer

	' Makes Index moves from the first row. Example: RowCount 5 and Index 2 move twice and land on
	' the third row.
	For intIndex = 0 To Index - 1
		Me.MoveNext()
	Next
	End Sub

	''' <summary>
	''' The proxy is registered with the query only once, when first created. Replacing _joins
	''' afterwards would leave the query holding the earlier list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	'=================================================================	
	Get
	'=================================================================	
		If Object.ReferenceEquals(_joins, Nothing) Then
			' Created on the first read of Joins and passed once to the query on the next line.
			_joins = New JoinsProxy()
			Me.Query.SetJoins(_joins)
		End If		
		Return _joins

	End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read and never reassigned afterwards in this class.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	#Region "Join Clause and Proxies"

	<System.Runtime.InteropServices.ComVisible(False)> _
   	Public class JoinClause
    
       	''' <summary>
       	''' Wraps an existing JoinParameter. Every condition and result column set through this
       	''' clause is stored on that parameter, not on the clause, so a second wrapper sees the same
       	''' data.
       	''' </summary>
       	Public Sub New(ByVal JParameter As JoinParameter)
   	    	Me._joinparameter = JParameter
       	End Sub
	        
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, so it and AddJoinCondition
					' write into the same JoinConditions dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Adds the name as given to the joined table's result columns, with no check against
			' ColumnNames.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
   	
  			Public Sub ClearResultColumn()
  				' Clears only the result columns; the join conditions stay until
  				' ClearJoinConditions runs.
  				Me._joinparameter.ClearResultColumnFromJoinedTable()
  			End Sub
  			
  			''' <summary>
  			''' Empties the JoinParameter's conditions. The _J caches of this instance are also
  			''' set back to Nothing.
  			''' </summary>
  			Protected Sub ClearJoinConditions()
  				' Clearing the dictionary and the caches together keeps a cached property from
  				' returning a condition the dictionary no longer holds.
  				Me._joinparameter.JoinConditions.Clear()
  				Me._Num_pfhp_J = Nothing
  				Me._NumPfh_pfhp_J = Nothing
  				Me._NumPfhr_pfhp_J = Nothing
  				Me._EmpresaProc_pfhp_J = Nothing
  				Me._ObraProc_pfhp_J = Nothing
  				Me._NumProc_pfhp_J = Nothing
  				Me._CodForn_pfhp_J = Nothing
  				Me._EmpresaBanco_pfhp_J = Nothing
  				Me._NumeroBanco_pfhp_J = Nothing
  				Me._ContaBanco_pfhp_J = Nothing
  				Me._ConvenioConta_pfhp_J = Nothing
  				Me._TipoChq_pfhp_J = Nothing
  				Me._FormaPgto_pfhp_J = Nothing
  				Me._TipoPgto_pfhp_J = Nothing
  				Me._Grupo_pfhp_J = Nothing
  				Me._NossoNumero_pfhp_J = Nothing
  			End Sub
  			
  			''' <summary>
  			''' Adds or returns a condition keyed by column name, optionally qualified by another
  			''' clause's alias.
  			''' </summary>
  			Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

       	Dim jc As JoinCondition
       	Dim mKey as String

          	' With no source clause, the key is the bare column name, which equals the ColumnNames
          	' constant used by the tear-off properties, so both routes reach the same condition.
          	' With a source clause, the key is qualified by that clause's alias. Example: alias
          	' "F" and "@CodForn_pfhp" give "[F].[CodForn_pfhp]".
          	If FromJoinClause Is Nothing Then
          		' Example: "@CodForn_pfhp" gives the key "CodForn_pfhp", the same key the
          		' CodForn_pfhp tear-off property looks up.
          		mKey = ColumnParameter.Name.Replace("@","")
       	Else
       		mKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
       	End If
       	
           ' A condition already stored under the same key is returned, not duplicated.
           If Me._joinparameter.JoinConditions.ContainsKey(mKey) Then
               ' An existing condition keeps its original operand; the Operand argument takes
               ' effect only when the key is new.
               jc = Me._joinparameter.JoinConditions.Item(mKey)
           Else
               ' The key doubles as the condition's name. The last argument is Nothing here, where
               ' the tear-off passes the table name.
               jc = New JoinCondition(mKey, ColumnParameter, "", Operand, false, nothing, nothing)
               Me._joinparameter.AddJoinCondition(jc)
           End If
           Return jc

		End Function

		''' <summary>
		''' Cached per JoinClause instance. A new instance from JoinsProxy.Item starts with an
		''' empty cache but finds the same stored condition.
		''' </summary>
		Public ReadOnly Property Num_pfhp() As JoinCondition
			Get
				' The first read goes through the tear-off, which itself reuses any stored
				' condition, so this cache only saves the dictionary lookup.
				If _Num_pfhp_J Is Nothing Then
					_Num_pfhp_J = TearOff.Num_pfhp
				End If
				Return _Num_pfhp_J
			End Get
		End Property

		Public ReadOnly Property NumPfh_pfhp() As JoinCondition
			Get
				If _NumPfh_pfhp_J Is Nothing Then
					_NumPfh_pfhp_J = TearOff.NumPfh_pfhp
				End If
				Return _NumPfh_pfhp_J
			End Get
		End Property

		Public ReadOnly Property NumPfhr_pfhp() As JoinCondition
			Get
				If _NumPfhr_pfhp_J Is Nothing Then
					_NumPfhr_pfhp_J = TearOff.NumPfhr_pfhp
				End If
				Return _NumPfhr_pfhp_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_pfhp() As JoinCondition
			Get
				If _EmpresaProc_pfhp_J Is Nothing Then
					_EmpresaProc_pfhp_J = TearOff.EmpresaProc_pfhp
				End If
				Return _EmpresaProc_pfhp_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_pfhp() As JoinCondition
			Get
				If _ObraProc_pfhp_J Is Nothing Then
					_ObraProc_pfhp_J = TearOff.ObraProc_pfhp
				End If
				Return _ObraProc_pfhp_J
			End Get
		End Property

		Public ReadOnly Property NumProc_pfhp() As JoinCondition
			Get
				If _NumProc_pfhp_J Is Nothing Then
					_NumProc_pfhp_J = TearOff.NumProc_pfhp
				End If
				Return _NumProc_pfhp_J
			End Get
		End Property

		Public ReadOnly Property CodForn_pfhp() As JoinCondition
			Get
				If _CodForn_pfhp_J Is Nothing Then
					_CodForn_pfhp_J = TearOff.CodForn_pfhp
				End If
				Return _CodForn_pfhp_J
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_pfhp() As JoinCondition
			Get
				If _EmpresaBanco_pfhp_J Is Nothing Then
					_EmpresaBanco_pfhp_J = TearOff.EmpresaBanco_pfhp
				End If
				Return _EmpresaBanco_pfhp_J
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pfhp() As JoinCondition
			Get
				If _NumeroBanco_pfhp_J Is Nothing Then
					_NumeroBanco_pfhp_J = TearOff.NumeroBanco_pfhp
				End If
				Return _NumeroBanco_pfhp_J
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pfhp() As JoinCondition
			Get
				If _ContaBanco_pfhp_J Is Nothing Then
					_ContaBanco_pfhp_J = TearOff.ContaBanco_pfhp
				End If
				Return _ContaBanco_pfhp_J
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_pfhp() As JoinCondition
			Get
				If _ConvenioConta_pfhp_J Is Nothing Then
					_ConvenioConta_pfhp_J = TearOff.ConvenioConta_pfhp
				End If
				Return _ConvenioConta_pfhp_J
			End Get
		End Property

		Public ReadOnly Property TipoChq_pfhp() As JoinCondition
			Get
				If _TipoChq_pfhp_J Is Nothing Then
					_TipoChq_pfhp_J = TearOff.TipoChq_pfhp
				End If
				Return _TipoChq_pfhp_J
			End Get
		End Property

		Public ReadOnly Property FormaPgto_pfhp() As JoinCondition
			Get
				If _FormaPgto_pfhp_J Is Nothing Then
					_FormaPgto_pfhp_J = TearOff.FormaPgto_pfhp
				End If
				Return _FormaPgto_pfhp_J
			End Get
		End Property

		Public ReadOnly Property TipoPgto_pfhp() As JoinCondition
			Get
				If _TipoPgto_pfhp_J Is Nothing Then
					_TipoPgto_pfhp_J = TearOff.TipoPgto_pfhp
				End If
				Return _TipoPgto_pfhp_J
			End Get
		End Property

		Public ReadOnly Property Grupo_pfhp() As JoinCondition
			Get
				If _Grupo_pfhp_J Is Nothing Then
					_Grupo_pfhp_J = TearOff.Grupo_pfhp
				End If
				Return _Grupo_pfhp_J
			End Get
		End Property

		Public ReadOnly Property NossoNumero_pfhp() As JoinCondition
			Get
				If _NossoNumero_pfhp_J Is Nothing Then
					_NossoNumero_pfhp_J = TearOff.NossoNumero_pfhp
				End If
				Return _NossoNumero_pfhp_J
			End Get
		End Property


   	''' <summary>
   	''' Per-instance caches, cleared by ClearJoinConditions. JoinsProxy.Item returns a fresh
   	''' JoinClause, so these start empty on every lookup.
   	''' </summary>
   	Private _Num_pfhp_J as JoinCondition = Nothing
   	Private _NumPfh_pfhp_J as JoinCondition = Nothing
   	Private _NumPfhr_pfhp_J as JoinCondition = Nothing
   	Private _EmpresaProc_pfhp_J as JoinCondition = Nothing
   	Private _ObraProc_pfhp_J as JoinCondition = Nothing
   	Private _NumProc_pfhp_J as JoinCondition = Nothing
   	Private _CodForn_pfhp_J as JoinCondition = Nothing
   	Private _EmpresaBanco_pfhp_J as JoinCondition = Nothing
   	Private _NumeroBanco_pfhp_J as JoinCondition = Nothing
   	Private _ContaBanco_pfhp_J as JoinCondition = Nothing
   	Private _ConvenioConta_pfhp_J as JoinCondition = Nothing
   	Private _TipoChq_pfhp_J as JoinCondition = Nothing
   	Private _FormaPgto_pfhp_J as JoinCondition = Nothing
   	Private _TipoPgto_pfhp_J as JoinCondition = Nothing
   	Private _Grupo_pfhp_J as JoinCondition = Nothing
   	Private _NossoNumero_pfhp_J as JoinCondition = Nothing


  		''' <summary>
  		''' Backing field for TearOff, built from _joinparameter on first use.
  		''' </summary>
  		Private _tearOff As TearOffJoinParameter
  		''' <summary>
  		''' Set once in the constructor; holds the conditions and result columns for this join.
  		''' </summary>
  		Private _joinparameter As JoinParameter
       
       <System.Runtime.InteropServices.ComVisible(False)> _
   	Public Class TearOffJoinParameter
       
       	''' <summary>
       	''' Keeps the JoinParameter, named clause here, whose JoinConditions dictionary every
       	''' property reads and writes.
       	''' </summary>
       	Public Sub New(ByVal clause as JoinParameter)
   	    	Me._clause = clause
       	End Sub

		Public ReadOnly Property Num_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				' Looks up the condition by column name first, so repeated reads return one
				' JoinCondition. A new one is tagged with this table's name.
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.Num_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.Num_pfhp)
				Else
					' A new condition uses Operand.Equal and carries the table name as its last
					' argument.
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.Num_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.Num_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property NumPfh_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfh_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfh_pfhp)
				Else
					' Same lookup-or-create as Num_pfhp, keyed by the NumPfh_pfhp constant; the
					' remaining properties repeat it for their own columns.
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfh_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.NumPfh_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property NumPfhr_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfhr_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfhr_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.NumPfhr_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.NumPfhr_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaProc_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaProc_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaProc_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.EmpresaProc_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property ObraProc_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.ObraProc_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.ObraProc_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.ObraProc_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.ObraProc_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property NumProc_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumProc_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumProc_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.NumProc_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.NumProc_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property CodForn_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.CodForn_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.CodForn_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.CodForn_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.CodForn_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaBanco_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaBanco_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.EmpresaBanco_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.EmpresaBanco_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumeroBanco_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.NumeroBanco_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.NumeroBanco_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.NumeroBanco_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.ContaBanco_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.ContaBanco_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.ContaBanco_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.ContaBanco_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.ConvenioConta_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.ConvenioConta_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.ConvenioConta_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.ConvenioConta_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property TipoChq_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.TipoChq_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.TipoChq_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.TipoChq_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.TipoChq_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property FormaPgto_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.FormaPgto_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.FormaPgto_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.FormaPgto_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.FormaPgto_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property TipoPgto_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.TipoPgto_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.TipoPgto_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.TipoPgto_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.TipoPgto_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property Grupo_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.Grupo_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.Grupo_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.Grupo_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.Grupo_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property

		Public ReadOnly Property NossoNumero_pfhp() As JoinCondition
			Get
				Dim jc As JoinCondition	
				
				If Me._clause.JoinConditions.ContainsKey(_PendenciaFinanceiraHCMPagamento.ColumnNames.NossoNumero_pfhp) Then
					jc = Me._clause.JoinConditions.Item(_PendenciaFinanceiraHCMPagamento.ColumnNames.NossoNumero_pfhp)
				Else
					jc = New JoinCondition( _PendenciaFinanceiraHCMPagamento.ColumnNames.NossoNumero_pfhp,  _PendenciaFinanceiraHCMPagamento.Parameters.NossoNumero_pfhp, "", WhereParameter.Operand.Equal, false, nothing, "PendenciaFinanceiraHCMPagamento")
					Me._clause.AddJoinCondition(jc)
				End If
               
               	Return jc
			End Get
		End Property


       	''' <summary>
       	''' The tear-off's only state; it caches nothing itself, so every read goes to the
       	''' dictionary.
       	''' </summary>
       	Private _clause as JoinParameter
   	End Class
   	End Class
   
	''' <summary>
	''' Join list handed to the query by Joins. Item is shadowed so lookups return JoinClause
	''' wrappers instead of raw JoinParameter objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
       Public class JoinsProxy
           Inherits ListJoinsParameter
       
		''' <summary>
		''' Returns Nothing for an alias not in the list. Each lookup wraps the stored
		''' JoinParameter in a new JoinClause. The per-column caches of JoinClause do not carry
		''' over between lookups, but the conditions themselves live in the JoinParameter and
		''' are shared.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	
			Get

				' Contains is checked first, so a missing alias returns Nothing instead of
				' reaching MyBase.Item.
				If Me.Contains(JoinedAlias) Then
					' A new wrapper on every call. Keep the returned JoinClause when its
					' per-column caches should be reused.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers must test the result for Nothing before reading any of its
					' properties.
					Return Nothing
				End If
	
			End Get
		
		End Property
	
       End Class	

	#End Region	
	
	
	'Validar os dados Not Null
	Private Sub ValidaDados(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo)
		' Throw with no argument rethrows the same exception with its original stack trace, so
		' callers receive exactly what was raised.
		Try
			' The one validation step shared by AddNew(info), Insert and Alter; any exception
			' leaves unchanged.
			ValidaDadosNotNull(objPendenciaFinanceiraHCMPagamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'Validar se e possvel deletar
	Private Sub ValidaDELETE(Num_pfhp As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo)
		'Verifica erro nas regras de negocio
		Dim strExceptionOccured As String = ""
		Try
			'Faz as Validaes de campos Nulos
			If strExceptionOccured <> "" Then
				' Raised only when the collected message is non-empty.
				Throw New ExceptionValoresInvalidos("", strExceptionOccured)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'Insere se os dados no existe
	Public Overloads Sub AddNew(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo)
		' Copies info into a row: an existing row found by key when rows are loaded, or a new row
		' otherwise.
		Try
			'Valida os dados
			ValidaDados(objPendenciaFinanceiraHCMPagamentoInfo)
			' With no rows loaded there is nothing to search, so a new row is added at once.
			If RowCount <> 0 Then
				' Looks up the row matching info. When DefaultView is not at EOF afterwards, no
				' row is added and the copies below write to the current row.
				FindByPrimaryKey(objPendenciaFinanceiraHCMPagamentoInfo)
				If Me.DefaultView.EOF Then
					' EOF after the lookup means no match, so only then is a new row added.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' A NULL in info becomes a NULL in the row, and a value is copied only when info
			' holds one.
			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumPfh_pfhp) Then
				' Num_pfhp is never copied by this method, so the key of the target row is not
				' taken from info.
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumPfh_pfhp)
			Else
				Me.NumPfh_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.NumPfh_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumPfhr_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumPfhr_pfhp)
			Else
				Me.NumPfhr_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.NumPfhr_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().EmpresaProc_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().EmpresaProc_pfhp)
			Else
				Me.EmpresaProc_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.EmpresaProc_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ObraProc_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ObraProc_pfhp)
			Else
				Me.ObraProc_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.ObraProc_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumProc_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumProc_pfhp)
			Else
				Me.NumProc_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.NumProc_pfhp
			End If

			' CodForn_pfhp is copied with no null check, unlike the other columns.
			Me.CodForn_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.CodForn_pfhp
			' From here the guarded pattern resumes for the remaining nine columns.
			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().EmpresaBanco_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().EmpresaBanco_pfhp)
			Else
				Me.EmpresaBanco_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.EmpresaBanco_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumeroBanco_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NumeroBanco_pfhp)
			Else
				Me.NumeroBanco_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.NumeroBanco_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ContaBanco_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ContaBanco_pfhp)
			Else
				Me.ContaBanco_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.ContaBanco_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ConvenioConta_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().ConvenioConta_pfhp)
			Else
				Me.ConvenioConta_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.ConvenioConta_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().TipoChq_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().TipoChq_pfhp)
			Else
				Me.TipoChq_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.TipoChq_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().FormaPgto_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().FormaPgto_pfhp)
			Else
				Me.FormaPgto_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.FormaPgto_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().TipoPgto_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().TipoPgto_pfhp)
			Else
				Me.TipoPgto_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.TipoPgto_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().Grupo_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().Grupo_pfhp)
			Else
				Me.Grupo_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.Grupo_pfhp
			End If

			If objPendenciaFinanceiraHCMPagamentoInfo.IsColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NossoNumero_pfhp) Then
				SetColumnNull(objPendenciaFinanceiraHCMPagamentoInfo.ColumnNames().NossoNumero_pfhp)
			Else
				Me.NossoNumero_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.NossoNumero_pfhp
			End If

		Catch ex As Exception
			' Rethrown unchanged. Nothing is undone, so a failure partway leaves the row holding
			' the columns copied so far.
			Throw
		End Try
	End Sub

	'Insere os dados no seu devido local.
	Public Function Insert(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo) As Integer
		' Validates, hands the write to MyBase.Insert and returns the key read from info.
		Try
			'Valida os dados
			ValidaDados(objPendenciaFinanceiraHCMPagamentoInfo)
			' Receives the same info object, so the value returned next is whatever Num_pfhp holds
			' after this call.
			MyBase.Insert(objPendenciaFinanceiraHCMPagamentoInfo)
			Return objPendenciaFinanceiraHCMPagamentoInfo.Num_pfhp
		Catch ex as Exception
			Throw
		End Try
	End Function

	
	'Altera os dados no seu devido local.
	Public Sub Alter(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo)
		Try
			ValidaDados(objPendenciaFinanceiraHCMPagamentoInfo)
			' Validation runs first, so MyBase.Alter is not reached when ValidaDados throws.
			MyBase.Alter(objPendenciaFinanceiraHCMPagamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'Deleta os dados
	Public Sub Delete(Num_pfhp As Integer)
		Try
			ValidaDELETE(Num_pfhp)
			' An info carrying only the key; every other field keeps the value the Info
			' constructor gives it.
			Dim objPendenciaFinanceiraHCMPagamentoInfo As New PendenciaFinanceiraHCMPagamentoInfo
			objPendenciaFinanceiraHCMPagamentoInfo.Num_pfhp = Num_pfhp
			' Calls the info overload, which runs ValidaDELETE again and performs both the
			' database delete and the local one.
			Delete(objPendenciaFinanceiraHCMPagamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'Deleta os dados
	Public Sub Delete(objPendenciaFinanceiraHCMPagamentoInfo As PendenciaFinanceiraHCMPagamentoInfo)
		Dim objPendenciaFinanceiraHCMPagamento As New PendenciaFinanceiraHCMPagamento
		Try
			' Validation runs before any delete is attempted.
			ValidaDELETE(objPendenciaFinanceiraHCMPagamentoInfo.Num_pfhp)
			' The database delete comes first; the local row is removed below only after this call
			' returns without an exception.
			MyBase.Delete(objPendenciaFinanceiraHCMPagamentoInfo)
			' The local copy is searched and removed only when rows are loaded.
			If RowCount <> 0 Then
				' The lookup is bracketed by ArmazenarPosicaoEFiltro and
				' RestaurarPosicaoFiltro. The restore must run after the local delete, on both
				' the found and the not-found paths.
				ArmazenarPosicaoEFiltro()
				' A fresh info with just the key, so the lookup receives nothing but Num_pfhp from
				' the caller's data.
				Dim infoPKPendenciaFinanceiraHCMPagamento As New PendenciaFinanceiraHCMPagamentoInfo
				infoPKPendenciaFinanceiraHCMPagamento.Num_pfhp = objPendenciaFinanceiraHCMPagamentoInfo.Num_pfhp
				' Moves DefaultView; EOF afterwards means the row is not loaded locally and
				' nothing more is removed.
				FindByPrimaryKey(infoPKPendenciaFinanceiraHCMPagamento)
				If Not Me.DefaultView.EOF Then
					' Removes only the current row, the one the lookup landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' AcceptChanges is applied to the current row only, right after it is
					' deleted from DefaultView. The table row was already removed by
					' MyBase.Delete.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'Retorna as informaes do DataView para o Info
	Public Function GetInfoData() As PendenciaFinanceiraHCMPagamentoInfo
		' A new info on every call, filled only from the current row.
		Dim objPendenciaFinanceiraHCMPagamentoInfo As New PendenciaFinanceiraHCMPagamentoInfo
		' True only when DefaultView is at neither BOF nor EOF, that is, when there is a
		' current row. Otherwise an info with no values set is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Num_pfhp and CodForn_pfhp are copied with no null check. The other columns are
			' copied only when not NULL.
			objPendenciaFinanceiraHCMPagamentoInfo.Num_pfhp = Me.Num_pfhp
			' A NULL column leaves the info field at its default.
			If Not IsColumnNull("NumPfh_pfhp") Then
				' Example: a NULL NumPfh_pfhp leaves the info's NumPfh_pfhp at whatever the Info
				' constructor set.
				objPendenciaFinanceiraHCMPagamentoInfo.NumPfh_pfhp = Me.NumPfh_pfhp
			End If

			If Not IsColumnNull("NumPfhr_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.NumPfhr_pfhp = Me.NumPfhr_pfhp
			End If

			If Not IsColumnNull("EmpresaProc_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.EmpresaProc_pfhp = Me.EmpresaProc_pfhp
			End If

			If Not IsColumnNull("ObraProc_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.ObraProc_pfhp = Me.ObraProc_pfhp
			End If

			If Not IsColumnNull("NumProc_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.NumProc_pfhp = Me.NumProc_pfhp
			End If

			objPendenciaFinanceiraHCMPagamentoInfo.CodForn_pfhp = Me.CodForn_pfhp
			If Not IsColumnNull("EmpresaBanco_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.EmpresaBanco_pfhp = Me.EmpresaBanco_pfhp
			End If

			If Not IsColumnNull("NumeroBanco_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.NumeroBanco_pfhp = Me.NumeroBanco_pfhp
			End If

			If Not IsColumnNull("ContaBanco_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.ContaBanco_pfhp = Me.ContaBanco_pfhp
			End If

			If Not IsColumnNull("ConvenioConta_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.ConvenioConta_pfhp = Me.ConvenioConta_pfhp
			End If

			If Not IsColumnNull("TipoChq_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.TipoChq_pfhp = Me.TipoChq_pfhp
			End If

			If Not IsColumnNull("FormaPgto_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.FormaPgto_pfhp = Me.FormaPgto_pfhp
			End If

			If Not IsColumnNull("TipoPgto_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.TipoPgto_pfhp = Me.TipoPgto_pfhp
			End If

			If Not IsColumnNull("Grupo_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.Grupo_pfhp = Me.Grupo_pfhp
			End If

			If Not IsColumnNull("NossoNumero_pfhp") Then
				objPendenciaFinanceiraHCMPagamentoInfo.NossoNumero_pfhp = Me.NossoNumero_pfhp
			End If

		End If
		' Returned even when there is no current row, so an empty view and a row of defaults look
		' alike from the result alone.
		Return objPendenciaFinanceiraHCMPagamentoInfo
	End Function

	
	#Region "ColumnNames Interface Implementation"
	
	''' <summary>
	''' Each property builds its parameter on every read through CriaADODBAParameter, so
	''' settings such as Direction belong only to the instance that received them. Names are "@"
	''' plus the column name, which GetInsertCommand relies on. The VarChar sizes are ObraProc
	''' 5, ContaBanco 20, ConvenioConta 25, TipoChq 20, FormaPgto 15 and NossoNumero 30. Numeric
	''' types pass size 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
	
		''' <summary>
		''' Int key parameter. GetInsertCommand sets the instance held in its command to output so
		''' the identity comes back through it.
		''' </summary>
		Public Shared ReadOnly Property Num_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Num_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NumPfh_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumPfh_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NumPfhr_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumPfhr_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_pfhp As UAUADODB.Parameter
		Get
			' SmallInt, matching the Short typed property EmpresaProc_pfhp.
			Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_pfhp", SqlDbType.SmallInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property ObraProc_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_pfhp", SqlDbType.VarChar, 5)
		End Get
		End Property

		Public Shared ReadOnly Property NumProc_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumProc_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property CodForn_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodForn_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property EmpresaBanco_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_pfhp", SqlDbType.SmallInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NumeroBanco_pfhp As UAUADODB.Parameter
		Get
			' SmallInt, matching the Short typed property NumeroBanco_pfhp.
			Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_pfhp", SqlDbType.SmallInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property ContaBanco_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_pfhp", SqlDbType.VarChar, 20)
		End Get
		End Property

		Public Shared ReadOnly Property ConvenioConta_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ConvenioConta_pfhp", SqlDbType.VarChar, 25)
		End Get
		End Property

		Public Shared ReadOnly Property TipoChq_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoChq_pfhp", SqlDbType.VarChar, 20)
		End Get
		End Property

		Public Shared ReadOnly Property FormaPgto_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@FormaPgto_pfhp", SqlDbType.VarChar, 15)
		End Get
		End Property

		Public Shared ReadOnly Property TipoPgto_pfhp As UAUADODB.Parameter
		Get
			' TinyInt, matching the Byte typed property TipoPgto_pfhp.
			Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_pfhp", SqlDbType.TinyInt, 0)
		End Get
		End Property

		Public Shared ReadOnly Property Grupo_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Grupo_pfhp", SqlDbType.Int, 0)
		End Get
		End Property

		Public Shared ReadOnly Property NossoNumero_pfhp As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NossoNumero_pfhp", SqlDbType.VarChar, 30)
		End Get
		End Property

	End Class

	''' <summary>
	''' Instance-property copy of ColumnNames for COM callers, which cannot read Const fields.
	''' It is returned by ColumnNamesCOM, and each string must stay equal to its ColumnNames
	''' constant.
	''' </summary>
	<ComClass()> _
	Public Class PendenciaFinanceiraHCMPagamentoColumnNames

		''' <summary>
		''' A public parameterless constructor, which COM clients need in order to create the class.
		''' </summary>
		Public Sub New()
		End Sub

		Public ReadOnly Property Num_pfhp As String
			Get
				' Each getter returns a fixed literal equal to its ColumnNames constant.
				Return "Num_pfhp"
			End Get
		End Property

		Public ReadOnly Property NumPfh_pfhp As String
			Get
				Return "NumPfh_pfhp"
			End Get
		End Property

		Public ReadOnly Property NumPfhr_pfhp As String
			Get
				Return "NumPfhr_pfhp"
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_pfhp As String
			Get
				Return "EmpresaProc_pfhp"
			End Get
		End Property

		Public ReadOnly Property ObraProc_pfhp As String
			Get
				Return "ObraProc_pfhp"
			End Get
		End Property

		Public ReadOnly Property NumProc_pfhp As String
			Get
				Return "NumProc_pfhp"
			End Get
		End Property

		Public ReadOnly Property CodForn_pfhp As String
			Get
				Return "CodForn_pfhp"
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_pfhp As String
			Get
				Return "EmpresaBanco_pfhp"
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_pfhp As String
			Get
				Return "NumeroBanco_pfhp"
			End Get
		End Property

		Public ReadOnly Property ContaBanco_pfhp As String
			Get
				Return "ContaBanco_pfhp"
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_pfhp As String
			Get
				Return "ConvenioConta_pfhp"
			End Get
		End Property

		Public ReadOnly Property TipoChq_pfhp As String
			Get
				Return "TipoChq_pfhp"
			End Get
		End Property

		Public ReadOnly Property FormaPgto_pfhp As String
			Get
				Return "FormaPgto_pfhp"
			End Get
		End Property

		Public ReadOnly Property TipoPgto_pfhp As String
			Get
				Return "TipoPgto_pfhp"
			End Get
		End Property

		Public ReadOnly Property Grupo_pfhp As String
			Get
				Return "Grupo_pfhp"
			End Get
		End Property

		Public ReadOnly Property NossoNumero_pfhp As String
			Get
				Return "NossoNumero_pfhp"
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "ColumnNames Class"
	''' <summary>
	''' Column names as constants for .NET callers. They key the join-condition dictionary and
	''' must match the literals in the typed and text properties.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		''' <summary>
		''' Const, so the string is compiled into calling code; changing it here requires rebuilding
		''' every caller that uses it.
		''' </summary>
		Public Const Num_pfhp As String = "Num_pfhp"

		Public Const NumPfh_pfhp As String = "NumPfh_pfhp"

		Public Const NumPfhr_pfhp As String = "NumPfhr_pfhp"

		Public Const EmpresaProc_pfhp As String = "EmpresaProc_pfhp"

		Public Const ObraProc_pfhp As String = "ObraProc_pfhp"

		Public Const NumProc_pfhp As String = "NumProc_pfhp"

		Public Const CodForn_pfhp As String = "CodForn_pfhp"

		Public Const EmpresaBanco_pfhp As String = "EmpresaBanco_pfhp"

		Public Const NumeroBanco_pfhp As String = "NumeroBanco_pfhp"

		Public Const ContaBanco_pfhp As String = "ContaBanco_pfhp"

		Public Const ConvenioConta_pfhp As String = "ConvenioConta_pfhp"

		Public Const TipoChq_pfhp As String = "TipoChq_pfhp"

		Public Const FormaPgto_pfhp As String = "FormaPgto_pfhp"

		Public Const TipoPgto_pfhp As String = "TipoPgto_pfhp"

		Public Const Grupo_pfhp As String = "Grupo_pfhp"

		''' <summary>
		''' Last of the 16 constants, one per column, in CreateParameters order except that Num_pfhp
		''' comes first here and last there.
		''' </summary>
		Public Const NossoNumero_pfhp As String = "NossoNumero_pfhp"


	End Class
	#End Region	
	
End Class
