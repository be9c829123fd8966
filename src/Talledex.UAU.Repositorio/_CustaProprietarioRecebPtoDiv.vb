' Maps one table whose fifteen columns together form the key onto an entity built on
' SqlClientEntity. Typed and string properties read and write the current row through per-column
' Field slots, and LoadAll and LoadByPrimaryKey fill the row set from parameterised text. Insert,
' update and delete commands are assembled from the Parameters factory in one fixed column order.
' The Info-based AddNew, Insert and Alter run the null checks before handing over to the base
' class, and Delete also keeps the loaded rows in step with the table. Where, Aggregate and Joins
' give per-column builders that register conditions with the entity's Query and cache one object
' per column until the matching reset.
#Region "Imports pré-definidos"
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Dynamic

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


#End Region

''' <summary>
''' This is the column-level entity for the table named in QuerySource. GetPrimaryKeyFields
''' lists all fifteen columns, so every column is part of the key. Loads, deletes and the AddNew
''' lookup therefore need all fifteen values. The class is MustInherit, and
''' CustaProprietarioRecebPtoDiv derives from it (see Delete).
''' </summary>
Public MustInherit Class _CustaProprietarioRecebPtoDiv
	Inherits Talledex.UAU.DAL.SqlClientEntity
	'private members

	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Any instance of the derived class runs this constructor, so QuerySource is already set by
	''' the time Where, Aggregate, Joins or any command builder reads it.
	''' </summary>
	Public Sub New() 
		' Every generated statement takes its table name from QuerySource. This one assignment
		' decides the target table for loads, inserts, updates and deletes.
		Me.QuerySource = "CustaProprietarioRecebPtoDiv"
	End Sub

	''' <summary>
	''' This parameterless override only forwards to the base and fills no columns. The Info
	''' overload further down is the one that validates, looks up the key and assigns all fifteen
	''' values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
		End Sub

	''' <summary>
	''' This loads every row of the table with no filter, so no parameters are passed.
	''' </summary>
	Public Function LoadAll() As Boolean

		
		' LoadFromSql receives Nothing for its parameter list, because the statement below has no
		' placeholders to bind.
		Dim listaParametros As ListDictionary = Nothing
		
		
		' The table name is concatenated here without square brackets, while LoadByPrimaryKey and
		' the command builders wrap it in [ ]. The Boolean returned is whatever LoadFromSql
		' reports for this load.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Arguments are positional and ordered alphabetically by column name, unlike the parameter
	''' list below. Several neighbouring arguments share a type, so swapping NumParcRpd_cprd and
	''' NumRecebRpd_cprd still compiles and loads a different row.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPesCpd_cprd As Integer, ByVal EmpresaCpd_cprd As Int16, ByVal EmpresaRpd_cprd As Int16, ByVal NumContRpd_cprd As Int16, ByVal NumCpd_cprd As Integer, ByVal NumParcGerRpd_cprd As Integer, ByVal NumParcRpd_cprd As Integer, ByVal NumPerCpd_cprd As Integer, ByVal NumRecebRpd_cprd As Integer, ByVal NumVendRpd_cprd As Integer, ByVal ObraRpd_cprd As String, ByVal ParcTypeRpd_cprd As String, ByVal ProdCpd_cprd As Integer, ByVal TipoRpd_cprd As String, ByVal TipoRpgRpd_cprd As String) As Boolean

		' This one list feeds both CriaDeclaracaoParametros and LoadFromSql, so the declared names
		' and the values bound to them come from a single source and cannot drift apart.
		Dim listaParametros As ListDictionary = New ListDictionary()
		' The variable starts empty and only receives the key predicate after the SELECT text has
		' been built. The Return line is where the predicate actually joins the command.
		Dim _WhereString As String = ""


		' Parameters are added in the column order used by CreateParameters, not in the
		' argument order.
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.EmpresaCpd_cprd, EmpresaCpd_cprd)
		' Each entry pairs a parameter object newly created by the Parameters factory with the
		' caller's value. The dictionary therefore holds fifteen distinct parameter objects, one
		' per column.
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.ProdCpd_cprd, ProdCpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumPerCpd_cprd, NumPerCpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.CodPesCpd_cprd, CodPesCpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumCpd_cprd, NumCpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.EmpresaRpd_cprd, EmpresaRpd_cprd)
		' ObraRpd_cprd is added as given. This method makes no Nothing or length check, and the
		' VarChar length of 5 is declared only on the parameter object.
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.ObraRpd_cprd, ObraRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumVendRpd_cprd, NumVendRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.TipoRpd_cprd, TipoRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumParcRpd_cprd, NumParcRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumRecebRpd_cprd, NumRecebRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.TipoRpgRpd_cprd, TipoRpgRpd_cprd)
		' NumContRpd_cprd is added as an Int16, which matches its SmallInt parameter. The two
		' Empresa arguments follow the same rule.
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumContRpd_cprd, NumContRpd_cprd)
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.ParcTypeRpd_cprd, ParcTypeRpd_cprd)
		' This is the fifteenth and last entry. The count matches the fifteen names returned by
		' GetPrimaryKeyFields, which this class overrides for the base key handling.
		listaParametros.Add(_CustaProprietarioRecebPtoDiv.Parameters.NumParcGerRpd_cprd, NumParcGerRpd_cprd)


		' The declaration text built from listaParametros opens the command, and the SELECT is
		' appended after it.
		Dim _SqlString As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' At this point _WhereString is still empty, so the text ends in "WHERE ". The key
		' predicate is assigned on the next line and appended at the Return. The three steps
		' depend on this order: declarations first, then the SELECT, then the predicate.
		_SqlString &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString
		_WhereString = MyBase.GetWherePrimaryKey()


		' The command sent is the declaration text, then "SELECT * FROM
		' [CustaProprietarioRecebPtoDiv] WHERE ", then the text returned by GetWherePrimaryKey.
		' The Boolean result comes straight from LoadFromSql.
		Return MyBase.LoadFromSql(_SqlString & _WhereString, listaParametros, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' The instance is created on first call and reused. This class offers the column names as
	''' COM-visible properties, while ColumnNames offers the same strings as constants.
	''' </summary>
	Public Function ColumnNamesCOM() As CustaProprietarioRecebPtoDivColumnNames
           ' Nothing in the shown code resets ng, so the first names object created is the one
           ' every later call returns.
           If ng Is Nothing Then
               ng = New CustaProprietarioRecebPtoDivColumnNames()
           End If
           Return ng
	End Function
	''' <summary>
	''' The field stays Nothing until ColumnNamesCOM is first called, so an entity that never uses
	''' COM names never allocates this object.
	''' </summary>
	Private ng As CustaProprietarioRecebPtoDivColumnNames

	
	
	''' <summary>
	''' The getter and the setter both pass this column's MyFields slot and its literal name to
	''' GetField. The literal must equal the column name used in Parameters, ColumnNames and the COM
	''' name class, or the property reaches a different column than the commands do.
	''' </summary>
	Public Overridable Property EmpresaCpd_cprd As Int16
		Get
			' GetShort reads the column as Int16, matching its SmallInt parameter. The two
			' Empresa columns and NumContRpd_cprd are the Int16 ones.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaCpd_cprd, "EmpresaCpd_cprd"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaCpd_cprd, "EmpresaCpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' ProdCpd_cprd is one of the eight Integer columns, all read with GetInteger and written with
	''' SetInteger to match their Int parameters. Changing the property type without changing its
	''' Parameters entry would leave the row value and the bound parameter disagreeing.
	''' </summary>
	Public Overridable Property ProdCpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdCpd_cprd, "ProdCpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.ProdCpd_cprd, "ProdCpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' NumPerCpd_cprd follows the same Integer pattern. Its value also feeds the fifteen-column key
	''' match that AddNew and Delete perform through FindByPrimaryKey.
	''' </summary>
	Public Overridable Property NumPerCpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPerCpd_cprd, "NumPerCpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPerCpd_cprd, "NumPerCpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' CodPesCpd_cprd is the first name in GetPrimaryKeyFields and the first argument of
	''' LoadByPrimaryKey and Delete, yet it is the fourth entry in CreateParameters.
	''' </summary>
	Public Overridable Property CodPesCpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesCpd_cprd, "CodPesCpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesCpd_cprd, "CodPesCpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' NumCpd_cprd is an Integer key column written through SetInteger, so only values in the Int32
	''' range can reach it through this property.
	''' </summary>
	Public Overridable Property NumCpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCpd_cprd, "NumCpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCpd_cprd, "NumCpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' EmpresaRpd_cprd is the second Int16 column. GetShort and SetShort are used for it, in line
	''' with the SmallInt parameter declared for it.
	''' </summary>
	Public Overridable Property EmpresaRpd_cprd As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaRpd_cprd, "EmpresaRpd_cprd"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaRpd_cprd, "EmpresaRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' This property makes no length check of its own. The limit of 5 appears only on the VarChar
	''' parameter in Parameters.ObraRpd_cprd.
	''' </summary>
	Public Overridable Property ObraRpd_cprd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraRpd_cprd, "ObraRpd_cprd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ObraRpd_cprd, "ObraRpd_cprd"), Value)
		End Set
	End Property		
	
	Public Overridable Property NumVendRpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVendRpd_cprd, "NumVendRpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVendRpd_cprd, "NumVendRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' TipoRpd_cprd is a VarChar(3) column on the parameter side, and ValidaDadosNotNull requires
	''' it to be non-Nothing on the Info before AddNew, Insert or Alter proceed.
	''' </summary>
	Public Overridable Property TipoRpd_cprd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoRpd_cprd, "TipoRpd_cprd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoRpd_cprd, "TipoRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' NumParcRpd_cprd and NumRecebRpd_cprd are both Integer and sit next to each other in every
	''' list, so a swapped pair in any copy loop would still compile.
	''' </summary>
	Public Overridable Property NumParcRpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcRpd_cprd, "NumParcRpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcRpd_cprd, "NumParcRpd_cprd"), Value)
		End Set
	End Property		
	
	Public Overridable Property NumRecebRpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRecebRpd_cprd, "NumRecebRpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumRecebRpd_cprd, "NumRecebRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' TipoRpgRpd_cprd is declared as VarChar with length 1 in Parameters. This setter passes the
	''' string to SetString unchanged.
	''' </summary>
	Public Overridable Property TipoRpgRpd_cprd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoRpgRpd_cprd, "TipoRpgRpd_cprd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoRpgRpd_cprd, "TipoRpgRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' NumContRpd_cprd is the only Int16 column outside the two Empresa columns. Its SmallInt
	''' parameter and the GetShort and SetShort calls must stay in step.
	''' </summary>
	Public Overridable Property NumContRpd_cprd As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumContRpd_cprd, "NumContRpd_cprd"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumContRpd_cprd, "NumContRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' ParcTypeRpd_cprd is the fourth string column. Its parameter length is 4, and it is one of
	''' the four fields ValidaDadosNotNull checks for Nothing.
	''' </summary>
	Public Overridable Property ParcTypeRpd_cprd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ParcTypeRpd_cprd, "ParcTypeRpd_cprd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ParcTypeRpd_cprd, "ParcTypeRpd_cprd"), Value)
		End Set
	End Property		
	
	''' <summary>
	''' NumParcGerRpd_cprd is last in CreateParameters, in GetDeleteCommand and in every copy loop,
	''' but sixth in the alphabetical key list.
	''' </summary>
	Public Overridable Property NumParcGerRpd_cprd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGerRpd_cprd, "NumParcGerRpd_cprd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGerRpd_cprd, "NumParcGerRpd_cprd"), Value)
		End Set
	End Property		


	
	''' <summary>
	''' The s_ properties put a string face on each typed column. The getter tests IsColumnNull
	''' first so that GetShortAsString is only reached when the column holds a value.
	''' </summary>
	Public Overridable Property s_EmpresaCpd_cprd As String
		Get
			If Me.IsColumnNull("EmpresaCpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaCpd_cprd, "EmpresaCpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is stored as NULL, and a NULL column reads back as an empty
			' string, so "" and NULL cannot be told apart through the s_ properties. Non-empty
			' text is converted by SetShortAsString before assignment.
			If  String.Empty = value Then
				Me.SetColumnNull("EmpresaCpd_cprd")
			Else
				' The converted value is assigned through the overridable typed property rather
				' than through SetShort directly, so a derived class that overrides
				' EmpresaCpd_cprd also sees writes made through s_EmpresaCpd_cprd.
				Me.EmpresaCpd_cprd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ProdCpd_cprd As String
		Get
			If Me.IsColumnNull("ProdCpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdCpd_cprd, "ProdCpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic the = operator treats Nothing and "" as equal strings, so assigning
			' Nothing here also takes the SetColumnNull branch.
			If  String.Empty = value Then
				Me.SetColumnNull("ProdCpd_cprd")
			Else
				' A non-empty text such as "42" goes to SetIntegerAsString, and its Integer result
				' is stored through the ProdCpd_cprd property. How text that is not a number is
				' handled depends on SetIntegerAsString.
				Me.ProdCpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumPerCpd_cprd As String
		Get
			If Me.IsColumnNull("NumPerCpd_cprd") Then
				Return String.Empty
			Else
				' A column holding a value is turned to text by GetIntegerAsString. Only a NULL
				' column yields String.Empty, so an empty result always means NULL and never a
				' stored number.
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerCpd_cprd, "NumPerCpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumPerCpd_cprd")
			Else
				Me.NumPerCpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodPesCpd_cprd As String
		Get
			If Me.IsColumnNull("CodPesCpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesCpd_cprd, "CodPesCpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("CodPesCpd_cprd")
			Else
				' As with the other s_ setters, the write goes through the typed property, so
				' CodPesCpd_cprd and s_CodPesCpd_cprd always land on the same Field slot.
				Me.CodPesCpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumCpd_cprd As String
		Get
			If Me.IsColumnNull("NumCpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCpd_cprd, "NumCpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumCpd_cprd")
			Else
				Me.NumCpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_EmpresaRpd_cprd As String
		Get
			If Me.IsColumnNull("EmpresaRpd_cprd") Then
				Return String.Empty
			Else
				' EmpresaRpd_cprd uses the Short conversion pair, GetShortAsString and
				' SetShortAsString, matching its Int16 type.
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaRpd_cprd, "EmpresaRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("EmpresaRpd_cprd")
			Else
				Me.EmpresaRpd_cprd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ObraRpd_cprd As String
		Get
			If Me.IsColumnNull("ObraRpd_cprd") Then
				Return String.Empty
			Else
				' String columns also pass through a conversion pair, GetStringAsString and
				' SetStringAsString, so every s_ property follows the same shape whatever the
				' column type.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraRpd_cprd, "ObraRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			' For this string column, "" is also turned into NULL, so an empty code cannot be
			' written through s_ObraRpd_cprd.
			If  String.Empty = value Then
				Me.SetColumnNull("ObraRpd_cprd")
			Else
				Me.ObraRpd_cprd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumVendRpd_cprd As String
		Get
			If Me.IsColumnNull("NumVendRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVendRpd_cprd, "NumVendRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumVendRpd_cprd")
			Else
				Me.NumVendRpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_TipoRpd_cprd As String
		Get
			If Me.IsColumnNull("TipoRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoRpd_cprd, "TipoRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				' Setting s_TipoRpd_cprd to "" makes the column NULL. A later GetInfoData then
				' reads it through the typed TipoRpd_cprd property rather than through this one.
				Me.SetColumnNull("TipoRpd_cprd")
			Else
				Me.TipoRpd_cprd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumParcRpd_cprd As String
		Get
			If Me.IsColumnNull("NumParcRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcRpd_cprd, "NumParcRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumParcRpd_cprd")
			Else
				Me.NumParcRpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumRecebRpd_cprd As String
		Get
			If Me.IsColumnNull("NumRecebRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRecebRpd_cprd, "NumRecebRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumRecebRpd_cprd")
			Else
				Me.NumRecebRpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_TipoRpgRpd_cprd As String
		Get
			If Me.IsColumnNull("TipoRpgRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoRpgRpd_cprd, "TipoRpgRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("TipoRpgRpd_cprd")
			Else
				Me.TipoRpgRpd_cprd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumContRpd_cprd As String
		Get
			If Me.IsColumnNull("NumContRpd_cprd") Then
				Return String.Empty
			Else
				' NumContRpd_cprd is read back through GetShortAsString, the same route as the two
				' Empresa columns.
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumContRpd_cprd, "NumContRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumContRpd_cprd")
			Else
				Me.NumContRpd_cprd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ParcTypeRpd_cprd As String
		Get
			If Me.IsColumnNull("ParcTypeRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ParcTypeRpd_cprd, "ParcTypeRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("ParcTypeRpd_cprd")
			Else
				' ParcTypeRpd_cprd is written through the typed property after SetStringAsString.
				' An empty text never reaches that path, because it stops at SetColumnNull.
				Me.ParcTypeRpd_cprd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumParcGerRpd_cprd As String
		Get
			If Me.IsColumnNull("NumParcGerRpd_cprd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGerRpd_cprd, "NumParcGerRpd_cprd"))
			End If
		End Get
		Set(ByVal Value As String)
			If  String.Empty = value Then
				Me.SetColumnNull("NumParcGerRpd_cprd")
			Else
				' This is the last s_ setter. All fifteen follow the same pattern: an empty string
				' becomes NULL, and any other text is converted and then assigned through the
				' typed property.
				Me.NumParcGerRpd_cprd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' The field stays Nothing until Where is first read, so an entity that never filters never
	''' creates a WhereClause.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' There is one WhereClause per entity, created on first use. Its cached parameters persist
	''' until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' The clause is given the entity itself. Its conditions are therefore registered
				' with this entity's Query under this entity's QuerySource.
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property


	''' <summary>
	''' The field is separate from _whereClause, so where conditions and aggregate parameters are
	''' cached and reset independently.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' There is one AggregateClause per entity, created on first use and cleared with
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Like Where, this passes Me. The aggregate parameters go to this entity's Query
				' through AddAggregateParameter, which is called without a table name.
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command is built on each call, so the text and parameters of one insert never
		' carry over into the next.
		Dim cmd As Command = New CommandClass
		Dim sbColumnsName As New StringBuilder
		Dim sbParameterName As New StringBuilder
		' adCmdText sends CommandText as literal SQL rather than naming a stored procedure or a
		' table.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' The parameters must exist before the loop, because the column list and the placeholders
		' are both read back from cmd.Parameters.
		CreateParameters(cmd)
		
		Dim p As Parameter
		' For fifteen parameters the loop produces fifteen bracketed names and fifteen "?" marks,
		' starting with [EmpresaCpd_cprd] and ending with [NumParcGerRpd_cprd].
		For Each p In cmd.Parameters
			sbColumnsName.Append("[")
			' Column names are derived from parameter names by stripping "@". Each name in
			' Parameters must therefore equal its column name with an "@" prefix.
			sbColumnsName.Append(p.Name.Replace("@",""))
			sbColumnsName.Append("],")
			' The "?" marks are positional, so values bind by their order in cmd.Parameters and
			' not by the "@" names.
			sbParameterName.Append("?,")
		Next

		' The column list and the placeholders come from the same loop, so the Nth column
		' always pairs with the Nth "?" and the Nth parameter. ToString(0, Length - 1) drops
		' the trailing comma: "[EmpresaCpd_cprd],[ProdCpd_cprd]," becomes
		' "[EmpresaCpd_cprd],[ProdCpd_cprd]". CreateParameters always adds fifteen parameters,
		' so neither builder is empty and the length passed never goes negative.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumnsName.ToString(0,sbColumnsName.Length - 1), sbParameterName.ToString(0, sbParameterName.Length - 1))

		' The command is returned with its text and fifteen parameters. This method assigns no
		' parameter values and no connection.
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
					
		' Each call builds a new command, just as GetInsertCommand does.
		Dim cmd As Command = New CommandClass	
		cmd.CommandType = CommandTypeEnum.adCmdText		
		
		' Every column belongs to the key, so the list handed to GetSQLUpdate holds only key
		' columns, in the order CreateParameters sets.
		CreateParameters(cmd)


		' The update text is built from the same parameter collection it will bind, which
		' keeps names and order aligned.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
				
		' The command goes back to the base caller with the text from GetSQLUpdate and the fifteen
		' parameters it was built from.
		Return cmd
		

	End Function


	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			
		Dim SQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass
		' As in the other two builders, adCmdText marks the command as literal SQL text.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' These are the same fifteen parameters in the same order as CreateParameters. Keep
		' both lists in step when a column changes.
		cmd.Parameters.Append(Parameters.EmpresaCpd_cprd)
		cmd.Parameters.Append(Parameters.ProdCpd_cprd)
		cmd.Parameters.Append(Parameters.NumPerCpd_cprd)
		cmd.Parameters.Append(Parameters.CodPesCpd_cprd)
		cmd.Parameters.Append(Parameters.NumCpd_cprd)
		cmd.Parameters.Append(Parameters.EmpresaRpd_cprd)
		cmd.Parameters.Append(Parameters.ObraRpd_cprd)
		cmd.Parameters.Append(Parameters.NumVendRpd_cprd)
		cmd.Parameters.Append(Parameters.TipoRpd_cprd)
		cmd.Parameters.Append(Parameters.NumParcRpd_cprd)
		cmd.Parameters.Append(Parameters.NumRecebRpd_cprd)
		cmd.Parameters.Append(Parameters.TipoRpgRpd_cprd)
		cmd.Parameters.Append(Parameters.NumContRpd_cprd)
		cmd.Parameters.Append(Parameters.ParcTypeRpd_cprd)
		cmd.Parameters.Append(Parameters.NumParcGerRpd_cprd)


		' The parameter declaration text comes first, and the DELETE statement is appended
		' after it in the same command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           ' The predicate from GetWherePrimaryKey comes last, after the declaration text. This is
           ' the same order of parts that LoadByPrimaryKey uses for its SELECT.
           cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		' The returned delete command carries fifteen parameters and the text built above, with no
		' values assigned here.
		Return cmd

	End Function

	''' <summary>
	''' This fixes the column order for insert and update binding. Insert pairs columns with
	''' positional "?" placeholders in this order, so reordering here also reorders the INSERT
	''' column list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As  UAUADODB.Command)

		' GetInsertCommand and GetUpdateCommand both call this, so one change here alters both
		' statements at once. GetDeleteCommand keeps its own copy of the list.
		cmd.Parameters.Append(Parameters.EmpresaCpd_cprd)
		cmd.Parameters.Append(Parameters.ProdCpd_cprd)
		cmd.Parameters.Append(Parameters.NumPerCpd_cprd)
		cmd.Parameters.Append(Parameters.CodPesCpd_cprd)
		cmd.Parameters.Append(Parameters.NumCpd_cprd)
		cmd.Parameters.Append(Parameters.EmpresaRpd_cprd)
		cmd.Parameters.Append(Parameters.ObraRpd_cprd)
		cmd.Parameters.Append(Parameters.NumVendRpd_cprd)
		cmd.Parameters.Append(Parameters.TipoRpd_cprd)
		cmd.Parameters.Append(Parameters.NumParcRpd_cprd)
		cmd.Parameters.Append(Parameters.NumRecebRpd_cprd)
		cmd.Parameters.Append(Parameters.TipoRpgRpd_cprd)
		cmd.Parameters.Append(Parameters.NumContRpd_cprd)
		cmd.Parameters.Append(Parameters.ParcTypeRpd_cprd)
		' Fifteen appends with no conditions means every insert and every update binds all fifteen
		' columns. No partial column set is ever sent.
		cmd.Parameters.Append(Parameters.NumParcGerRpd_cprd)

	End Sub


	''' <summary>
	''' A new array is built on every call, so a caller that changes the returned array cannot
	''' affect later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		' These are in alphabetical order, matching the argument order of LoadByPrimaryKey and
		' Delete rather than the column order in CreateParameters.
		Return New String() {"CodPesCpd_cprd", "EmpresaCpd_cprd", "EmpresaRpd_cprd", "NumContRpd_cprd", "NumCpd_cprd", "NumParcGerRpd_cprd", "NumParcRpd_cprd", "NumPerCpd_cprd", "NumRecebRpd_cprd", "NumVendRpd_cprd", "ObraRpd_cprd", "ParcTypeRpd_cprd", "ProdCpd_cprd", "TipoRpd_cprd", "TipoRpgRpd_cprd"}
		
	End Function

       ''' <summary>
       ''' This positions the cursor by rewinding and stepping forward, zero-based, and returns
       ''' nothing. With five rows, Index 2 means Rewind and then two MoveNext calls, landing on
       ''' the third row. Index 0 or a negative Index stays on the first row. An Index equal to or
       ''' above RowCount steps RowCount - 1 times: 5 rows and Index 7 give four moves, which leave
       ''' the cursor on the last row. The cost grows linearly with Index.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)
           ' With RowCount 0 and Index 0, this test is 0 >= 0 and holds, so the method only
           ' rewinds.
           If Index >= Me.RowCount Then
               Me.Rewind()
               ' The loop bound RowCount - 2 gives RowCount - 1 moves. For RowCount 0 or 1 the
               ' bound is below 0, and the body does not run.
               For i As Integer = 0 To Me.RowCount - 2
                   Me.MoveNext()
               Next
           Else
               If Index <= 0 Then
                   Me.Rewind()
               Else
                   Me.Rewind()
                   ' The upper bound Index - 1 gives exactly Index moves. Index 3 moves three
                   ' times from the first row, landing on the fourth.
                   For i As Integer = 0 To Index - 1
                       Me.MoveNext()
                   Next
               End If
           End If
       End Sub

	#Region "JoinClause"
	''' <summary>
	''' The proxy is kept for the life of the entity. The Joins property hands it to Query once and
	''' then keeps returning this same object.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once per entity. Later reads
	''' return the same proxy, so the query and this property share one list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	    Get
	        If ReferenceEquals(_joins, Nothing) Then
	            _joins = New JoinsProxy()
	            ' SetJoins runs only at creation. Replacing _joins anywhere else would leave Query
	            ' holding the earlier list.
	            Me.Query.SetJoins(_joins)
	        End If
	        Return Me._joins
	    End Get
	End Property

	#End Region



	#Region "Métodos Framework"

#Region "Validações de dados"
''' <summary>
''' AddNew, Insert and Alter all use this method. The Catch rethrows with a bare Throw, which
''' keeps the original stack trace.
''' </summary>
Private Sub ValidaDados(objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo)
	Try
		' The numeric key fields are value types and are not checked here, so only the four string
		' fields can make validation fail.
		ValidaDadosNotNull(objCustaProprietarioRecebPtoDivInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub


Private Sub ValidaDELETE(CodPesCpd_cprd As Integer, EmpresaCpd_cprd As Short, EmpresaRpd_cprd As Short, NumContRpd_cprd As Short, NumCpd_cprd As Integer, NumParcGerRpd_cprd As Integer, NumParcRpd_cprd As Integer, NumPerCpd_cprd As Integer, NumRecebRpd_cprd As Integer, NumVendRpd_cprd As Integer, ObraRpd_cprd As String, ParcTypeRpd_cprd As String, ProdCpd_cprd As Integer, TipoRpd_cprd As String, TipoRpgRpd_cprd As String)

End Sub

''' <summary>
''' Only the four String key fields are checked for Nothing, and an empty string passes. All
''' missing names are collected before throwing. A call missing ObraRpd_cprd and TipoRpd_cprd
''' reports "ObraRpd_cprd,TipoRpd_cprd," including the trailing comma.
''' </summary>
Private Sub ValidaDadosNotNull(objCustaProprietarioRecebPtoDivInfo as CustaProprietarioRecebPtoDivInfo)
	' The names of failed fields collect in strError, so one exception can report every missing
	' field at once instead of only the first.
	Dim strError As String = ""

	Try

		' If the Info itself is Nothing, reading its first member throws NullReferenceException
		' before any name is collected, and the Catch passes it on unchanged.
		If objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd Is Nothing Then	
			strError &= "ObraRpd_cprd,"
		End If
		
		If objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd Is Nothing Then	
			strError &= "TipoRpd_cprd,"
		End If
		
		If objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd Is Nothing Then	
			strError &= "TipoRpgRpd_cprd,"
		End If
		
		If objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd Is Nothing Then	
			strError &= "ParcTypeRpd_cprd,"
		End If
		
		' strError holds text only when at least one check failed. The names then appear in the
		' fixed order ObraRpd_cprd, TipoRpd_cprd, TipoRpgRpd_cprd, ParcTypeRpd_cprd.
		If strError <> "" Then
			' ExceptionValoresInvalidos receives an empty first argument and the comma-separated
			' name list as its second.
			Dim objException As New ExceptionValoresInvalidos("", strError)
			Throw objException
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub
#End Region

Public Overloads Sub AddNew (objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo )

	Try

		' Validation runs before any row is added, so a rejected Info leaves the row set
		' unchanged.
		ValidaDados(objCustaProprietarioRecebPtoDivInfo)

	
           ' With no rows loaded there is nothing to match, so a new row is always started.
           ' Otherwise the key is looked up first. When the lookup leaves the cursor on a row,
           ' the assignments below overwrite that row instead of adding a second row with the
           ' same key to the loaded set.
           If (Me.RowCount = 0 ) Then 
               ' MyBase.AddNew is called directly, which skips the parameterless override above.
               ' That override only forwards to the same base method anyway.
               MyBase.AddNew()
           Else
               ' The lookup moves the cursor. Whatever row it lands on, or the new row added when
               ' it reaches EOF, is the row the fifteen assignments below write to.
               Me.FindByPrimaryKey(objCustaProprietarioRecebPtoDivInfo)
               If (Me.DefaultView.EOF = True ) Then
                   MyBase.AddNew()
               End If
           End If
           
		' Every column is in the key, so if the lookup matched all fifteen values, these
		' assignments write back the values the row already holds. They go through the typed
		' properties, so a derived override sees each one.
		Me.EmpresaCpd_cprd = objCustaProprietarioRecebPtoDivInfo.EmpresaCpd_cprd
		Me.ProdCpd_cprd = objCustaProprietarioRecebPtoDivInfo.ProdCpd_cprd
		Me.NumPerCpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumPerCpd_cprd
		Me.CodPesCpd_cprd = objCustaProprietarioRecebPtoDivInfo.CodPesCpd_cprd
		Me.NumCpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumCpd_cprd
		Me.EmpresaRpd_cprd = objCustaProprietarioRecebPtoDivInfo.EmpresaRpd_cprd
		Me.ObraRpd_cprd = objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd
		Me.NumVendRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumVendRpd_cprd
		Me.TipoRpd_cprd = objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd
		Me.NumParcRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumParcRpd_cprd
		Me.NumRecebRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumRecebRpd_cprd
		Me.TipoRpgRpd_cprd = objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd
		Me.NumContRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumContRpd_cprd
		Me.ParcTypeRpd_cprd = objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd
		' No Update or save is called here. The row, whether new or matched, stays in the loaded
		' set for a later base save.
		Me.NumParcGerRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumParcGerRpd_cprd
	Catch ex As Exception
		Throw
	End Try

End Sub

''' <summary>
''' Validation runs before MyBase.Insert, so a rejected Info never reaches the database call.
''' </summary>
Public Sub Insert (objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo)

	Try
		ValidaDados(objCustaProprietarioRecebPtoDivInfo)
	
		' Unlike AddNew, this hands the Info straight to the base and does not change the loaded
		' rows in this method.
		MyBase.Insert(objCustaProprietarioRecebPtoDivInfo)
	Catch ex As Exception
		Throw
	End Try

End Sub

''' <summary>
''' Alter applies the same validation as Insert before calling MyBase.Alter.
''' </summary>
Public Sub Alter (objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo)

	Try
		ValidaDados(objCustaProprietarioRecebPtoDivInfo)
	
		' Alter goes straight to MyBase.Alter after validation and does not move the cursor or
		' touch the loaded rows here.
		MyBase.Alter(objCustaProprietarioRecebPtoDivInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Arguments follow the alphabetical key order of GetPrimaryKeyFields. The values are copied
''' into an Info and handed to the Info overload, which does the work.
''' </summary>
Public Sub Delete(CodPesCpd_cprd As Integer, EmpresaCpd_cprd As Short, EmpresaRpd_cprd As Short, NumContRpd_cprd As Short, NumCpd_cprd As Integer, NumParcGerRpd_cprd As Integer, NumParcRpd_cprd As Integer, NumPerCpd_cprd As Integer, NumRecebRpd_cprd As Integer, NumVendRpd_cprd As Integer, ObraRpd_cprd As String, ParcTypeRpd_cprd As String, ProdCpd_cprd As Integer, TipoRpd_cprd As String, TipoRpgRpd_cprd As String)

	Try
		ValidaDELETE(CodPesCpd_cprd, EmpresaCpd_cprd, EmpresaRpd_cprd, NumContRpd_cprd, NumCpd_cprd, NumParcGerRpd_cprd, NumParcRpd_cprd, NumPerCpd_cprd, NumRecebRpd_cprd, NumVendRpd_cprd, ObraRpd_cprd, ParcTypeRpd_cprd, ProdCpd_cprd, TipoRpd_cprd, TipoRpgRpd_cprd)

		' The arguments arrive in alphabetical order but are assigned in column order. Each line
		' pairs a name with the same name, so a renamed parameter must be fixed by name, not by
		' position.
		Dim objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo = New CustaProprietarioRecebPtoDivInfo()
		objCustaProprietarioRecebPtoDivInfo.EmpresaCpd_cprd = EmpresaCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ProdCpd_cprd = ProdCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumPerCpd_cprd = NumPerCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.CodPesCpd_cprd = CodPesCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumCpd_cprd = NumCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.EmpresaRpd_cprd = EmpresaRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd = ObraRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumVendRpd_cprd = NumVendRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd = TipoRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumParcRpd_cprd = NumParcRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumRecebRpd_cprd = NumRecebRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd = TipoRpgRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumContRpd_cprd = NumContRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd = ParcTypeRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumParcGerRpd_cprd = NumParcGerRpd_cprd
		' Me.Delete resolves to the Info overload below. That overload runs ValidaDELETE again
		' with the same values before the base Delete.
		Me.Delete(objCustaProprietarioRecebPtoDivInfo)
	Catch ex As Exception
		Throw
	End Try

End Sub

Public Sub Delete(objCustaProprietarioRecebPtoDivInfo As CustaProprietarioRecebPtoDivInfo)

	Dim TempEntity As New CustaProprietarioRecebPtoDiv
	
	Try
		
		ValidaDELETE(objCustaProprietarioRecebPtoDivInfo.CodPesCpd_cprd, objCustaProprietarioRecebPtoDivInfo.EmpresaCpd_cprd, objCustaProprietarioRecebPtoDivInfo.EmpresaRpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumContRpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumCpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumParcGerRpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumParcRpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumPerCpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumRecebRpd_cprd, objCustaProprietarioRecebPtoDivInfo.NumVendRpd_cprd, objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd, objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd, objCustaProprietarioRecebPtoDivInfo.ProdCpd_cprd, objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd, objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd)
		' The base Delete runs first. If it throws, the loaded rows are left as they were.
		MyBase.Delete(objCustaProprietarioRecebPtoDivInfo)			

		' When rows are loaded, the matching row is removed from them as well, so the
		' in-memory set agrees with the table. Cursor position and filter are saved and
		' restored around this block because the lookup repositions the cursor.
		If Me.RowCount <> 0 Then
			' The cursor and filter state is saved here and restored at RestaurarPosicaoFiltro
			' below, and FindByPrimaryKey runs between the two calls.
			Me.ArmazenarPosicaoEFiltro

			' A separate Info carries the key values for the lookup. Since all fifteen columns
			' form the key, it copies every field.
			Dim objCustaProprietarioRecebPtoDivInfoParameters As CustaProprietarioRecebPtoDivInfo = New CustaProprietarioRecebPtoDivInfo

			objCustaProprietarioRecebPtoDivInfoParameters.EmpresaCpd_cprd = objCustaProprietarioRecebPtoDivInfo.EmpresaCpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.ProdCpd_cprd = objCustaProprietarioRecebPtoDivInfo.ProdCpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumPerCpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumPerCpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.CodPesCpd_cprd = objCustaProprietarioRecebPtoDivInfo.CodPesCpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumCpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumCpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.EmpresaRpd_cprd = objCustaProprietarioRecebPtoDivInfo.EmpresaRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.ObraRpd_cprd = objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumVendRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumVendRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.TipoRpd_cprd = objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumParcRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumParcRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumRecebRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumRecebRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.TipoRpgRpd_cprd = objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumContRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumContRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.ParcTypeRpd_cprd = objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd
			objCustaProprietarioRecebPtoDivInfoParameters.NumParcGerRpd_cprd = objCustaProprietarioRecebPtoDivInfo.NumParcGerRpd_cprd

			' The lookup uses the copied key Info. On a match, the cursor sits on the loaded row
			' with those fifteen values; on no match, DefaultView reaches EOF.
			Me.FindByPrimaryKey(objCustaProprietarioRecebPtoDivInfoParameters)

			' Only a found row is removed. When the key is absent from the loaded set, nothing
			' local changes.
			If (Not Me.DefaultView.EOF = True) Then
				' adAffectCurrent limits both the delete and the AcceptChanges that follows to the
				' row under the cursor, so other loaded rows and their pending changes are left
				' alone.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			' This runs only on the RowCount <> 0 path, the same path that saved the state, so
			' each save is paired with one restore.
			Me.RestaurarPosicaoFiltro
		End If				
	Catch ex as Exception
		Throw
	End Try
End Sub

''' <summary>
''' This reads the current row into a new Info. With no current row, where BOF or EOF is
''' true, the Info comes back with none of its fields assigned.
''' </summary>
Public Function GetInfoData() As CustaProprietarioRecebPtoDivInfo
	' A new Info is built on each call, and it is filled only when the cursor is on a row.
	Dim objCustaProprietarioRecebPtoDivInfo As New CustaProprietarioRecebPtoDivInfo
	' Both EOF and BOF are tested, because the cursor can sit before the first row as well as
	' after the last.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then		
		' Values are read through the typed properties, so a NULL column yields whatever GetShort,
		' GetInteger or GetString return for it, not the empty-string rule of the s_ properties.
		objCustaProprietarioRecebPtoDivInfo.EmpresaCpd_cprd = Me.EmpresaCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ProdCpd_cprd = Me.ProdCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumPerCpd_cprd = Me.NumPerCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.CodPesCpd_cprd = Me.CodPesCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumCpd_cprd = Me.NumCpd_cprd
		objCustaProprietarioRecebPtoDivInfo.EmpresaRpd_cprd = Me.EmpresaRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ObraRpd_cprd = Me.ObraRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumVendRpd_cprd = Me.NumVendRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.TipoRpd_cprd = Me.TipoRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumParcRpd_cprd = Me.NumParcRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumRecebRpd_cprd = Me.NumRecebRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.TipoRpgRpd_cprd = Me.TipoRpgRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumContRpd_cprd = Me.NumContRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.ParcTypeRpd_cprd = Me.ParcTypeRpd_cprd
		objCustaProprietarioRecebPtoDivInfo.NumParcGerRpd_cprd = Me.NumParcGerRpd_cprd
	End If
	' Assigning to the returned Info sets that Info's own properties and does not write back to
	' the current row.
	Return objCustaProprietarioRecebPtoDivInfo
End Function


#End Region


	#Region "Parameters"
	''' <summary>
	''' ComVisible(False) keeps this factory away from COM clients, while
	''' CustaProprietarioRecebPtoDivColumnNames below is the part exposed to COM.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters
	
		
		''' <summary>
		''' Each access calls CriaADODBAParameter again rather than returning a stored object.
		''' The size argument is the VarChar length for string columns (5, 3, 1 and 4 below) and
		''' 0 for the integer types.
		''' </summary>
		Public Shared ReadOnly Property EmpresaCpd_cprd As UAUADODB.Parameter
			Get
				' The "@" prefix on each name is what GetInsertCommand and AddJoinCondition strip
				' to get the bare column name, so the text after "@" must equal the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCpd_cprd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProdCpd_cprd As UAUADODB.Parameter
			Get
				' Int parameters pass a size of 0, as do the SmallInt ones. Only the VarChar
				' entries carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@ProdCpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPerCpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPerCpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPesCpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesCpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpresaRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaRpd_cprd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraRpd_cprd As UAUADODB.Parameter
			Get
				' Length 5 here is the only place in this class where the size of ObraRpd_cprd is
				' stated.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraRpd_cprd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVendRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVendRpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRpd_cprd", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParcRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcRpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumRecebRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRecebRpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoRpgRpd_cprd As UAUADODB.Parameter
			Get
				' Length 1 for TipoRpgRpd_cprd is the smallest of the four VarChar sizes, which
				' are 5, 3, 1 and 4.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRpgRpd_cprd", System.Data.SqlDbType.VarChar, 1)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumContRpd_cprd As UAUADODB.Parameter
			Get
				' NumContRpd_cprd is SmallInt, matching the Int16 typed property and the Int16
				' argument in LoadByPrimaryKey.
				Return UAUADODBUtil.CriaADODBAParameter("@NumContRpd_cprd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ParcTypeRpd_cprd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParcTypeRpd_cprd", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParcGerRpd_cprd As UAUADODB.Parameter
			Get
				' Every property in this class creates a fresh parameter. The Where, Aggregate and
				' Join builders therefore never share one parameter object between two conditions.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerRpd_cprd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property			
		
	End class
	#End Region	

	#Region "ColumnNames"		
	''' <summary>
	''' ComClass exposes these read-only names to COM clients. The strings must match the
	''' ColumnNames constants and the names passed to GetField.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public class CustaProprietarioRecebPtoDivColumnNames

		Public ReadOnly Property EmpresaCpd_cprd As String
			Get
				' Each property returns a literal instead of reading the ColumnNames constant, so
				' the two lists are kept equal only by their text.
				Return "EmpresaCpd_cprd"
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cprd As String
			Get
				Return "ProdCpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cprd As String
			Get
				Return "NumPerCpd_cprd"
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cprd As String
			Get
				Return "CodPesCpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumCpd_cprd As String
			Get
				Return "NumCpd_cprd"
			End Get
		End Property

		Public ReadOnly Property EmpresaRpd_cprd As String
			Get
				Return "EmpresaRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property ObraRpd_cprd As String
			Get
				Return "ObraRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_cprd As String
			Get
				Return "NumVendRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property TipoRpd_cprd As String
			Get
				Return "TipoRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_cprd As String
			Get
				Return "NumParcRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_cprd As String
			Get
				Return "NumRecebRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_cprd As String
			Get
				Return "TipoRpgRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumContRpd_cprd As String
			Get
				Return "NumContRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_cprd As String
			Get
				Return "ParcTypeRpd_cprd"
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_cprd As String
			Get
				Return "NumParcGerRpd_cprd"
			End Get
		End Property

	End Class

	''' <summary>
	''' The Where and Aggregate builders use these constants, so each one must equal the real
	''' column name.
	''' </summary>
	<ComVisible(False)> _
	Public class ColumnNames
	
		''' <summary>
		''' Const values are compiled into the code that uses them. A change here only reaches other
		''' assemblies once they are rebuilt.
		''' </summary>
		Public Const EmpresaCpd_cprd As String = "EmpresaCpd_cprd"
		Public Const ProdCpd_cprd As String = "ProdCpd_cprd"
		Public Const NumPerCpd_cprd As String = "NumPerCpd_cprd"
		Public Const CodPesCpd_cprd As String = "CodPesCpd_cprd"
		Public Const NumCpd_cprd As String = "NumCpd_cprd"
		Public Const EmpresaRpd_cprd As String = "EmpresaRpd_cprd"
		Public Const ObraRpd_cprd As String = "ObraRpd_cprd"
		Public Const NumVendRpd_cprd As String = "NumVendRpd_cprd"
		Public Const TipoRpd_cprd As String = "TipoRpd_cprd"
		Public Const NumParcRpd_cprd As String = "NumParcRpd_cprd"
		Public Const NumRecebRpd_cprd As String = "NumRecebRpd_cprd"
		Public Const TipoRpgRpd_cprd As String = "TipoRpgRpd_cprd"
		Public Const NumContRpd_cprd As String = "NumContRpd_cprd"
		Public Const ParcTypeRpd_cprd As String = "ParcTypeRpd_cprd"
		Public Const NumParcGerRpd_cprd As String = "NumParcGerRpd_cprd"

	End Class
	#End Region

#Region "MyFields"	
''' <summary>
''' There is one Field slot per column. Each typed property passes its slot to GetField together
''' with the column name.
''' </summary>
Private class MyFields

	''' <summary>
	''' The fifteen slots start as Nothing. The shown code only reads them, passing each one to
	''' GetField together with its column name.
	''' </summary>
	Public Property EmpresaCpd_cprd As UAUADODB.Field

	Public Property ProdCpd_cprd As UAUADODB.Field

	Public Property NumPerCpd_cprd As UAUADODB.Field

	Public Property CodPesCpd_cprd As UAUADODB.Field

	Public Property NumCpd_cprd As UAUADODB.Field

	Public Property EmpresaRpd_cprd As UAUADODB.Field

	Public Property ObraRpd_cprd As UAUADODB.Field

	Public Property NumVendRpd_cprd As UAUADODB.Field

	Public Property TipoRpd_cprd As UAUADODB.Field

	Public Property NumParcRpd_cprd As UAUADODB.Field

	Public Property NumRecebRpd_cprd As UAUADODB.Field

	Public Property TipoRpgRpd_cprd As UAUADODB.Field

	Public Property NumContRpd_cprd As UAUADODB.Field

	Public Property ParcTypeRpd_cprd As UAUADODB.Field

	Public Property NumParcGerRpd_cprd As UAUADODB.Field


End Class
#End Region		


#Region "WhereClause"
   <ComVisible(False)> _
Public class WhereClause
		
	''' <summary>
	''' The entity is stored for the TearOff properties, which use its Query and QuerySource for
	''' every condition they register.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
		
	''' <summary>
	''' Every read of a TearOff property registers a new WhereParameter with the query, so it
	''' can add several conditions on one column. The plain properties below read it once and
	''' cache the result.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' The tear-off object is created once per clause. Its properties are not cached, so
			' each read of a TearOff property still adds a new condition.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	<ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property EmpresaCpd_cprd() As WhereParameter
			Get
				' Each new condition starts with Operand.Equal and a fresh parameter from the
				' Parameters factory, and it is registered under this entity's QuerySource before
				' it is returned.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCpd_cprd, Parameters.EmpresaCpd_cprd, WhereParameter.Operand.Equal)
				' The table name passed here is QuerySource, so all conditions on this entity are
				' qualified with the same table name.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdCpd_cprd, Parameters.ProdCpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerCpd_cprd, Parameters.NumPerCpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCpd_cprd, Parameters.CodPesCpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpd_cprd, Parameters.NumCpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaRpd_cprd, Parameters.EmpresaRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraRpd_cprd, Parameters.ObraRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendRpd_cprd, Parameters.NumVendRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRpd_cprd, Parameters.TipoRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcRpd_cprd, Parameters.NumParcRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRecebRpd_cprd, Parameters.NumRecebRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRpgRpd_cprd, Parameters.TipoRpgRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContRpd_cprd, Parameters.NumContRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcTypeRpd_cprd, Parameters.ParcTypeRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_cprd() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerRpd_cprd, Parameters.NumParcGerRpd_cprd, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' This clears the cached parameters as well as flushing the query. Without the first step,
	''' the cached properties would keep returning parameters that are no longer registered, and
	''' their conditions would silently stop applying.
	''' </summary>
	Public Sub WhereClauseReset()

		' All fifteen cached fields have to be cleared here. A column left out would keep handing
		' back its old parameter after the query was flushed.
		Me._EmpresaCpd_cprd_W = Nothing
		Me._ProdCpd_cprd_W = Nothing
		Me._NumPerCpd_cprd_W = Nothing
		Me._CodPesCpd_cprd_W = Nothing
		Me._NumCpd_cprd_W = Nothing
		Me._EmpresaRpd_cprd_W = Nothing
		Me._ObraRpd_cprd_W = Nothing
		Me._NumVendRpd_cprd_W = Nothing
		Me._TipoRpd_cprd_W = Nothing
		Me._NumParcRpd_cprd_W = Nothing
		Me._NumRecebRpd_cprd_W = Nothing
		Me._TipoRpgRpd_cprd_W = Nothing
		Me._NumContRpd_cprd_W = Nothing
		Me._ParcTypeRpd_cprd_W = Nothing
		Me._NumParcGerRpd_cprd_W = Nothing
	
		' The flush comes after the cache is cleared, so the next property read registers a new
		' condition with an empty query.
		Me._entity.Query.FlushWhereParameters()

	End Sub						

	Private _EmpresaCpd_cprd_W As WhereParameter = Nothing
	''' <summary>
	''' The first access registers the condition, and later accesses return the same object.
	''' Each column therefore gets at most one condition through this property until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property EmpresaCpd_cprd() As WhereParameter 
		Get
			' Only the first read calls TearOff. Reading EmpresaCpd_cprd twice returns the same
			' WhereParameter and registers it only once.
			If _EmpresaCpd_cprd_W Is Nothing Then
				_EmpresaCpd_cprd_W = TearOff.EmpresaCpd_cprd
			End If
			Return _EmpresaCpd_cprd_W
		End Get
	End Property

	Private _ProdCpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property ProdCpd_cprd() As WhereParameter 
		Get
			If _ProdCpd_cprd_W Is Nothing Then
				_ProdCpd_cprd_W = TearOff.ProdCpd_cprd
			End If
			Return _ProdCpd_cprd_W
		End Get
	End Property

	Private _NumPerCpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumPerCpd_cprd() As WhereParameter 
		Get
			If _NumPerCpd_cprd_W Is Nothing Then
				_NumPerCpd_cprd_W = TearOff.NumPerCpd_cprd
			End If
			Return _NumPerCpd_cprd_W
		End Get
	End Property

	Private _CodPesCpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property CodPesCpd_cprd() As WhereParameter 
		Get
			If _CodPesCpd_cprd_W Is Nothing Then
				_CodPesCpd_cprd_W = TearOff.CodPesCpd_cprd
			End If
			Return _CodPesCpd_cprd_W
		End Get
	End Property

	Private _NumCpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumCpd_cprd() As WhereParameter 
		Get
			If _NumCpd_cprd_W Is Nothing Then
				_NumCpd_cprd_W = TearOff.NumCpd_cprd
			End If
			Return _NumCpd_cprd_W
		End Get
	End Property

	Private _EmpresaRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property EmpresaRpd_cprd() As WhereParameter 
		Get
			If _EmpresaRpd_cprd_W Is Nothing Then
				_EmpresaRpd_cprd_W = TearOff.EmpresaRpd_cprd
			End If
			Return _EmpresaRpd_cprd_W
		End Get
	End Property

	Private _ObraRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property ObraRpd_cprd() As WhereParameter 
		Get
			If _ObraRpd_cprd_W Is Nothing Then
				_ObraRpd_cprd_W = TearOff.ObraRpd_cprd
			End If
			Return _ObraRpd_cprd_W
		End Get
	End Property

	Private _NumVendRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumVendRpd_cprd() As WhereParameter 
		Get
			If _NumVendRpd_cprd_W Is Nothing Then
				_NumVendRpd_cprd_W = TearOff.NumVendRpd_cprd
			End If
			Return _NumVendRpd_cprd_W
		End Get
	End Property

	Private _TipoRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property TipoRpd_cprd() As WhereParameter 
		Get
			If _TipoRpd_cprd_W Is Nothing Then
				_TipoRpd_cprd_W = TearOff.TipoRpd_cprd
			End If
			Return _TipoRpd_cprd_W
		End Get
	End Property

	Private _NumParcRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumParcRpd_cprd() As WhereParameter 
		Get
			If _NumParcRpd_cprd_W Is Nothing Then
				_NumParcRpd_cprd_W = TearOff.NumParcRpd_cprd
			End If
			Return _NumParcRpd_cprd_W
		End Get
	End Property

	Private _NumRecebRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumRecebRpd_cprd() As WhereParameter 
		Get
			If _NumRecebRpd_cprd_W Is Nothing Then
				_NumRecebRpd_cprd_W = TearOff.NumRecebRpd_cprd
			End If
			Return _NumRecebRpd_cprd_W
		End Get
	End Property

	Private _TipoRpgRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property TipoRpgRpd_cprd() As WhereParameter 
		Get
			If _TipoRpgRpd_cprd_W Is Nothing Then
				_TipoRpgRpd_cprd_W = TearOff.TipoRpgRpd_cprd
			End If
			Return _TipoRpgRpd_cprd_W
		End Get
	End Property

	Private _NumContRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumContRpd_cprd() As WhereParameter 
		Get
			If _NumContRpd_cprd_W Is Nothing Then
				_NumContRpd_cprd_W = TearOff.NumContRpd_cprd
			End If
			Return _NumContRpd_cprd_W
		End Get
	End Property

	Private _ParcTypeRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property ParcTypeRpd_cprd() As WhereParameter 
		Get
			If _ParcTypeRpd_cprd_W Is Nothing Then
				_ParcTypeRpd_cprd_W = TearOff.ParcTypeRpd_cprd
			End If
			Return _ParcTypeRpd_cprd_W
		End Get
	End Property

	Private _NumParcGerRpd_cprd_W As WhereParameter = Nothing
	Public ReadOnly Property NumParcGerRpd_cprd() As WhereParameter 
		Get
			If _NumParcGerRpd_cprd_W Is Nothing Then
				_NumParcGerRpd_cprd_W = TearOff.NumParcGerRpd_cprd
			End If
			Return _NumParcGerRpd_cprd_W
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter = Nothing
	''' <summary>
	''' The entity is set once in the constructor and never changed in the shown code, so a clause
	''' always belongs to the entity that created it.
	''' </summary>
	Private _entity As BusinessEntity
End Class
#End Region	

#Region "Aggregate Clause"
<ComVisible(False)> _
Public class AggregateClause
	
	''' <summary>
	''' The entity reference gives the TearOff properties access to Query.AddAggregateParameter.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' As with WhereClause, each TearOff read adds a new AggregateParameter. The cached
	''' properties add at most one per column.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property EmpresaCpd_cprd() As AggregateParameter
			Get
				' No operand is given here, unlike the WhereClause conditions, and
				' AddAggregateParameter receives only the parameter, with no table name.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCpd_cprd, Parameters.EmpresaCpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdCpd_cprd, Parameters.ProdCpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerCpd_cprd, Parameters.NumPerCpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCpd_cprd, Parameters.CodPesCpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpd_cprd, Parameters.NumCpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaRpd_cprd, Parameters.EmpresaRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraRpd_cprd, Parameters.ObraRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendRpd_cprd, Parameters.NumVendRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpd_cprd, Parameters.TipoRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcRpd_cprd, Parameters.NumParcRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRecebRpd_cprd, Parameters.NumRecebRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpgRpd_cprd, Parameters.TipoRpgRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContRpd_cprd, Parameters.NumContRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcTypeRpd_cprd, Parameters.ParcTypeRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_cprd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerRpd_cprd, Parameters.NumParcGerRpd_cprd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Private _clause as AggregateClause
	End Class
	
	''' <summary>
	''' This takes the same two steps as WhereClauseReset: drop the cached AggregateParameters,
	''' then flush them from the query.
	''' </summary>
	Public Sub AggregateClauseReset()

	' The fifteen cached aggregate fields are cleared before FlushAggregateParameters, in the same
	' order of steps as WhereClauseReset.
	Me._EmpresaCpd_cprd_W = Nothing
	Me._ProdCpd_cprd_W = Nothing
	Me._NumPerCpd_cprd_W = Nothing
	Me._CodPesCpd_cprd_W = Nothing
	Me._NumCpd_cprd_W = Nothing
	Me._EmpresaRpd_cprd_W = Nothing
	Me._ObraRpd_cprd_W = Nothing
	Me._NumVendRpd_cprd_W = Nothing
	Me._TipoRpd_cprd_W = Nothing
	Me._NumParcRpd_cprd_W = Nothing
	Me._NumRecebRpd_cprd_W = Nothing
	Me._TipoRpgRpd_cprd_W = Nothing
	Me._NumContRpd_cprd_W = Nothing
	Me._ParcTypeRpd_cprd_W = Nothing
	Me._NumParcGerRpd_cprd_W = Nothing
	
		' After the flush the query holds no aggregates, and the next read of a cached property
		' adds a new one.
		Me._entity.Query.FlushAggregateParameters()

	End Sub
		
	Private _EmpresaCpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property EmpresaCpd_cprd() As AggregateParameter
		Get
			' As with WhereClause, the cache keeps a column to one AggregateParameter until
			' AggregateClauseReset runs.
			If _EmpresaCpd_cprd_W Is Nothing Then
				_EmpresaCpd_cprd_W = TearOff.EmpresaCpd_cprd
			End If
			Return _EmpresaCpd_cprd_W
		End Get
	End Property

	Private _ProdCpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property ProdCpd_cprd() As AggregateParameter
		Get
			If _ProdCpd_cprd_W Is Nothing Then
				_ProdCpd_cprd_W = TearOff.ProdCpd_cprd
			End If
			Return _ProdCpd_cprd_W
		End Get
	End Property

	Private _NumPerCpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumPerCpd_cprd() As AggregateParameter
		Get
			If _NumPerCpd_cprd_W Is Nothing Then
				_NumPerCpd_cprd_W = TearOff.NumPerCpd_cprd
			End If
			Return _NumPerCpd_cprd_W
		End Get
	End Property

	Private _CodPesCpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property CodPesCpd_cprd() As AggregateParameter
		Get
			If _CodPesCpd_cprd_W Is Nothing Then
				_CodPesCpd_cprd_W = TearOff.CodPesCpd_cprd
			End If
			Return _CodPesCpd_cprd_W
		End Get
	End Property

	Private _NumCpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumCpd_cprd() As AggregateParameter
		Get
			If _NumCpd_cprd_W Is Nothing Then
				_NumCpd_cprd_W = TearOff.NumCpd_cprd
			End If
			Return _NumCpd_cprd_W
		End Get
	End Property

	Private _EmpresaRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property EmpresaRpd_cprd() As AggregateParameter
		Get
			If _EmpresaRpd_cprd_W Is Nothing Then
				_EmpresaRpd_cprd_W = TearOff.EmpresaRpd_cprd
			End If
			Return _EmpresaRpd_cprd_W
		End Get
	End Property

	Private _ObraRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property ObraRpd_cprd() As AggregateParameter
		Get
			If _ObraRpd_cprd_W Is Nothing Then
				_ObraRpd_cprd_W = TearOff.ObraRpd_cprd
			End If
			Return _ObraRpd_cprd_W
		End Get
	End Property

	Private _NumVendRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumVendRpd_cprd() As AggregateParameter
		Get
			If _NumVendRpd_cprd_W Is Nothing Then
				_NumVendRpd_cprd_W = TearOff.NumVendRpd_cprd
			End If
			Return _NumVendRpd_cprd_W
		End Get
	End Property

	Private _TipoRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property TipoRpd_cprd() As AggregateParameter
		Get
			If _TipoRpd_cprd_W Is Nothing Then
				_TipoRpd_cprd_W = TearOff.TipoRpd_cprd
			End If
			Return _TipoRpd_cprd_W
		End Get
	End Property

	Private _NumParcRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumParcRpd_cprd() As AggregateParameter
		Get
			If _NumParcRpd_cprd_W Is Nothing Then
				_NumParcRpd_cprd_W = TearOff.NumParcRpd_cprd
			End If
			Return _NumParcRpd_cprd_W
		End Get
	End Property

	Private _NumRecebRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumRecebRpd_cprd() As AggregateParameter
		Get
			If _NumRecebRpd_cprd_W Is Nothing Then
				_NumRecebRpd_cprd_W = TearOff.NumRecebRpd_cprd
			End If
			Return _NumRecebRpd_cprd_W
		End Get
	End Property

	Private _TipoRpgRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property TipoRpgRpd_cprd() As AggregateParameter
		Get
			If _TipoRpgRpd_cprd_W Is Nothing Then
				_TipoRpgRpd_cprd_W = TearOff.TipoRpgRpd_cprd
			End If
			Return _TipoRpgRpd_cprd_W
		End Get
	End Property

	Private _NumContRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumContRpd_cprd() As AggregateParameter
		Get
			If _NumContRpd_cprd_W Is Nothing Then
				_NumContRpd_cprd_W = TearOff.NumContRpd_cprd
			End If
			Return _NumContRpd_cprd_W
		End Get
	End Property

	Private _ParcTypeRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property ParcTypeRpd_cprd() As AggregateParameter
		Get
			If _ParcTypeRpd_cprd_W Is Nothing Then
				_ParcTypeRpd_cprd_W = TearOff.ParcTypeRpd_cprd
			End If
			Return _ParcTypeRpd_cprd_W
		End Get
	End Property

	Private _NumParcGerRpd_cprd_W As AggregateParameter = Nothing
	Public ReadOnly Property NumParcGerRpd_cprd() As AggregateParameter
		Get
			If _NumParcGerRpd_cprd_W Is Nothing Then
				_NumParcGerRpd_cprd_W = TearOff.NumParcGerRpd_cprd
			End If
			Return _NumParcGerRpd_cprd_W
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter = Nothing
	Private _entity As BusinessEntity
End Class
#End Region	

#Region "JoinClause"
   <ComVisible(False)> _
Public class JoinClause


       ''' <summary>
       ''' The clause wraps one JoinParameter taken from JoinsProxy, and every call in this class
       ''' changes that same object.
       ''' </summary>
       Public Sub New(ByVal JParameter As JoinParameter)

		_joinparameter = JParameter
           
       End Sub
           

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off is built over the same JoinParameter, so conditions it adds go into
				' _joinparameter.JoinConditions next to those added by AddJoinCondition.
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

       Public Sub AddResultColumn(ByVal ColumnName As String)
		' Result columns are handed straight to the JoinParameter, and this class keeps no record
		' of them.
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub
       
          Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
       End Sub
       
       Protected Sub ClearJoinConditions()
		' The dictionary and the cached fields are cleared together. A cached condition left set
		' would still be returned by the alias properties after it had gone from JoinConditions.
		_joinparameter.JoinConditions.Clear()
		_EmpresaCpd_cprd_J = Nothing
		_ProdCpd_cprd_J = Nothing
		_NumPerCpd_cprd_J = Nothing
		_CodPesCpd_cprd_J = Nothing
		_NumCpd_cprd_J = Nothing
		_EmpresaRpd_cprd_J = Nothing
		_ObraRpd_cprd_J = Nothing
		_NumVendRpd_cprd_J = Nothing
		_TipoRpd_cprd_J = Nothing
		_NumParcRpd_cprd_J = Nothing
		_NumRecebRpd_cprd_J = Nothing
		_TipoRpgRpd_cprd_J = Nothing
		_NumContRpd_cprd_J = Nothing
		_ParcTypeRpd_cprd_J = Nothing
		_NumParcGerRpd_cprd_J = Nothing
       End Sub
       

       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                                               Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

               Dim cond As JoinCondition = Nothing
               Dim strName As String

               ' Without a source clause, the key is the bare column name. With one, the name is
               ' qualified by that clause's alias: alias V with parameter @NumVendRpd_cprd gives
               ' "[V].[NumVendRpd_cprd]".
               If (FromJoinClause Is Nothing) Then
                   ' With FromJoinClause Nothing, @NumVendRpd_cprd becomes the key
                   ' "NumVendRpd_cprd", the same key the TearOff properties look up.
                   strName = ColumnParameter.Name.Replace("@", "")
               Else
                   strName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
               End If


			' An existing condition under the same name is returned instead of adding a second
			' one. On a repeat call, the parameter passed is not used.
			If (_joinparameter.JoinConditions.ContainsKey(strName)) Then

			    cond = _joinparameter.JoinConditions(strName)

			Else

                   ' A new condition gets an empty third argument, the caller's operand, False,
                   ' and Nothing for the last two arguments. Unlike the TearOff properties, it
                   ' passes no table name.
                   cond = New JoinCondition(strName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   _joinparameter.AddJoinCondition(cond)

			End If		
	
			Return cond
       End Function		
	
	<ComVisible(False)> _
	Public class TearOffJoinParameter
       
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property EmpresaCpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				' The lookup uses the bare column name. AddJoinCondition uses the same key
				' when FromJoinClause is Nothing, so both routes share one condition.
				If (_clause.JoinConditions.ContainsKey("EmpresaCpd_cprd")) Then

				    ' An existing entry is returned as it is, so a condition added earlier by
				    ' AddJoinCondition under the bare name is the one handed back here.
				    where = _clause.JoinConditions("EmpresaCpd_cprd")

				Else

                       ' The last argument names this entity's table, which AddJoinCondition
                       ' leaves as Nothing. Which route first creates a key therefore decides how
                       ' that condition is built.
                       where = New JoinCondition("EmpresaCpd_cprd", Parameters.EmpresaCpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("ProdCpd_cprd")) Then

				    where = _clause.JoinConditions("ProdCpd_cprd")

				Else

                       where = New JoinCondition("ProdCpd_cprd", Parameters.ProdCpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumPerCpd_cprd")) Then

				    where = _clause.JoinConditions("NumPerCpd_cprd")

				Else

                       where = New JoinCondition("NumPerCpd_cprd", Parameters.NumPerCpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("CodPesCpd_cprd")) Then

				    where = _clause.JoinConditions("CodPesCpd_cprd")

				Else

                       where = New JoinCondition("CodPesCpd_cprd", Parameters.CodPesCpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       ' The same look-up-or-add rule holds for every column, so each bare column
                       ' name maps to at most one condition per JoinParameter.
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumCpd_cprd")) Then

				    where = _clause.JoinConditions("NumCpd_cprd")

				Else

                       where = New JoinCondition("NumCpd_cprd", Parameters.NumCpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("EmpresaRpd_cprd")) Then

				    where = _clause.JoinConditions("EmpresaRpd_cprd")

				Else

                       where = New JoinCondition("EmpresaRpd_cprd", Parameters.EmpresaRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("ObraRpd_cprd")) Then

				    where = _clause.JoinConditions("ObraRpd_cprd")

				Else

                       where = New JoinCondition("ObraRpd_cprd", Parameters.ObraRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumVendRpd_cprd")) Then

				    where = _clause.JoinConditions("NumVendRpd_cprd")

				Else

                       where = New JoinCondition("NumVendRpd_cprd", Parameters.NumVendRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("TipoRpd_cprd")) Then

				    where = _clause.JoinConditions("TipoRpd_cprd")

				Else

                       where = New JoinCondition("TipoRpd_cprd", Parameters.TipoRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumParcRpd_cprd")) Then

				    where = _clause.JoinConditions("NumParcRpd_cprd")

				Else

                       where = New JoinCondition("NumParcRpd_cprd", Parameters.NumParcRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumRecebRpd_cprd")) Then

				    where = _clause.JoinConditions("NumRecebRpd_cprd")

				Else

                       where = New JoinCondition("NumRecebRpd_cprd", Parameters.NumRecebRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("TipoRpgRpd_cprd")) Then

				    where = _clause.JoinConditions("TipoRpgRpd_cprd")

				Else

                       where = New JoinCondition("TipoRpgRpd_cprd", Parameters.TipoRpgRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumContRpd_cprd")) Then

				    where = _clause.JoinConditions("NumContRpd_cprd")

				Else

                       where = New JoinCondition("NumContRpd_cprd", Parameters.NumContRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("ParcTypeRpd_cprd")) Then

				    where = _clause.JoinConditions("ParcTypeRpd_cprd")

				Else

                       where = New JoinCondition("ParcTypeRpd_cprd", Parameters.ParcTypeRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_cprd() As JoinCondition
			Get
				Dim where As JoinCondition

				If (_clause.JoinConditions.ContainsKey("NumParcGerRpd_cprd")) Then

				    where = _clause.JoinConditions("NumParcGerRpd_cprd")

				Else

                       where = New JoinCondition("NumParcGerRpd_cprd", Parameters.NumParcGerRpd_cprd, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioRecebPtoDiv")
                       _clause.AddJoinCondition(where)

				End If		
						
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class

    #Region "Alias"
    Private _EmpresaCpd_cprd_J As JoinCondition = Nothing
    ''' <summary>
    ''' The condition is cached for this JoinClause instance only, because JoinsProxy builds a
    ''' new instance on each indexer read.
    ''' </summary>
    Public ReadOnly Property EmpresaCpd_cprd() As JoinCondition
        Get
            ' The first read goes through TearOff, which itself returns an existing JoinConditions
            ' entry when there is one, so the cache and the dictionary hold the same condition.
            If _EmpresaCpd_cprd_J is Nothing Then
                   _EmpresaCpd_cprd_J = TearOff.EmpresaCpd_cprd
           End If
           Return _EmpresaCpd_cprd_J
        End Get
    End Property
    Private _ProdCpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property ProdCpd_cprd() As JoinCondition
        Get
            If _ProdCpd_cprd_J is Nothing Then
                   _ProdCpd_cprd_J = TearOff.ProdCpd_cprd
           End If
           Return _ProdCpd_cprd_J
        End Get
    End Property
    Private _NumPerCpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumPerCpd_cprd() As JoinCondition
        Get
            If _NumPerCpd_cprd_J is Nothing Then
                   _NumPerCpd_cprd_J = TearOff.NumPerCpd_cprd
           End If
           Return _NumPerCpd_cprd_J
        End Get
    End Property
    Private _CodPesCpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property CodPesCpd_cprd() As JoinCondition
        Get
            If _CodPesCpd_cprd_J is Nothing Then
                   _CodPesCpd_cprd_J = TearOff.CodPesCpd_cprd
           End If
           Return _CodPesCpd_cprd_J
        End Get
    End Property
    Private _NumCpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumCpd_cprd() As JoinCondition
        Get
            If _NumCpd_cprd_J is Nothing Then
                   _NumCpd_cprd_J = TearOff.NumCpd_cprd
           End If
           Return _NumCpd_cprd_J
        End Get
    End Property
    Private _EmpresaRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property EmpresaRpd_cprd() As JoinCondition
        Get
            If _EmpresaRpd_cprd_J is Nothing Then
                   _EmpresaRpd_cprd_J = TearOff.EmpresaRpd_cprd
           End If
           Return _EmpresaRpd_cprd_J
        End Get
    End Property
    Private _ObraRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property ObraRpd_cprd() As JoinCondition
        Get
            If _ObraRpd_cprd_J is Nothing Then
                   _ObraRpd_cprd_J = TearOff.ObraRpd_cprd
           End If
           Return _ObraRpd_cprd_J
        End Get
    End Property
    Private _NumVendRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumVendRpd_cprd() As JoinCondition
        Get
            If _NumVendRpd_cprd_J is Nothing Then
                   _NumVendRpd_cprd_J = TearOff.NumVendRpd_cprd
           End If
           Return _NumVendRpd_cprd_J
        End Get
    End Property
    Private _TipoRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property TipoRpd_cprd() As JoinCondition
        Get
            If _TipoRpd_cprd_J is Nothing Then
                   _TipoRpd_cprd_J = TearOff.TipoRpd_cprd
           End If
           Return _TipoRpd_cprd_J
        End Get
    End Property
    Private _NumParcRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumParcRpd_cprd() As JoinCondition
        Get
            If _NumParcRpd_cprd_J is Nothing Then
                   _NumParcRpd_cprd_J = TearOff.NumParcRpd_cprd
           End If
           Return _NumParcRpd_cprd_J
        End Get
    End Property
    Private _NumRecebRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumRecebRpd_cprd() As JoinCondition
        Get
            If _NumRecebRpd_cprd_J is Nothing Then
                   _NumRecebRpd_cprd_J = TearOff.NumRecebRpd_cprd
           End If
           Return _NumRecebRpd_cprd_J
        End Get
    End Property
    Private _TipoRpgRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property TipoRpgRpd_cprd() As JoinCondition
        Get
            If _TipoRpgRpd_cprd_J is Nothing Then
                   _TipoRpgRpd_cprd_J = TearOff.TipoRpgRpd_cprd
           End If
           Return _TipoRpgRpd_cprd_J
        End Get
    End Property
    Private _NumContRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumContRpd_cprd() As JoinCondition
        Get
            If _NumContRpd_cprd_J is Nothing Then
                   _NumContRpd_cprd_J = TearOff.NumContRpd_cprd
           End If
           Return _NumContRpd_cprd_J
        End Get
    End Property
    Private _ParcTypeRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property ParcTypeRpd_cprd() As JoinCondition
        Get
            If _ParcTypeRpd_cprd_J is Nothing Then
                   _ParcTypeRpd_cprd_J = TearOff.ParcTypeRpd_cprd
           End If
           Return _ParcTypeRpd_cprd_J
        End Get
    End Property
    Private _NumParcGerRpd_cprd_J As JoinCondition = Nothing
    Public ReadOnly Property NumParcGerRpd_cprd() As JoinCondition
        Get
            If _NumParcGerRpd_cprd_J is Nothing Then
                   _NumParcGerRpd_cprd_J = TearOff.NumParcGerRpd_cprd
           End If
           Return _NumParcGerRpd_cprd_J
        End Get
    End Property
    #End Region	           	    

    ''' <summary>
    ''' This field is set only in the constructor, so a JoinClause always works on the JoinParameter
    ''' it was built with.
    ''' </summary>
    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
End Class

<ComVisible(False)> _
Public class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' A known alias gets a new JoinClause on every read, and an unknown alias gets Nothing, so
	''' chained calls on an unknown alias throw NullReferenceException. Because the JoinClause
	''' is fresh each time, its cached conditions do not carry over between reads.
	''' TearOffJoinParameter still returns the existing condition through the JoinConditions
	''' lookup.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    		Get
    			' Contains decides between the two branches, so the indexer never passes an
    			' unknown alias on to MyBase.Item.
    			If (MyBase.Contains(JoinedAlias)) Then

    			    ' Each read builds a new JoinClause around the same stored JoinParameter.
    			    ' Conditions added through any of these clauses therefore end up in that one
    			    ' parameter.
    			    Return New JoinClause(MyBase.Item(JoinedAlias))

    			else

    			    Return Nothing

    			End If

    		End Get
    End Property


End Class
#End Region	

End Class
