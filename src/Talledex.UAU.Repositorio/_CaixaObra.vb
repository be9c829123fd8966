' Maps rows of the CaixaObra table onto a recordset-backed entity, with a typed property and an s_
' text property for each column; the text form treats an empty string as NULL. Where, Aggregate
' and Joins build query conditions. Their clause objects create a condition on first read,
' register it with the base Query and cache it, so each cache must be cleared together with the
' query's list. The insert, update and delete commands take their parameters from Parameters. The
' insert binds its markers by position, so CreateParameters must keep Num_Cx, the identity key,
' last. AddNew, Insert, Alter and Delete check the info object, then copy its values into the
' current row or pass it to the base class.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the CaixaObra table. It exposes each column as a typed property and as a text
''' property, and builds the where, aggregate and join conditions and the insert, update and delete
''' commands.
''' </summary>
Public MustInherit Class _CaixaObra
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
	''' <summary>
	''' One MyFields holder per entity, created with the instance and not reassigned in this class.
	''' Each typed property passes its column's slot from it to GetField, together with the literal
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' The base constructor runs before QuerySource is set. The class is MustInherit, so this runs
	''' only while a derived type is being constructed.
	''' </summary>
	Public Sub New() 
		' Table name used by every query and command built here.
		Me.QuerySource = "CaixaObra"
	End Sub
	
	''' <summary>
	''' Passes straight through to the base. The AddNew overload that takes an info object calls
	''' MyBase.AddNew itself, so it does not go through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table, with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		' The table name is appended here without square brackets, while LoadByPrimaryKey and the
		' three command builders wrap it in brackets. The Boolean is whatever LoadFromSql reports
		' for the unfiltered SELECT.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		
	End Function
	
	''' <summary>
	''' Loads the single row whose Num_Cx equals the argument. The result is what LoadFromSql
	''' returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Cx As Int32) As Boolean
		
		' A one-entry list keyed by the @Num_Cx parameter. The same object feeds both the
		' declaration prefix below and the LoadFromSql call, so the value bound at run time is the
		' Num_Cx argument.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' The key value travels in the parameter list, not in the SQL text.
		parameters.Add(_CaixaObra.Parameters.Num_Cx, Num_Cx)
		Dim mySql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point wherePrimaryKey is still empty, so the text ends in "WHERE ". The key
		' predicate from GetWherePrimaryKey is appended in the LoadFromSql call below. The
		' statement starts with whatever CriaDeclaracaoParametros builds from the parameter list.
		mySql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey		
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		' The final text is the parameter declaration, then the SELECT with its trailing WHERE,
		' then the key predicate. The parameter list goes with it, so the predicate's marker has a
		' value when the statement runs.
		Return MyBase.LoadFromSql(mySql + wherePrimaryKey, parameters)
		
	End Function
	
	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
	''' </summary>
	Private objCaixaObra As CaixaObraColumnNames
	
	''' <summary>
	''' Created on first call and reused for the life of the entity.
	''' </summary>
	Public Function ColumnNamesCOM() As CaixaObraColumnNames
		If (objCaixaObra Is Nothing) Then objCaixaObra = New CaixaObraColumnNames
		Return objCaixaObra
	End Function
	
	' Property Num_Cx as Int32
	Public Overridable Property Num_Cx() As Int32
		Get
			' Typed access goes through GetField with the MyFields slot and the column name. The
			' text form of each column is in the matching s_ property.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Cx, "Num_Cx"))
		End Get
		Set(ByVal Value As Int32)
			' Num_Cx is left out of the insert column list, so a value set here before an insert
			' is not sent as a column. It still matters for key lookups, and for updates and
			' deletes of loaded rows.
			MyBase.SetInteger(MyBase.GetField(fields.Num_Cx, "Num_Cx"), Value)
		End Set
	End Property
	
	' Property CodPes_Cx as Int32
	Public Overridable Property CodPes_Cx() As Int32
		Get
			' An Int32 read through GetInteger, matching the Int SQL type of its parameter. AddNew
			' with an info object copies this column without a NULL test, so the info object's
			' value always lands in the row.
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_Cx, "CodPes_Cx"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_Cx, "CodPes_Cx"), Value)
		End Set
	End Property
	
	' Property Empresa_Cx as Int16
	Public Overridable Property Empresa_Cx() As Int16
		Get
			' Int16 pairs with the SmallInt parameter type, so only values from -32768 to 32767
			' fit. GetShort and SetShort keep the CLR type matched to that SQL type.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Cx, "Empresa_Cx"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Cx, "Empresa_Cx"), Value)
		End Set
	End Property
	
	' Property CodObr_Cx as String
	Public Overridable Property CodObr_Cx() As String
		Get
			' The one column that ValidaDadosNotNull requires on info objects. Its parameter is
			' VarChar with a declared size of 5.
			Return MyBase.GetString(MyBase.GetField(fields.CodObr_Cx, "CodObr_Cx"))
		End Get
		Set(ByVal Value As String)
			' The required-value check applies only to info objects given to AddNew, Insert and
			' Alter. An assignment here goes straight to SetString with no check.
			MyBase.SetString(MyBase.GetField(fields.CodObr_Cx, "CodObr_Cx"), Value)
		End Set
	End Property
	
	' Property NumProc_Cx as Int32
	Public Overridable Property NumProc_Cx() As Int32
		Get
			' Unlike CodPes_Cx, Empresa_Cx and CodObr_Cx, this column is treated as optional.
			' AddNew and GetInfoData both test it for NULL before copying, in either direction.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Cx, "NumProc_Cx"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_Cx, "NumProc_Cx"), Value)
		End Set
	End Property
	
	' Property CodIns_Cx as String
	Public Overridable Property CodIns_Cx() As String
		Get
			' This getter calls GetString without first testing for NULL. s_CodIns_Cx and
			' GetInfoData call IsColumnNull first, so use one of those when NULL must be told
			' apart from a value.
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_Cx, "CodIns_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_Cx, "CodIns_Cx"), Value)
		End Set
	End Property
	
	' Property Qtde_Cx as Double
	Public Overridable Property Qtde_Cx() As Double
		Get
			' A Double column. Its parameter is built from the ADO adDouble type with the two
			' extra arguments 18 and 6, not from a SqlDbType with one size.
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Cx, "Qtde_Cx"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_Cx, "Qtde_Cx"), Value)
		End Set
	End Property
	
	' Property Preco_Cx as Double
	Public Overridable Property Preco_Cx() As Double
		Get
			' Same parameter shape as Qtde_Cx. These two are the only columns whose Parameters
			' entry uses DataTypeEnum instead of SqlDbType.
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Cx, "Preco_Cx"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_Cx, "Preco_Cx"), Value)
		End Set
	End Property
	
	' Property DataPgto_Cx as DateTime
	Public Overridable Property DataPgto_Cx() As System.DateTime
		Get
			' A DateTime column. GetInfoData skips it when it is NULL, and the info object then
			' keeps the value a new CaixaObraInfo starts with.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_Cx, "DataPgto_Cx"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_Cx, "DataPgto_Cx"), Value)
		End Set
	End Property
	
	' Property Tipo_Cx as String
	Public Overridable Property Tipo_Cx() As String
		Get
			' A text column stored through SetString. Its Parameters entry is the narrowest
			' VarChar in the class.
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Cx, "Tipo_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Cx, "Tipo_Cx"), Value)
		End Set
	End Property
	
	' Property CatMovFin_Cx as String
	Public Overridable Property CatMovFin_Cx() As String
		Get
			' Its VarChar parameter has a declared size of 5, the same as CodObr_Cx and
			' ObraFisc_Cx.
			Return MyBase.GetString(MyBase.GetField(fields.CatMovFin_Cx, "CatMovFin_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CatMovFin_Cx, "CatMovFin_Cx"), Value)
		End Set
	End Property
	
	' Property CatIns_Cx as String
	Public Overridable Property CatIns_Cx() As String
		Get
			' Its VarChar parameter has a declared size of 30; Cap_Cx is the only other column
			' with that size.
			Return MyBase.GetString(MyBase.GetField(fields.CatIns_Cx, "CatIns_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CatIns_Cx, "CatIns_Cx"), Value)
		End Set
	End Property
	
	' Property Banco_Cx as Int16
	Public Overridable Property Banco_Cx() As Int16
		Get
			' Int16 and SmallInt like Empresa_Cx, but optional: AddNew and GetInfoData copy it
			' only when it is not NULL.
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_Cx, "Banco_Cx"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Banco_Cx, "Banco_Cx"), Value)
		End Set
	End Property
	
	' Property Conta_Cx as String
	Public Overridable Property Conta_Cx() As String
		Get
			' A text column whose VarChar parameter has a declared size of 20.
			Return MyBase.GetString(MyBase.GetField(fields.Conta_Cx, "Conta_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Conta_Cx, "Conta_Cx"), Value)
		End Set
	End Property
	
	' Property EntSai_Cx as Byte
	Public Overridable Property EntSai_Cx() As Byte
		Get
			' A Byte column paired with a TinyInt parameter, so its range is 0 to 255. GetByte and
			' SetByte carry the value.
			Return MyBase.GetByte(MyBase.GetField(fields.EntSai_Cx, "EntSai_Cx"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.EntSai_Cx, "EntSai_Cx"), Value)
		End Set
	End Property
	
	' Property NumEntSai_Cx as Int32
	Public Overridable Property NumEntSai_Cx() As Int32
		Get
			' An Int32 column with an Int parameter, treated as optional by AddNew and
			' GetInfoData.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEntSai_Cx, "NumEntSai_Cx"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumEntSai_Cx, "NumEntSai_Cx"), Value)
		End Set
	End Property
	
	' Property Obs_Cx as String
	Public Overridable Property Obs_Cx() As String
		Get
			' Read through GetString. GetInfoData copies it only when IsColumnNull reports a
			' value.
			Return MyBase.GetString(MyBase.GetField(fields.Obs_Cx, "Obs_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_Cx, "Obs_Cx"), Value)
		End Set
	End Property
	
	' Property UsrCad_Cx as String
	Public Overridable Property UsrCad_Cx() As String
		Get
			' Its VarChar parameter has a declared size of 8, the same as UsrAlt_Cx. No code in
			' this class fills it in automatically; it holds whatever the caller or the info
			' object supplies.
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Cx, "UsrCad_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Cx, "UsrCad_Cx"), Value)
		End Set
	End Property
	
	' Property DataCad_Cx as DateTime
	Public Overridable Property DataCad_Cx() As System.DateTime
		Get
			' No code here sets this from the clock. AddNew copies it from the info object only
			' when that object's column is not NULL.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Cx, "DataCad_Cx"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Cx, "DataCad_Cx"), Value)
		End Set
	End Property
	
	' Property UsrAlt_Cx as String
	Public Overridable Property UsrAlt_Cx() As String
		Get
			' Set only by callers or by AddNew. Alter hands the info object to the base class
			' without filling this in.
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Cx, "UsrAlt_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Cx, "UsrAlt_Cx"), Value)
		End Set
	End Property
	
	' Property DataAlt_Cx as DateTime
	Public Overridable Property DataAlt_Cx() As System.DateTime
		Get
			' A DateTime like DataCad_Cx, with the same optional treatment in AddNew and
			' GetInfoData.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Cx, "DataAlt_Cx"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Cx, "DataAlt_Cx"), Value)
		End Set
	End Property
	
	' Property Anexos_Cx as Byte
	Public Overridable Property Anexos_Cx() As Byte
		Get
			' A Byte column with a TinyInt parameter, range 0 to 255, like EntSai_Cx.
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cx, "Anexos_Cx"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Cx, "Anexos_Cx"), Value)
		End Set
	End Property
	
	' Property Cap_Cx as String
	Public Overridable Property Cap_Cx() As String
		Get
			' A text column whose VarChar parameter has a declared size of 30.
			Return MyBase.GetString(MyBase.GetField(fields.Cap_Cx, "Cap_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_Cx, "Cap_Cx"), Value)
		End Set
	End Property
	
	' Property ObraFisc_Cx as String
	Public Overridable Property ObraFisc_Cx() As String
		Get
			' Declared like CodObr_Cx, VarChar with size 5, but not part of the required-value
			' check.
			Return MyBase.GetString(MyBase.GetField(fields.ObraFisc_Cx, "ObraFisc_Cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraFisc_Cx, "ObraFisc_Cx"), Value)
		End Set
	End Property
	
	' Property NumNfe_Cx as Int32
	Public Overridable Property NumNfe_Cx() As Int32
		Get
			' An Int32 column with an Int parameter, optional in AddNew and GetInfoData.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_Cx, "NumNfe_Cx"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumNfe_Cx, "NumNfe_Cx"), Value)
		End Set
	End Property
	
	' Property HistLanc_cx as String
	Public Overridable Property HistLanc_cx() As String
		Get
			' The longest text column: its VarChar parameter has a declared size of 500.
			Return MyBase.GetString(MyBase.GetField(fields.HistLanc_cx, "HistLanc_cx"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HistLanc_cx, "HistLanc_cx"), Value)
		End Set
	End Property
	
	' Property SolReembolso_Cx as Int32
	Public Overridable Property SolReembolso_Cx() As Int32
		Get
			' An Int32 column. Its parameter is the last data column that CreateParameters
			' appends, directly before Num_Cx.
			Return MyBase.GetInteger(MyBase.GetField(fields.SolReembolso_Cx, "SolReembolso_Cx"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.SolReembolso_Cx, "SolReembolso_Cx"), Value)
		End Set
	End Property
	
 
	' Property String Num_Cx
	Public Overridable Property s_Num_Cx() As String
		Get
			' A null column reads as an empty string without going through the typed getter.
			If MyBase.IsColumnNull("Num_Cx") Then
				Return String.Empty
			End If
			' Reached only when the column is not NULL. The text form of the integer comes from
			' GetIntegerAsString.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Cx, "Num_Cx"))
		End Get
		Set (ByVal Value As String)
			' An empty string is the null marker for every s_ property. Assigning "" stores a
			' database NULL, so a text column cannot hold an empty string set through this path,
			' and NULL reads back as "".
			If (String.Empty = Value) Then
				' In Visual Basic, comparing Nothing with String.Empty using = gives True, so
				' assigning Nothing also stores NULL. A string of spaces is not empty and goes on
				' to the conversion instead.
				MyBase.SetColumnNull("Num_Cx")
			Else
				' Non-empty text is converted by SetIntegerAsString and stored through the typed
				' Num_Cx setter.
				Me.Num_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
 
	' Property String CodPes_Cx
	Public Overridable Property s_CodPes_Cx() As String
		Get
			' Same NULL-first pattern as s_Num_Cx: IsColumnNull is checked by column name before
			' GetField is reached.
			If MyBase.IsColumnNull("CodPes_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_Cx, "CodPes_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CodPes_Cx")
			Else
				' If SetIntegerAsString rejects the text, the exception leaves before the typed
				' setter runs, so the column keeps its previous value.
				Me.CodPes_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Empresa_Cx
	Public Overridable Property s_Empresa_Cx() As String
		Get
			If MyBase.IsColumnNull("Empresa_Cx") Then
				Return String.Empty
			End If
			' The text form comes from GetShortAsString, matching the Int16 type of Empresa_Cx.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Cx, "Empresa_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Empresa_Cx")
			Else
				' The converted value is assigned to the Int16 property, so a number outside
				' -32768 to 32767 cannot be stored through this path.
				Me.Empresa_Cx = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
 
	' Property String CodObr_Cx
	Public Overridable Property s_CodObr_Cx() As String
		Get
			If MyBase.IsColumnNull("CodObr_Cx") Then
				Return String.Empty
			End If
			' Text columns go through GetStringAsString and SetStringAsString, not the plain
			' string accessors used by the typed properties.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_Cx, "CodObr_Cx"))
		End Get
		Set (ByVal Value As String)
			' Assigning "" here stores NULL, yet ValidaDadosNotNull rejects info objects whose
			' CodObr_Cx is Nothing.
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CodObr_Cx")
			Else
				Me.CodObr_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String NumProc_Cx
	Public Overridable Property s_NumProc_Cx() As String
		Get
			If MyBase.IsColumnNull("NumProc_Cx") Then
				Return String.Empty
			End If
			' Reached only when NumProc_Cx holds a value; a NULL has already returned an empty
			' string.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Cx, "NumProc_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NumProc_Cx")
			Else
				Me.NumProc_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
 
	' Property String CodIns_Cx
	Public Overridable Property s_CodIns_Cx() As String
		Get
			If MyBase.IsColumnNull("CodIns_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_Cx, "CodIns_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CodIns_Cx")
			Else
				Me.CodIns_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Qtde_Cx
	Public Overridable Property s_Qtde_Cx() As String
		Get
			If MyBase.IsColumnNull("Qtde_Cx") Then
				Return String.Empty
			End If
			' The text form of the Double comes from GetDoubleAsString, so any formatting, such as
			' the decimal separator, is decided there.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Cx, "Qtde_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Qtde_Cx")
			Else
				' SetDoubleAsString turns the text into the Double that the typed setter stores.
				Me.Qtde_Cx = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Preco_Cx
	Public Overridable Property s_Preco_Cx() As String
		Get
			If MyBase.IsColumnNull("Preco_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Cx, "Preco_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Preco_Cx")
			Else
				Me.Preco_Cx = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
 
	' Property String DataPgto_Cx
	Public Overridable Property s_DataPgto_Cx() As String
		Get
			If MyBase.IsColumnNull("DataPgto_Cx") Then
				Return String.Empty
			End If
			' The date text comes from GetDateTimeAsString, so its format is decided there and not
			' in this class.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_Cx, "DataPgto_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("DataPgto_Cx")
			Else
				' SetDateTimeAsString parses the text, and the typed setter then stores the result
				' like any other DateTime assignment.
				Me.DataPgto_Cx = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Tipo_Cx
	Public Overridable Property s_Tipo_Cx() As String
		Get
			If MyBase.IsColumnNull("Tipo_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Cx, "Tipo_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Tipo_Cx")
			Else
				Me.Tipo_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String CatMovFin_Cx
	Public Overridable Property s_CatMovFin_Cx() As String
		Get
			If MyBase.IsColumnNull("CatMovFin_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CatMovFin_Cx, "CatMovFin_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CatMovFin_Cx")
			Else
				Me.CatMovFin_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String CatIns_Cx
	Public Overridable Property s_CatIns_Cx() As String
		Get
			If MyBase.IsColumnNull("CatIns_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CatIns_Cx, "CatIns_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CatIns_Cx")
			Else
				Me.CatIns_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Banco_Cx
	Public Overridable Property s_Banco_Cx() As String
		Get
			If MyBase.IsColumnNull("Banco_Cx") Then
				Return String.Empty
			End If
			' Same Int16 conversion pair as s_Empresa_Cx.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_Cx, "Banco_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Banco_Cx")
			Else
				Me.Banco_Cx = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Conta_Cx
	Public Overridable Property s_Conta_Cx() As String
		Get
			If MyBase.IsColumnNull("Conta_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_Cx, "Conta_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Conta_Cx")
			Else
				Me.Conta_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String EntSai_Cx
	Public Overridable Property s_EntSai_Cx() As String
		Get
			If MyBase.IsColumnNull("EntSai_Cx") Then
				Return String.Empty
			End If
			' The text form of the Byte comes from GetByteAsString.
			Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_Cx, "EntSai_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("EntSai_Cx")
			Else
				' The parsed result is assigned to a Byte property, so only 0 to 255 can be stored
				' this way.
				Me.EntSai_Cx = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
 
	' Property String NumEntSai_Cx
	Public Overridable Property s_NumEntSai_Cx() As String
		Get
			If MyBase.IsColumnNull("NumEntSai_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEntSai_Cx, "NumEntSai_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NumEntSai_Cx")
			Else
				Me.NumEntSai_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Obs_Cx
	Public Overridable Property s_Obs_Cx() As String
		Get
			If MyBase.IsColumnNull("Obs_Cx") Then
				Return String.Empty
			End If
			' Only a non-empty value reaches SetStringAsString; a value made of spaces counts as
			' text and is stored.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_Cx, "Obs_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Obs_Cx")
			Else
				Me.Obs_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String UsrCad_Cx
	Public Overridable Property s_UsrCad_Cx() As String
		Get
			If MyBase.IsColumnNull("UsrCad_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Cx, "UsrCad_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("UsrCad_Cx")
			Else
				Me.UsrCad_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String DataCad_Cx
	Public Overridable Property s_DataCad_Cx() As String
		Get
			If MyBase.IsColumnNull("DataCad_Cx") Then
				Return String.Empty
			End If
			' Same date conversion pair as s_DataPgto_Cx.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Cx, "DataCad_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("DataCad_Cx")
			Else
				Me.DataCad_Cx = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
 
	' Property String UsrAlt_Cx
	Public Overridable Property s_UsrAlt_Cx() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Cx, "UsrAlt_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("UsrAlt_Cx")
			Else
				Me.UsrAlt_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String DataAlt_Cx
	Public Overridable Property s_DataAlt_Cx() As String
		Get
			If MyBase.IsColumnNull("DataAlt_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Cx, "DataAlt_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("DataAlt_Cx")
			Else
				Me.DataAlt_Cx = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Anexos_Cx
	Public Overridable Property s_Anexos_Cx() As String
		Get
			If MyBase.IsColumnNull("Anexos_Cx") Then
				Return String.Empty
			End If
			' Same Byte conversion pair as s_EntSai_Cx.
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cx, "Anexos_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Anexos_Cx")
			Else
				Me.Anexos_Cx = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
 
	' Property String Cap_Cx
	Public Overridable Property s_Cap_Cx() As String
		Get
			If MyBase.IsColumnNull("Cap_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_Cx, "Cap_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Cap_Cx")
			Else
				Me.Cap_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String ObraFisc_Cx
	Public Overridable Property s_ObraFisc_Cx() As String
		Get
			If MyBase.IsColumnNull("ObraFisc_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraFisc_Cx, "ObraFisc_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("ObraFisc_Cx")
			Else
				Me.ObraFisc_Cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String NumNfe_Cx
	Public Overridable Property s_NumNfe_Cx() As String
		Get
			If MyBase.IsColumnNull("NumNfe_Cx") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_Cx, "NumNfe_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("NumNfe_Cx")
			Else
				Me.NumNfe_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
 
	' Property String HistLanc_cx
	Public Overridable Property s_HistLanc_cx() As String
		Get
			If MyBase.IsColumnNull("HistLanc_cx") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_cx, "HistLanc_cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("HistLanc_cx")
			Else
				Me.HistLanc_cx = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
 
	' Property String SolReembolso_Cx
	Public Overridable Property s_SolReembolso_Cx() As String
		Get
			If MyBase.IsColumnNull("SolReembolso_Cx") Then
				Return String.Empty
			End If
			' The last of the 27 s_ properties. Each one returns an empty string for NULL and
			' stores NULL for an empty string.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.SolReembolso_Cx, "SolReembolso_Cx"))
		End Get
		Set (ByVal Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("SolReembolso_Cx")
			Else
				Me.SolReembolso_Cx = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	#Region "Where Clause"
	''' <summary>
	''' ComVisible(false) keeps this nested clause class out of COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is held only as a BusinessEntity, so every condition reaches the query
		''' through _entity.Query and the table name through _entity.QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause and shared by all cached column properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created lazily. One TearOffWhereParameter serves both the cached properties
				' below and direct tear-off reads.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Backing field for TearOff. It holds only the back reference to this clause, so
		''' WhereClauseReset leaves it in place.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause, so each property can reach the entity through
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The tear-off form of the Num_Cx condition. Where.Num_Cx caches the first result of
			''' this getter.
			''' </summary>
			Public ReadOnly Property Num_Cx() As WhereParameter
				Get
					' Each read of a TearOff property creates and registers a new WhereParameter,
					' starting with Operand.Equal. Use TearOff to put the same column into the
					' where list more than once.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Cx, Parameters.Num_Cx, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' a condition to the query, even if the caller never sets a value on it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_Cx() As WhereParameter
				Get
					' Every tear-off getter pairs a ColumnNames constant with a newly requested
					' Parameters entry and starts at Operand.Equal; only the column differs
					' between them.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_Cx, Parameters.CodPes_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Cx, Parameters.Empresa_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObr_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_Cx, Parameters.CodObr_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Cx, Parameters.NumProc_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_Cx, Parameters.CodIns_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Cx() As WhereParameter
				Get
					' The Qtde_Cx condition carries the same adDouble parameter definition that
					' the commands use.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Cx, Parameters.Qtde_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Cx, Parameters.Preco_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_Cx() As WhereParameter
				Get
					' The DataPgto_Cx condition carries the DateTime parameter from
					' Parameters.DataPgto_Cx.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_Cx, Parameters.DataPgto_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Cx, Parameters.Tipo_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CatMovFin_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CatMovFin_Cx, Parameters.CatMovFin_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CatIns_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CatIns_Cx, Parameters.CatIns_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_Cx, Parameters.Banco_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_Cx, Parameters.Conta_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_Cx, Parameters.EntSai_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEntSai_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEntSai_Cx, Parameters.NumEntSai_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_Cx, Parameters.Obs_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Cx, Parameters.UsrCad_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Cx, Parameters.DataCad_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Cx, Parameters.UsrAlt_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Cx, Parameters.DataAlt_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cx, Parameters.Anexos_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_Cx, Parameters.Cap_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraFisc_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFisc_Cx, Parameters.ObraFisc_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_Cx, Parameters.NumNfe_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_cx, Parameters.HistLanc_cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SolReembolso_Cx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SolReembolso_Cx, Parameters.SolReembolso_Cx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set once in the constructor; every property goes through it to the
			''' entity's query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' This clears both the cached parameters here and the query's where list. Doing only one
		''' would leave cached WhereParameter objects that are no longer in the query, and later
		''' reads would return them without adding them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_Cx_W = Nothing
			_CodPes_Cx_W = Nothing
			_Empresa_Cx_W = Nothing
			_CodObr_Cx_W = Nothing
			_NumProc_Cx_W = Nothing
			_CodIns_Cx_W = Nothing
			_Qtde_Cx_W = Nothing
			_Preco_Cx_W = Nothing
			_DataPgto_Cx_W = Nothing
			_Tipo_Cx_W = Nothing
			_CatMovFin_Cx_W = Nothing
			_CatIns_Cx_W = Nothing
			_Banco_Cx_W = Nothing
			_Conta_Cx_W = Nothing
			_EntSai_Cx_W = Nothing
			_NumEntSai_Cx_W = Nothing
			_Obs_Cx_W = Nothing
			_UsrCad_Cx_W = Nothing
			_DataCad_Cx_W = Nothing
			_UsrAlt_Cx_W = Nothing
			_DataAlt_Cx_W = Nothing
			_Anexos_Cx_W = Nothing
			_Cap_Cx_W = Nothing
			_ObraFisc_Cx_W = Nothing
			_NumNfe_Cx_W = Nothing
			_HistLanc_cx_W = Nothing
			_SolReembolso_Cx_W = Nothing
			
			Me._entity.Query.FlushWhereParameters()
			
			
		End Sub
	
		''' <summary>
		''' Set once by the constructor, and used by the tear-off and by WhereClauseReset to reach
		''' the query.
		''' </summary>
		Private _entity As BusinessEntity
		
		Public ReadOnly Property Num_Cx() As WhereParameter 
			Get
				' The first read creates the parameter and registers it with the query. Later
				' reads return the same object, so a column gives one condition until
				' WhereClauseReset.
				If _Num_Cx_W Is Nothing Then
					_Num_Cx_W = TearOff.Num_Cx
				End If
				Return _Num_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property CodPes_Cx() As WhereParameter 
			Get
				If _CodPes_Cx_W Is Nothing Then
					_CodPes_Cx_W = TearOff.CodPes_Cx
				End If
				Return _CodPes_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Empresa_Cx() As WhereParameter 
			Get
				If _Empresa_Cx_W Is Nothing Then
					_Empresa_Cx_W = TearOff.Empresa_Cx
				End If
				Return _Empresa_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property CodObr_Cx() As WhereParameter 
			Get
				If _CodObr_Cx_W Is Nothing Then
					_CodObr_Cx_W = TearOff.CodObr_Cx
				End If
				Return _CodObr_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Cx() As WhereParameter 
			Get
				If _NumProc_Cx_W Is Nothing Then
					_NumProc_Cx_W = TearOff.NumProc_Cx
				End If
				Return _NumProc_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property CodIns_Cx() As WhereParameter 
			Get
				If _CodIns_Cx_W Is Nothing Then
					_CodIns_Cx_W = TearOff.CodIns_Cx
				End If
				Return _CodIns_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Qtde_Cx() As WhereParameter 
			Get
				If _Qtde_Cx_W Is Nothing Then
					_Qtde_Cx_W = TearOff.Qtde_Cx
				End If
				Return _Qtde_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Preco_Cx() As WhereParameter 
			Get
				If _Preco_Cx_W Is Nothing Then
					_Preco_Cx_W = TearOff.Preco_Cx
				End If
				Return _Preco_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property DataPgto_Cx() As WhereParameter 
			Get
				If _DataPgto_Cx_W Is Nothing Then
					_DataPgto_Cx_W = TearOff.DataPgto_Cx
				End If
				Return _DataPgto_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Tipo_Cx() As WhereParameter 
			Get
				If _Tipo_Cx_W Is Nothing Then
					_Tipo_Cx_W = TearOff.Tipo_Cx
				End If
				Return _Tipo_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property CatMovFin_Cx() As WhereParameter 
			Get
				If _CatMovFin_Cx_W Is Nothing Then
					_CatMovFin_Cx_W = TearOff.CatMovFin_Cx
				End If
				Return _CatMovFin_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property CatIns_Cx() As WhereParameter 
			Get
				If _CatIns_Cx_W Is Nothing Then
					_CatIns_Cx_W = TearOff.CatIns_Cx
				End If
				Return _CatIns_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Banco_Cx() As WhereParameter 
			Get
				If _Banco_Cx_W Is Nothing Then
					_Banco_Cx_W = TearOff.Banco_Cx
				End If
				Return _Banco_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Conta_Cx() As WhereParameter 
			Get
				If _Conta_Cx_W Is Nothing Then
					_Conta_Cx_W = TearOff.Conta_Cx
				End If
				Return _Conta_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property EntSai_Cx() As WhereParameter 
			Get
				If _EntSai_Cx_W Is Nothing Then
					_EntSai_Cx_W = TearOff.EntSai_Cx
				End If
				Return _EntSai_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property NumEntSai_Cx() As WhereParameter 
			Get
				If _NumEntSai_Cx_W Is Nothing Then
					_NumEntSai_Cx_W = TearOff.NumEntSai_Cx
				End If
				Return _NumEntSai_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Obs_Cx() As WhereParameter 
			Get
				If _Obs_Cx_W Is Nothing Then
					_Obs_Cx_W = TearOff.Obs_Cx
				End If
				Return _Obs_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_Cx() As WhereParameter 
			Get
				If _UsrCad_Cx_W Is Nothing Then
					_UsrCad_Cx_W = TearOff.UsrCad_Cx
				End If
				Return _UsrCad_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_Cx() As WhereParameter 
			Get
				If _DataCad_Cx_W Is Nothing Then
					_DataCad_Cx_W = TearOff.DataCad_Cx
				End If
				Return _DataCad_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Cx() As WhereParameter 
			Get
				If _UsrAlt_Cx_W Is Nothing Then
					_UsrAlt_Cx_W = TearOff.UsrAlt_Cx
				End If
				Return _UsrAlt_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_Cx() As WhereParameter 
			Get
				If _DataAlt_Cx_W Is Nothing Then
					_DataAlt_Cx_W = TearOff.DataAlt_Cx
				End If
				Return _DataAlt_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Anexos_Cx() As WhereParameter 
			Get
				If _Anexos_Cx_W Is Nothing Then
					_Anexos_Cx_W = TearOff.Anexos_Cx
				End If
				Return _Anexos_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property Cap_Cx() As WhereParameter 
			Get
				If _Cap_Cx_W Is Nothing Then
					_Cap_Cx_W = TearOff.Cap_Cx
				End If
				Return _Cap_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property ObraFisc_Cx() As WhereParameter 
			Get
				If _ObraFisc_Cx_W Is Nothing Then
					_ObraFisc_Cx_W = TearOff.ObraFisc_Cx
				End If
				Return _ObraFisc_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property NumNfe_Cx() As WhereParameter 
			Get
				If _NumNfe_Cx_W Is Nothing Then
					_NumNfe_Cx_W = TearOff.NumNfe_Cx
				End If
				Return _NumNfe_Cx_W
			End Get
		End Property
		
		Public ReadOnly Property HistLanc_cx() As WhereParameter 
			Get
				If _HistLanc_cx_W Is Nothing Then
					_HistLanc_cx_W = TearOff.HistLanc_cx
				End If
				Return _HistLanc_cx_W
			End Get
		End Property
		
		Public ReadOnly Property SolReembolso_Cx() As WhereParameter 
			Get
				' Example: reading Where.SolReembolso_Cx twice and then
				' Where.TearOff.SolReembolso_Cx once leaves two SolReembolso_Cx conditions in the
				' query, the cached one and the torn-off one.
				If _SolReembolso_Cx_W Is Nothing Then
					_SolReembolso_Cx_W = TearOff.SolReembolso_Cx
				End If
				Return _SolReembolso_Cx_W
			End Get
		End Property
		
		''' <summary>
		''' Nothing marks a column with no condition yet. WhereClauseReset sets every one of these
		''' back to Nothing.
		''' </summary>
		Private _Num_Cx_W As WhereParameter = Nothing
		Private _CodPes_Cx_W As WhereParameter = Nothing
		Private _Empresa_Cx_W As WhereParameter = Nothing
		Private _CodObr_Cx_W As WhereParameter = Nothing
		Private _NumProc_Cx_W As WhereParameter = Nothing
		Private _CodIns_Cx_W As WhereParameter = Nothing
		Private _Qtde_Cx_W As WhereParameter = Nothing
		Private _Preco_Cx_W As WhereParameter = Nothing
		Private _DataPgto_Cx_W As WhereParameter = Nothing
		Private _Tipo_Cx_W As WhereParameter = Nothing
		Private _CatMovFin_Cx_W As WhereParameter = Nothing
		Private _CatIns_Cx_W As WhereParameter = Nothing
		Private _Banco_Cx_W As WhereParameter = Nothing
		Private _Conta_Cx_W As WhereParameter = Nothing
		Private _EntSai_Cx_W As WhereParameter = Nothing
		Private _NumEntSai_Cx_W As WhereParameter = Nothing
		Private _Obs_Cx_W As WhereParameter = Nothing
		Private _UsrCad_Cx_W As WhereParameter = Nothing
		Private _DataCad_Cx_W As WhereParameter = Nothing
		Private _UsrAlt_Cx_W As WhereParameter = Nothing
		Private _DataAlt_Cx_W As WhereParameter = Nothing
		Private _Anexos_Cx_W As WhereParameter = Nothing
		Private _Cap_Cx_W As WhereParameter = Nothing
		Private _ObraFisc_Cx_W As WhereParameter = Nothing
		Private _NumNfe_Cx_W As WhereParameter = Nothing
		Private _HistLanc_cx_W As WhereParameter = Nothing
		Private _SolReembolso_Cx_W As WhereParameter = Nothing
	End Class
	
	''' <summary>
	''' Created by the Where property. WhereClauseReset empties it in place rather than replacing
	''' it.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	
	''' <summary>
	''' One WhereClause per entity, created on first use and kept afterwards.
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
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class AggregateClause

			''' <summary>
			''' Same layout as WhereClause: the entity held as a BusinessEntity, a lazily built
			''' tear-off and one cache field per column.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
		
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Backing field for TearOff. It holds only the back reference, so AggregateClauseReset
			''' leaves it in place.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
		
			<System.Runtime.InteropServices.ComVisible(false)> _
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property Num_Cx() As AggregateParameter
					Get
						' Every read adds a new AggregateParameter to the query. Use TearOff to
						' aggregate the same column more than once.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Cx, Parameters.Num_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPes_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Cx, Parameters.CodPes_Cx)
						' Unlike AddWhereParemeter, AddAggregateParameter receives no table name.
						' The condition carries only the column name and its Parameters entry.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Cx, Parameters.Empresa_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodObr_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_Cx, Parameters.CodObr_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Cx, Parameters.NumProc_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodIns_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_Cx, Parameters.CodIns_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_Cx() As AggregateParameter
					Get
						' An aggregate over Qtde_Cx carries its adDouble parameter into the query
						' like any other column.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Cx, Parameters.Qtde_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Preco_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Cx, Parameters.Preco_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataPgto_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_Cx, Parameters.DataPgto_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Cx, Parameters.Tipo_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CatMovFin_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatMovFin_Cx, Parameters.CatMovFin_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CatIns_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatIns_Cx, Parameters.CatIns_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Cx, Parameters.Banco_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_Cx, Parameters.Conta_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EntSai_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_Cx, Parameters.EntSai_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumEntSai_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEntSai_Cx, Parameters.NumEntSai_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obs_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Cx, Parameters.Obs_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Cx, Parameters.UsrCad_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Cx, Parameters.DataCad_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Cx, Parameters.UsrAlt_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Cx, Parameters.DataAlt_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cx, Parameters.Anexos_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cap_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_Cx, Parameters.Cap_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraFisc_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraFisc_Cx, Parameters.ObraFisc_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumNfe_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_Cx, Parameters.NumNfe_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property HistLanc_cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_cx, Parameters.HistLanc_cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property SolReembolso_Cx() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SolReembolso_Cx, Parameters.SolReembolso_Cx)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				''' <summary>
				''' Back reference set once by the constructor.
				''' </summary>
				Private _clause as AggregateClause
			End Class
		
			''' <summary>
			''' This clears the cached parameters and the query's aggregate list together, for the
			''' same reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

			' These cache fields share their names with WhereClause's, but they are separate
			' AggregateParameter fields of this class, so resetting one clause does not touch the
			' other.
			_Num_Cx_W = Nothing
			_CodPes_Cx_W = Nothing
			_Empresa_Cx_W = Nothing
			_CodObr_Cx_W = Nothing
			_NumProc_Cx_W = Nothing
			_CodIns_Cx_W = Nothing
			_Qtde_Cx_W = Nothing
			_Preco_Cx_W = Nothing
			_DataPgto_Cx_W = Nothing
			_Tipo_Cx_W = Nothing
			_CatMovFin_Cx_W = Nothing
			_CatIns_Cx_W = Nothing
			_Banco_Cx_W = Nothing
			_Conta_Cx_W = Nothing
			_EntSai_Cx_W = Nothing
			_NumEntSai_Cx_W = Nothing
			_Obs_Cx_W = Nothing
			_UsrCad_Cx_W = Nothing
			_DataCad_Cx_W = Nothing
			_UsrAlt_Cx_W = Nothing
			_DataAlt_Cx_W = Nothing
			_Anexos_Cx_W = Nothing
			_Cap_Cx_W = Nothing
			_ObraFisc_Cx_W = Nothing
			_NumNfe_Cx_W = Nothing
			_HistLanc_cx_W = Nothing
			_SolReembolso_Cx_W = Nothing
				
				Me._entity.Query.FlushAggregateParameters()
				
			End Sub
		
			''' <summary>
			''' BusinessEntity reference set once by the constructor; AggregateClauseReset reaches
			''' the query through it.
			''' </summary>
			Private _entity As BusinessEntity
			
			Public ReadOnly Property Num_Cx() As AggregateParameter 
				Get
					' Cached, so repeated reads return the same AggregateParameter until
					' AggregateClauseReset.
					If _Num_Cx_W Is Nothing Then
						_Num_Cx_W = TearOff.Num_Cx
					End If
					Return _Num_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property CodPes_Cx() As AggregateParameter 
				Get
					If _CodPes_Cx_W Is Nothing Then
						_CodPes_Cx_W = TearOff.CodPes_Cx
					End If
					Return _CodPes_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Empresa_Cx() As AggregateParameter 
				Get
					If _Empresa_Cx_W Is Nothing Then
						_Empresa_Cx_W = TearOff.Empresa_Cx
					End If
					Return _Empresa_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property CodObr_Cx() As AggregateParameter 
				Get
					If _CodObr_Cx_W Is Nothing Then
						_CodObr_Cx_W = TearOff.CodObr_Cx
					End If
					Return _CodObr_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property NumProc_Cx() As AggregateParameter 
				Get
					If _NumProc_Cx_W Is Nothing Then
						_NumProc_Cx_W = TearOff.NumProc_Cx
					End If
					Return _NumProc_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property CodIns_Cx() As AggregateParameter 
				Get
					If _CodIns_Cx_W Is Nothing Then
						_CodIns_Cx_W = TearOff.CodIns_Cx
					End If
					Return _CodIns_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Qtde_Cx() As AggregateParameter 
				Get
					If _Qtde_Cx_W Is Nothing Then
						_Qtde_Cx_W = TearOff.Qtde_Cx
					End If
					Return _Qtde_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Preco_Cx() As AggregateParameter 
				Get
					If _Preco_Cx_W Is Nothing Then
						_Preco_Cx_W = TearOff.Preco_Cx
					End If
					Return _Preco_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property DataPgto_Cx() As AggregateParameter 
				Get
					If _DataPgto_Cx_W Is Nothing Then
						_DataPgto_Cx_W = TearOff.DataPgto_Cx
					End If
					Return _DataPgto_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Tipo_Cx() As AggregateParameter 
				Get
					If _Tipo_Cx_W Is Nothing Then
						_Tipo_Cx_W = TearOff.Tipo_Cx
					End If
					Return _Tipo_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property CatMovFin_Cx() As AggregateParameter 
				Get
					If _CatMovFin_Cx_W Is Nothing Then
						_CatMovFin_Cx_W = TearOff.CatMovFin_Cx
					End If
					Return _CatMovFin_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property CatIns_Cx() As AggregateParameter 
				Get
					If _CatIns_Cx_W Is Nothing Then
						_CatIns_Cx_W = TearOff.CatIns_Cx
					End If
					Return _CatIns_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Banco_Cx() As AggregateParameter 
				Get
					If _Banco_Cx_W Is Nothing Then
						_Banco_Cx_W = TearOff.Banco_Cx
					End If
					Return _Banco_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Conta_Cx() As AggregateParameter 
				Get
					If _Conta_Cx_W Is Nothing Then
						_Conta_Cx_W = TearOff.Conta_Cx
					End If
					Return _Conta_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property EntSai_Cx() As AggregateParameter 
				Get
					If _EntSai_Cx_W Is Nothing Then
						_EntSai_Cx_W = TearOff.EntSai_Cx
					End If
					Return _EntSai_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property NumEntSai_Cx() As AggregateParameter 
				Get
					If _NumEntSai_Cx_W Is Nothing Then
						_NumEntSai_Cx_W = TearOff.NumEntSai_Cx
					End If
					Return _NumEntSai_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Obs_Cx() As AggregateParameter 
				Get
					If _Obs_Cx_W Is Nothing Then
						_Obs_Cx_W = TearOff.Obs_Cx
					End If
					Return _Obs_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property UsrCad_Cx() As AggregateParameter 
				Get
					If _UsrCad_Cx_W Is Nothing Then
						_UsrCad_Cx_W = TearOff.UsrCad_Cx
					End If
					Return _UsrCad_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property DataCad_Cx() As AggregateParameter 
				Get
					If _DataCad_Cx_W Is Nothing Then
						_DataCad_Cx_W = TearOff.DataCad_Cx
					End If
					Return _DataCad_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property UsrAlt_Cx() As AggregateParameter 
				Get
					If _UsrAlt_Cx_W Is Nothing Then
						_UsrAlt_Cx_W = TearOff.UsrAlt_Cx
					End If
					Return _UsrAlt_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property DataAlt_Cx() As AggregateParameter 
				Get
					If _DataAlt_Cx_W Is Nothing Then
						_DataAlt_Cx_W = TearOff.DataAlt_Cx
					End If
					Return _DataAlt_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Anexos_Cx() As AggregateParameter 
				Get
					If _Anexos_Cx_W Is Nothing Then
						_Anexos_Cx_W = TearOff.Anexos_Cx
					End If
					Return _Anexos_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property Cap_Cx() As AggregateParameter 
				Get
					If _Cap_Cx_W Is Nothing Then
						_Cap_Cx_W = TearOff.Cap_Cx
					End If
					Return _Cap_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property ObraFisc_Cx() As AggregateParameter 
				Get
					If _ObraFisc_Cx_W Is Nothing Then
						_ObraFisc_Cx_W = TearOff.ObraFisc_Cx
					End If
					Return _ObraFisc_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property NumNfe_Cx() As AggregateParameter 
				Get
					If _NumNfe_Cx_W Is Nothing Then
						_NumNfe_Cx_W = TearOff.NumNfe_Cx
					End If
					Return _NumNfe_Cx_W
				End Get
			End Property
		
			Public ReadOnly Property HistLanc_cx() As AggregateParameter 
				Get
					If _HistLanc_cx_W Is Nothing Then
						_HistLanc_cx_W = TearOff.HistLanc_cx
					End If
					Return _HistLanc_cx_W
				End Get
			End Property
		
			Public ReadOnly Property SolReembolso_Cx() As AggregateParameter 
				Get
					' Example: two reads of Aggregate.SolReembolso_Cx add one aggregate, while
					' each read of Aggregate.TearOff.SolReembolso_Cx adds another.
					If _SolReembolso_Cx_W Is Nothing Then
						_SolReembolso_Cx_W = TearOff.SolReembolso_Cx
					End If
					Return _SolReembolso_Cx_W
				End Get
			End Property
			
			''' <summary>
			''' Nothing means no cached aggregate for that column. AggregateClauseReset sets every
			''' one of these back to Nothing.
			''' </summary>
			Private _Num_Cx_W As AggregateParameter = Nothing
			Private _CodPes_Cx_W As AggregateParameter = Nothing
			Private _Empresa_Cx_W As AggregateParameter = Nothing
			Private _CodObr_Cx_W As AggregateParameter = Nothing
			Private _NumProc_Cx_W As AggregateParameter = Nothing
			Private _CodIns_Cx_W As AggregateParameter = Nothing
			Private _Qtde_Cx_W As AggregateParameter = Nothing
			Private _Preco_Cx_W As AggregateParameter = Nothing
			Private _DataPgto_Cx_W As AggregateParameter = Nothing
			Private _Tipo_Cx_W As AggregateParameter = Nothing
			Private _CatMovFin_Cx_W As AggregateParameter = Nothing
			Private _CatIns_Cx_W As AggregateParameter = Nothing
			Private _Banco_Cx_W As AggregateParameter = Nothing
			Private _Conta_Cx_W As AggregateParameter = Nothing
			Private _EntSai_Cx_W As AggregateParameter = Nothing
			Private _NumEntSai_Cx_W As AggregateParameter = Nothing
			Private _Obs_Cx_W As AggregateParameter = Nothing
			Private _UsrCad_Cx_W As AggregateParameter = Nothing
			Private _DataCad_Cx_W As AggregateParameter = Nothing
			Private _UsrAlt_Cx_W As AggregateParameter = Nothing
			Private _DataAlt_Cx_W As AggregateParameter = Nothing
			Private _Anexos_Cx_W As AggregateParameter = Nothing
			Private _Cap_Cx_W As AggregateParameter = Nothing
			Private _ObraFisc_Cx_W As AggregateParameter = Nothing
			Private _NumNfe_Cx_W As AggregateParameter = Nothing
			Private _HistLanc_cx_W As AggregateParameter = Nothing
			Private _SolReembolso_Cx_W As AggregateParameter = Nothing
		End Class
		
		''' <summary>
		''' Created on the first read of Aggregate and kept for the life of the entity.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		
		''' <summary>
		''' One AggregateClause per entity, created on first use.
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

	''' <summary>
	''' Builds a text command that inserts every column except Num_Cx and returns the new identity
	''' through the Num_Cx parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command on every call. Its parameters come from Parameters properties that call
		' CriaADODBAParameter again on every read.
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		' Collects the bracketed column names, each followed by a comma, in parameter order.
		Dim columns As Text.StringBuilder = New Text.StringBuilder
		' Collects one ? marker per column, each followed by a comma, so markers and columns line
		' up one to one.
		Dim values As Text.StringBuilder = New Text.StringBuilder

		' adCmdText makes the provider treat CommandText as a SQL batch, not as a table or
		' procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' After this call the collection runs from @CodPes_Cx through @SolReembolso_Cx and ends
		' with @Num_Cx. The loop below reads its column names from these parameters, so the call
		' must come first.
		Me.CreateParameters(cmd)

		' Walks the parameters in append order, so the column list follows the binding order
		' exactly.
		For Each p As Parameter In cmd.Parameters
			' Column names are taken from parameter names with the "@" removed. Every entry in
			' Parameters must therefore be named "@" plus its exact column name.
			If Not p.Name = Parameters.Num_Cx.Name Then
				' For the parameter @CodPes_Cx this appends "[CodPes_Cx],".
				columns.Append("[" + p.Name.Replace("@", "") + "],")
				values.Append("?,")
			End If
		Next
		
		Dim returnIdParam As Parameter = New Parameter
		' Marking Num_Cx as an output parameter lets the identity produced by the insert come back
		' through the command.
		cmd.Parameters(Parameters.Num_Cx.Name).Direction = ParameterDirectionEnum.adParamOutput
		' The key parameter is left out of the column list because Num_Cx is the identity column.
		' The database assigns it, and the trailing SELECT writes SCOPE_IDENTITY() into the last
		' "?" marker. ADO binds "?" markers by position. The 26 VALUES markers take the first 26
		' parameters, and the final marker reaches Num_Cx only because CreateParameters appends it
		' last. ToString(0, Length - 1) drops the trailing comma, so the text reads
		' "([CodPes_Cx],...,[SolReembolso_Cx]) VALUES (?,...,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?") 

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter list as the insert, Num_Cx included. The SQL text comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The same 27 parameters in the same order as the insert, so GetSQLUpdate receives the key
		' parameter last.
		Me.CreateParameters(cmd)
		' The update text is built from this parameter list alone as input, so a column not
		' appended by CreateParameters cannot appear in it.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	
	End Function

	''' <summary>
	''' Deletes by primary key only, using one Num_Cx parameter and the WHERE text from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim columns As Text.StringBuilder = New Text.StringBuilder
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended; the delete needs no other column.
		cmd.Parameters.Append(Parameters.Num_Cx)
		' LoadByPrimaryKey passes a ListDictionary, but this passes the command itself to
		' CriaDeclaracaoParametros; the result starts the text either way.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	
	End Function

	''' <summary>
	''' Order matters. The insert text binds its "?" markers positionally in this order, and Num_Cx
	''' must stay last so the identity SELECT binds to it. A new column goes before Num_Cx and needs
	''' a matching entry in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		' Append order is binding order. The 26 data columns follow the same order as the typed
		' properties, from CodPes_Cx to SolReembolso_Cx.
		cmd.Parameters.Append(Parameters.CodPes_Cx)
		cmd.Parameters.Append(Parameters.Empresa_Cx)
		cmd.Parameters.Append(Parameters.CodObr_Cx)
		cmd.Parameters.Append(Parameters.NumProc_Cx)
		cmd.Parameters.Append(Parameters.CodIns_Cx)
		cmd.Parameters.Append(Parameters.Qtde_Cx)
		cmd.Parameters.Append(Parameters.Preco_Cx)
		cmd.Parameters.Append(Parameters.DataPgto_Cx)
		cmd.Parameters.Append(Parameters.Tipo_Cx)
		cmd.Parameters.Append(Parameters.CatMovFin_Cx)
		cmd.Parameters.Append(Parameters.CatIns_Cx)
		cmd.Parameters.Append(Parameters.Banco_Cx)
		cmd.Parameters.Append(Parameters.Conta_Cx)
		cmd.Parameters.Append(Parameters.EntSai_Cx)
		cmd.Parameters.Append(Parameters.NumEntSai_Cx)
		cmd.Parameters.Append(Parameters.Obs_Cx)
		cmd.Parameters.Append(Parameters.UsrCad_Cx)
		cmd.Parameters.Append(Parameters.DataCad_Cx)
		cmd.Parameters.Append(Parameters.UsrAlt_Cx)
		cmd.Parameters.Append(Parameters.DataAlt_Cx)
		cmd.Parameters.Append(Parameters.Anexos_Cx)
		cmd.Parameters.Append(Parameters.Cap_Cx)
		cmd.Parameters.Append(Parameters.ObraFisc_Cx)
		cmd.Parameters.Append(Parameters.NumNfe_Cx)
		cmd.Parameters.Append(Parameters.HistLanc_cx)
		cmd.Parameters.Append(Parameters.SolReembolso_Cx)
		' Keep this last; GetInsertCommand depends on it.
		cmd.Parameters.Append(Parameters.Num_Cx)
	End Sub
	
	''' <summary>
	''' Num_Cx is both the single key column and the identity. GetInsertCommand relies on this to
	''' leave it out of the column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array. The literal matches ColumnNames.Num_Cx but does not refer to it, so
		' a rename must change both.
		Return New String () {"Num_Cx"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' Same literal as the primary key. The insert marks this column's parameter as output.
		Return "Num_Cx"
	End Function
	
	''' <summary>
	''' Positions the cursor by walking forward from the first row. Index is zero-based: Index 2 on
	''' a set of 5 rewinds and moves twice, landing on the third row. Index &lt;= 0 stays on the
	''' first row. Index &gt;= RowCount moves RowCount - 1 times, to the last row; e.g. RowCount 3
	''' and Index 7 leave the cursor on row 3. Cost grows linearly with Index.
	''' </summary>
	Public Sub Item (ByVal Index As Integer)
		Dim i As Integer
		' A high index also covers an empty set: with RowCount 0 the rewind happens and the loop
		' below runs zero times.
		If Index >= Me.RowCount Then
			Me.Rewind()

			' The upper bound RowCount - 2 gives RowCount - 1 moves. For RowCount 4 the loop runs
			' i = 0, 1 and 2, three moves, ending on the fourth row.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Return
		End If

		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		' Every call starts from the first row, whatever the current position, so calling Item(3)
		' twice moves three times each time.
		Me.Rewind()

		' The upper bound Index - 1 gives exactly Index moves: Index 3 runs i = 0, 1 and 2.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub
		
	''' <summary>
	''' The proxy is handed to Query.SetJoins only once, on first read. The query keeps that same
	''' list for the life of the entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
			
#Region "Methods" 
		''' <summary>
		''' Runs before AddNew, Insert and Alter write anything.
		''' </summary>
		Private Sub ValidaDados(ByVal objCaixaObraInfo as CaixaObraInfo)
			' The Catch rethrows with Throw, which keeps the original stack trace and adds no
			' handling of its own.
			Try
				' ValidaDadosNotNull is the whole of the validation here.
				ValidaDadosNotNull(objCaixaObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Called by both Delete overloads before anything is removed.
		''' </summary>
		Private Sub ValidaDELETE(ByVal Num_Cx as Int32)
		End Sub
		
		''' <summary>
		''' CodObr_Cx is the only column checked. A missing value throws ExceptionValoresInvalidos
		''' with the column names, each followed by a comma, e.g. "CodObr_Cx,".
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objCaixaObraInfo as CaixaObraInfo)
			' Collects the names of missing required columns; it stays empty when all of them are
			' present.
			Dim strExceptionNull As String = ""
			try
				' Is Nothing does not catch an empty string, so a CodObr_Cx of "" passes this
				' check.
				If objCaixaObraInfo.CodObr_Cx Is Nothing then strExceptionNull += "CodObr_Cx,"
				If Not strExceptionNull = "" Then
					' The first argument is an empty string; the list of missing columns goes in
					' the second.
					Throw New ExceptionValoresInvalidos("", strExceptionNull)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Works on the loaded rows. If rows are loaded and one matches the info object's primary
		''' key, that row is overwritten; otherwise a new row is added. Num_Cx is never copied,
		''' because the insert leaves it to the database.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objCaixaObraInfo As CaixaObraInfo)
			Try
				' Validation runs before the cursor moves or any row is added, so a rejected info
				' object leaves the loaded rows as they were.
				ValidaDados(objCaixaObraInfo)
				' With no rows loaded there is nothing to match, so a new row is always added.
				If MyBase.RowCount <> 0 Then
					' Moves the cursor to the loaded row whose key equals the info object's
					' Num_Cx, if there is one. Example: with rows keyed 5, 9 and 12, an info
					' Num_Cx of 9 puts the cursor on the second row, which is then overwritten. An
					' info Num_Cx of 7 leaves EOF true, so a fourth row is added.
					MyBase.FindByPrimaryKey(objCaixaObraInfo)
					' EOF after the lookup means no loaded row has this key.
					If (Me.DefaultView.EOF) Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
			
		' These three columns are copied unconditionally. The others keep the info object's null
		' state.
		Me.CodPes_Cx = objCaixaObraInfo.CodPes_Cx
		Me.Empresa_Cx = objCaixaObraInfo.Empresa_Cx
		' Validation has already made sure the info object's CodObr_Cx is not Nothing at this
		' point.
		Me.CodObr_Cx = objCaixaObraInfo.CodObr_Cx
		' A null in the info object becomes a column null here instead of a default value such as
		' 0.
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().NumProc_Cx) Then
				' When the matched row already held a value, a NULL in the info object replaces it
				' with NULL; the old value is not kept.
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().NumProc_Cx)
		Else	
				' Every remaining column follows this same test-then-copy pattern, keyed by the
				' names from the info object's own ColumnNames.
				Me.NumProc_Cx = objCaixaObraInfo.NumProc_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().CodIns_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().CodIns_Cx)
		Else	
				Me.CodIns_Cx = objCaixaObraInfo.CodIns_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Qtde_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Qtde_Cx)
		Else	
				Me.Qtde_Cx = objCaixaObraInfo.Qtde_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Preco_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Preco_Cx)
		Else	
				Me.Preco_Cx = objCaixaObraInfo.Preco_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().DataPgto_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().DataPgto_Cx)
		Else	
				' Dates take the same path: a NULL date in the info object becomes a NULL column,
				' not a default DateTime.
				Me.DataPgto_Cx = objCaixaObraInfo.DataPgto_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Tipo_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Tipo_Cx)
		Else	
				Me.Tipo_Cx = objCaixaObraInfo.Tipo_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().CatMovFin_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().CatMovFin_Cx)
		Else	
				Me.CatMovFin_Cx = objCaixaObraInfo.CatMovFin_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().CatIns_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().CatIns_Cx)
		Else	
				Me.CatIns_Cx = objCaixaObraInfo.CatIns_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Banco_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Banco_Cx)
		Else	
				Me.Banco_Cx = objCaixaObraInfo.Banco_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Conta_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Conta_Cx)
		Else	
				Me.Conta_Cx = objCaixaObraInfo.Conta_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().EntSai_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().EntSai_Cx)
		Else	
				Me.EntSai_Cx = objCaixaObraInfo.EntSai_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().NumEntSai_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().NumEntSai_Cx)
		Else	
				Me.NumEntSai_Cx = objCaixaObraInfo.NumEntSai_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Obs_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Obs_Cx)
		Else	
				Me.Obs_Cx = objCaixaObraInfo.Obs_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().UsrCad_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().UsrCad_Cx)
		Else	
				Me.UsrCad_Cx = objCaixaObraInfo.UsrCad_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().DataCad_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().DataCad_Cx)
		Else	
				Me.DataCad_Cx = objCaixaObraInfo.DataCad_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().UsrAlt_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().UsrAlt_Cx)
		Else	
				Me.UsrAlt_Cx = objCaixaObraInfo.UsrAlt_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().DataAlt_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().DataAlt_Cx)
		Else	
				Me.DataAlt_Cx = objCaixaObraInfo.DataAlt_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Anexos_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Anexos_Cx)
		Else	
				Me.Anexos_Cx = objCaixaObraInfo.Anexos_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().Cap_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().Cap_Cx)
		Else	
				Me.Cap_Cx = objCaixaObraInfo.Cap_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().ObraFisc_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().ObraFisc_Cx)
		Else	
				Me.ObraFisc_Cx = objCaixaObraInfo.ObraFisc_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().NumNfe_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().NumNfe_Cx)
		Else	
				Me.NumNfe_Cx = objCaixaObraInfo.NumNfe_Cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().HistLanc_cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().HistLanc_cx)
		Else	
				Me.HistLanc_cx = objCaixaObraInfo.HistLanc_cx		
		End If
		
		If objCaixaObraInfo.IsColumnNull(objCaixaObraInfo.ColumnNames().SolReembolso_Cx) Then
				MyBase.SetColumnNull(objCaixaObraInfo.ColumnNames().SolReembolso_Cx)
		Else	
				Me.SolReembolso_Cx = objCaixaObraInfo.SolReembolso_Cx		
		End If
		
			Catch ex As Exception
				' Rethrows. A failure partway through leaves the columns already assigned in place
				' on the row.
				Throw
			End Try
	End Sub
	
		''' <summary>
		''' Validation runs first, so an info object without CodObr_Cx never reaches MyBase.Insert.
		''' The value returned is whatever Num_Cx the info object holds once MyBase.Insert returns.
		''' </summary>
		Public Function Insert(ByVal objCaixaObraInfo As CaixaObraInfo) As Int32
			Try	
				ValidaDados(objCaixaObraInfo)
				MyBase.Insert(objCaixaObraInfo)
				' Read only after the base insert returns. If it throws, the Catch rethrows and
				' nothing is returned.
				Return objCaixaObraInfo.Num_Cx
			Catch ex As Exception
				Throw 
			End Try
		End Function

		''' <summary>
		''' Validation runs before MyBase.Alter, with the same rule as Insert.
		''' </summary>
		Public Sub Alter(ByVal objCaixaObraInfo As CaixaObraInfo)
			Try	
				ValidaDados(objCaixaObraInfo)
				' The base class decides which row changes; this wrapper adds the validation step
				' and rethrows failures unchanged.
				MyBase.Alter(objCaixaObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Only Num_Cx is set on the info object passed on, so the delete depends on the key alone.
		''' </summary>
		Public Sub Delete(ByVal Num_Cx As Int32)
			Try
				ValidaDELETE(Num_Cx)
				' A new info object with only the key set; its other fields keep the values a new
				' CaixaObraInfo starts with.
				Dim objCaixaObraInfo As New CaixaObraInfo()
				objCaixaObraInfo.Num_Cx = Num_Cx
				' Goes through the info overload below, so ValidaDELETE runs again there with the
				' same key, and the loaded rows are brought in line there as well.
				Delete(objCaixaObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		Public Sub Delete(ByVal objCaixaObraInfo As CaixaObraInfo)
			With New CaixaObra()
				Try
					ValidaDELETE(objCaixaObraInfo.Num_Cx)
					' The base delete runs first; the loaded rows are touched only after it
					' succeeds.
					MyBase.Delete(objCaixaObraInfo)
					' When rows are loaded, the row with the same key is removed from the local
					' view and the change is accepted, so the rows in memory match the deletion.
					' Position and filter are saved before the search and restored after it.
					If MyBase.RowCount <> 0 Then
						MyBase.ArmazenarPosicaoEFiltro()
						' A separate key-only object, so the lookup matches on Num_Cx whatever
						' else the caller's object holds.
						Dim _Info As New CaixaObraInfo
						_Info.Num_Cx = objCaixaObraInfo.Num_Cx
						MyBase.FindByPrimaryKey(_Info)
						' EOF means the row is not among those loaded, for example when only other
						' keys were loaded; then only the database delete has taken place.
						If Not Me.DefaultView.EOF Then
							' adAffectCurrent limits the delete to the record under the cursor.
							Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
							Me.AcceptChanges(AffectEnum.adAffectCurrent)
						End If
						Me.RestaurarPosicaoFiltro()
					End If
				Catch ex As Exception
					Throw
				End Try
			End With
		End Sub
		
		''' <summary>
		''' Copies the current row into a new info object. EOF or BOF is true when no row is
		''' current, and then the object comes back with its defaults. A null column leaves the
		''' matching info field at its default.
		''' </summary>
		Public Function GetInfoData() As CaixaObraInfo
		
			Dim objCaixaObraInfo As New CaixaObraInfo
			
			If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then	
				' Num_Cx and the three columns that AddNew copies unconditionally are read without
				' a NULL test; the columns below are tested first.
				objCaixaObraInfo.Num_Cx = Me.Num_Cx
				objCaixaObraInfo.CodPes_Cx = Me.CodPes_Cx
				objCaixaObraInfo.Empresa_Cx = Me.Empresa_Cx
				objCaixaObraInfo.CodObr_Cx = Me.CodObr_Cx
				' IsColumnNull takes the literal column name here, while AddNew uses the info
				' object's ColumnNames; both spell the same names.
				If Not MyBase.IsColumnNull("NumProc_Cx") Then
					objCaixaObraInfo.NumProc_Cx = Me.NumProc_Cx
				End If
				If Not MyBase.IsColumnNull("CodIns_Cx") Then
					objCaixaObraInfo.CodIns_Cx = Me.CodIns_Cx
				End If
				If Not MyBase.IsColumnNull("Qtde_Cx") Then
					objCaixaObraInfo.Qtde_Cx = Me.Qtde_Cx
				End If
				If Not MyBase.IsColumnNull("Preco_Cx") Then
					objCaixaObraInfo.Preco_Cx = Me.Preco_Cx
				End If
				If Not MyBase.IsColumnNull("DataPgto_Cx") Then
					objCaixaObraInfo.DataPgto_Cx = Me.DataPgto_Cx
				End If
				If Not MyBase.IsColumnNull("Tipo_Cx") Then
					objCaixaObraInfo.Tipo_Cx = Me.Tipo_Cx
				End If
				If Not MyBase.IsColumnNull("CatMovFin_Cx") Then
					objCaixaObraInfo.CatMovFin_Cx = Me.CatMovFin_Cx
				End If
				If Not MyBase.IsColumnNull("CatIns_Cx") Then
					objCaixaObraInfo.CatIns_Cx = Me.CatIns_Cx
				End If
				If Not MyBase.IsColumnNull("Banco_Cx") Then
					objCaixaObraInfo.Banco_Cx = Me.Banco_Cx
				End If
				If Not MyBase.IsColumnNull("Conta_Cx") Then
					objCaixaObraInfo.Conta_Cx = Me.Conta_Cx
				End If
				If Not MyBase.IsColumnNull("EntSai_Cx") Then
					objCaixaObraInfo.EntSai_Cx = Me.EntSai_Cx
				End If
				If Not MyBase.IsColumnNull("NumEntSai_Cx") Then
					objCaixaObraInfo.NumEntSai_Cx = Me.NumEntSai_Cx
				End If
				If Not MyBase.IsColumnNull("Obs_Cx") Then
					objCaixaObraInfo.Obs_Cx = Me.Obs_Cx
				End If
				If Not MyBase.IsColumnNull("UsrCad_Cx") Then
					objCaixaObraInfo.UsrCad_Cx = Me.UsrCad_Cx
				End If
				If Not MyBase.IsColumnNull("DataCad_Cx") Then
					objCaixaObraInfo.DataCad_Cx = Me.DataCad_Cx
				End If
				If Not MyBase.IsColumnNull("UsrAlt_Cx") Then
					objCaixaObraInfo.UsrAlt_Cx = Me.UsrAlt_Cx
				End If
				If Not MyBase.IsColumnNull("DataAlt_Cx") Then
					objCaixaObraInfo.DataAlt_Cx = Me.DataAlt_Cx
				End If
				If Not MyBase.IsColumnNull("Anexos_Cx") Then
					objCaixaObraInfo.Anexos_Cx = Me.Anexos_Cx
				End If
				If Not MyBase.IsColumnNull("Cap_Cx") Then
					objCaixaObraInfo.Cap_Cx = Me.Cap_Cx
				End If
				If Not MyBase.IsColumnNull("ObraFisc_Cx") Then
					objCaixaObraInfo.ObraFisc_Cx = Me.ObraFisc_Cx
				End If
				If Not MyBase.IsColumnNull("NumNfe_Cx") Then
					objCaixaObraInfo.NumNfe_Cx = Me.NumNfe_Cx
				End If
				If Not MyBase.IsColumnNull("HistLanc_cx") Then
					objCaixaObraInfo.HistLanc_cx = Me.HistLanc_cx
				End If
				If Not MyBase.IsColumnNull("SolReembolso_Cx") Then
					objCaixaObraInfo.SolReembolso_Cx = Me.SolReembolso_Cx
				End If
				
			End If
			' Returned even when no row is current, so a caller cannot tell an empty result from a
			' real row just by checking for Nothing.
			Return objCaixaObraInfo
		End Function
		
#End Region
		
	''' <summary>
	''' Parameter definitions with their SQL types and declared sizes. Names are "@" plus the column
	''' name, because GetInsertCommand and AddJoinCondition get column names by stripping the "@". A
	''' VarChar parameter's size is its declared length, e.g. one character for Tipo_Cx and 255 for
	''' Obs_Cx.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters 
		
		
		Public Shared ReadOnly Property Num_Cx() As Parameter
			Get
				' Each read calls CriaADODBAParameter again. Fixed-size SqlDbType entries pass 0
				' as the size, VarChar entries pass their length, and the two adDouble entries
				' pass two numbers.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_Cx() As Parameter
			Get
				' SmallInt matches the Int16 type of the Empresa_Cx property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Cx", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodObr_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodObr_Cx", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_Cx", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_Cx() As Parameter
			Get
				' One of only two four-argument calls in this class; Preco_Cx below uses the same
				' call.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Cx", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_Cx", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_Cx", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Cx", System.Data.SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property CatMovFin_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CatMovFin_Cx", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CatIns_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CatIns_Cx", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_Cx", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_Cx", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property EntSai_Cx() As Parameter
			Get
				' TinyInt matches the Byte type of the EntSai_Cx property.
				Return UAUADODBUtil.CriaADODBAParameter("@EntSai_Cx", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEntSai_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEntSai_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_Cx", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Cx", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Cx", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Cx", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Cx", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cx", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_Cx", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property ObraFisc_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraFisc_Cx", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumNfe_Cx() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property HistLanc_cx() As Parameter
			Get
				' The largest declared size in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_cx", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property SolReembolso_Cx() As Parameter
			Get
				' The 27 entries in this class are exactly the ones CreateParameters appends.
				Return UAUADODBUtil.CriaADODBAParameter("@SolReembolso_Cx", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	
		''' <summary>
		''' Exposed to COM. Each property returns the matching ColumnNames constant, because
		''' ColumnNames itself is hidden from COM.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> _
		Public Class CaixaObraColumnNames
			''' <summary>
			''' Each property returns its ColumnNames constant, so COM clients see the same strings
			''' as .NET callers of ColumnNames.
			''' </summary>
			Public ReadOnly Property Num_Cx() As String
				Get
				Return ColumnNames.Num_Cx
				End Get
			End Property
			Public ReadOnly Property CodPes_Cx() As String
				Get
				Return ColumnNames.CodPes_Cx
				End Get
			End Property
			Public ReadOnly Property Empresa_Cx() As String
				Get
				Return ColumnNames.Empresa_Cx
				End Get
			End Property
			Public ReadOnly Property CodObr_Cx() As String
				Get
				Return ColumnNames.CodObr_Cx
				End Get
			End Property
			Public ReadOnly Property NumProc_Cx() As String
				Get
				Return ColumnNames.NumProc_Cx
				End Get
			End Property
			Public ReadOnly Property CodIns_Cx() As String
				Get
				Return ColumnNames.CodIns_Cx
				End Get
			End Property
			Public ReadOnly Property Qtde_Cx() As String
				Get
				Return ColumnNames.Qtde_Cx
				End Get
			End Property
			Public ReadOnly Property Preco_Cx() As String
				Get
				Return ColumnNames.Preco_Cx
				End Get
			End Property
			Public ReadOnly Property DataPgto_Cx() As String
				Get
				Return ColumnNames.DataPgto_Cx
				End Get
			End Property
			Public ReadOnly Property Tipo_Cx() As String
				Get
				Return ColumnNames.Tipo_Cx
				End Get
			End Property
			Public ReadOnly Property CatMovFin_Cx() As String
				Get
				Return ColumnNames.CatMovFin_Cx
				End Get
			End Property
			Public ReadOnly Property CatIns_Cx() As String
				Get
				Return ColumnNames.CatIns_Cx
				End Get
			End Property
			Public ReadOnly Property Banco_Cx() As String
				Get
				Return ColumnNames.Banco_Cx
				End Get
			End Property
			Public ReadOnly Property Conta_Cx() As String
				Get
				Return ColumnNames.Conta_Cx
				End Get
			End Property
			Public ReadOnly Property EntSai_Cx() As String
				Get
				Return ColumnNames.EntSai_Cx
				End Get
			End Property
			Public ReadOnly Property NumEntSai_Cx() As String
				Get
				Return ColumnNames.NumEntSai_Cx
				End Get
			End Property
			Public ReadOnly Property Obs_Cx() As String
				Get
				Return ColumnNames.Obs_Cx
				End Get
			End Property
			Public ReadOnly Property UsrCad_Cx() As String
				Get
				Return ColumnNames.UsrCad_Cx
				End Get
			End Property
			Public ReadOnly Property DataCad_Cx() As String
				Get
				Return ColumnNames.DataCad_Cx
				End Get
			End Property
			Public ReadOnly Property UsrAlt_Cx() As String
				Get
				Return ColumnNames.UsrAlt_Cx
				End Get
			End Property
			Public ReadOnly Property DataAlt_Cx() As String
				Get
				Return ColumnNames.DataAlt_Cx
				End Get
			End Property
			Public ReadOnly Property Anexos_Cx() As String
				Get
				Return ColumnNames.Anexos_Cx
				End Get
			End Property
			Public ReadOnly Property Cap_Cx() As String
				Get
				Return ColumnNames.Cap_Cx
				End Get
			End Property
			Public ReadOnly Property ObraFisc_Cx() As String
				Get
				Return ColumnNames.ObraFisc_Cx
				End Get
			End Property
			Public ReadOnly Property NumNfe_Cx() As String
				Get
				Return ColumnNames.NumNfe_Cx
				End Get
			End Property
			Public ReadOnly Property HistLanc_cx() As String
				Get
				Return ColumnNames.HistLanc_cx
				End Get
			End Property
			Public ReadOnly Property SolReembolso_Cx() As String
				Get
				' The last of 27 read-only properties, one for each ColumnNames constant.
				Return ColumnNames.SolReembolso_Cx
				End Get
			End Property
		
		End Class
		
		''' <summary>
		''' Column names as constants. They must match the table and the Parameters names without
		''' "@". HistLanc_cx keeps its lower-case suffix everywhere it appears.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class ColumnNames
		
			''' <summary>
			''' Used by the where, aggregate and join conditions. The key and identity methods
			''' repeat this name as a literal instead.
			''' </summary>
			Public Const Num_Cx As String = "Num_Cx"
			Public Const CodPes_Cx As String = "CodPes_Cx"
			Public Const Empresa_Cx As String = "Empresa_Cx"
			Public Const CodObr_Cx As String = "CodObr_Cx"
			Public Const NumProc_Cx As String = "NumProc_Cx"
			Public Const CodIns_Cx As String = "CodIns_Cx"
			Public Const Qtde_Cx As String = "Qtde_Cx"
			Public Const Preco_Cx As String = "Preco_Cx"
			Public Const DataPgto_Cx As String = "DataPgto_Cx"
			Public Const Tipo_Cx As String = "Tipo_Cx"
			Public Const CatMovFin_Cx As String = "CatMovFin_Cx"
			Public Const CatIns_Cx As String = "CatIns_Cx"
			Public Const Banco_Cx As String = "Banco_Cx"
			Public Const Conta_Cx As String = "Conta_Cx"
			Public Const EntSai_Cx As String = "EntSai_Cx"
			Public Const NumEntSai_Cx As String = "NumEntSai_Cx"
			Public Const Obs_Cx As String = "Obs_Cx"
			Public Const UsrCad_Cx As String = "UsrCad_Cx"
			Public Const DataCad_Cx As String = "DataCad_Cx"
			Public Const UsrAlt_Cx As String = "UsrAlt_Cx"
			Public Const DataAlt_Cx As String = "DataAlt_Cx"
			Public Const Anexos_Cx As String = "Anexos_Cx"
			Public Const Cap_Cx As String = "Cap_Cx"
			Public Const ObraFisc_Cx As String = "ObraFisc_Cx"
			Public Const NumNfe_Cx As String = "NumNfe_Cx"
			Public Const HistLanc_cx As String = "HistLanc_cx"
			''' <summary>
			''' The last constant; there are 27 in all, one per column, in the same order as the
			''' typed properties.
			''' </summary>
			Public Const SolReembolso_Cx As String = "SolReembolso_Cx"

		End Class
		
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private Class MyFields
	
		''' <summary>
		''' A plain backing field; the property only stores and returns the Field reference.
		''' </summary>
		Private _Num_Cx As Field
		''' <summary>
		''' The typed properties pass fields.Num_Cx as the first argument of GetField.
		''' </summary>
		Public Property Num_Cx() As Field
			Get
				Return _Num_Cx
			End Get
			Set (ByVal Value As Field)
				_Num_Cx = Value
			End Set
		End Property
		
		Private _CodPes_Cx As Field
		Public Property CodPes_Cx() As Field
			Get
				Return _CodPes_Cx
			End Get
			Set (ByVal Value As Field)
				_CodPes_Cx = Value
			End Set
		End Property
		
		Private _Empresa_Cx As Field
		Public Property Empresa_Cx() As Field
			Get
				Return _Empresa_Cx
			End Get
			Set (ByVal Value As Field)
				_Empresa_Cx = Value
			End Set
		End Property
		
		Private _CodObr_Cx As Field
		Public Property CodObr_Cx() As Field
			Get
				Return _CodObr_Cx
			End Get
			Set (ByVal Value As Field)
				_CodObr_Cx = Value
			End Set
		End Property
		
		Private _NumProc_Cx As Field
		Public Property NumProc_Cx() As Field
			Get
				Return _NumProc_Cx
			End Get
			Set (ByVal Value As Field)
				_NumProc_Cx = Value
			End Set
		End Property
		
		Private _CodIns_Cx As Field
		Public Property CodIns_Cx() As Field
			Get
				Return _CodIns_Cx
			End Get
			Set (ByVal Value As Field)
				_CodIns_Cx = Value
			End Set
		End Property
		
		Private _Qtde_Cx As Field
		Public Property Qtde_Cx() As Field
			Get
				Return _Qtde_Cx
			End Get
			Set (ByVal Value As Field)
				_Qtde_Cx = Value
			End Set
		End Property
		
		Private _Preco_Cx As Field
		Public Property Preco_Cx() As Field
			Get
				Return _Preco_Cx
			End Get
			Set (ByVal Value As Field)
				_Preco_Cx = Value
			End Set
		End Property
		
		Private _DataPgto_Cx As Field
		Public Property DataPgto_Cx() As Field
			Get
				Return _DataPgto_Cx
			End Get
			Set (ByVal Value As Field)
				_DataPgto_Cx = Value
			End Set
		End Property
		
		Private _Tipo_Cx As Field
		Public Property Tipo_Cx() As Field
			Get
				Return _Tipo_Cx
			End Get
			Set (ByVal Value As Field)
				_Tipo_Cx = Value
			End Set
		End Property
		
		Private _CatMovFin_Cx As Field
		Public Property CatMovFin_Cx() As Field
			Get
				Return _CatMovFin_Cx
			End Get
			Set (ByVal Value As Field)
				_CatMovFin_Cx = Value
			End Set
		End Property
		
		Private _CatIns_Cx As Field
		Public Property CatIns_Cx() As Field
			Get
				Return _CatIns_Cx
			End Get
			Set (ByVal Value As Field)
				_CatIns_Cx = Value
			End Set
		End Property
		
		Private _Banco_Cx As Field
		Public Property Banco_Cx() As Field
			Get
				Return _Banco_Cx
			End Get
			Set (ByVal Value As Field)
				_Banco_Cx = Value
			End Set
		End Property
		
		Private _Conta_Cx As Field
		Public Property Conta_Cx() As Field
			Get
				Return _Conta_Cx
			End Get
			Set (ByVal Value As Field)
				_Conta_Cx = Value
			End Set
		End Property
		
		Private _EntSai_Cx As Field
		Public Property EntSai_Cx() As Field
			Get
				Return _EntSai_Cx
			End Get
			Set (ByVal Value As Field)
				_EntSai_Cx = Value
			End Set
		End Property
		
		Private _NumEntSai_Cx As Field
		Public Property NumEntSai_Cx() As Field
			Get
				Return _NumEntSai_Cx
			End Get
			Set (ByVal Value As Field)
				_NumEntSai_Cx = Value
			End Set
		End Property
		
		Private _Obs_Cx As Field
		Public Property Obs_Cx() As Field
			Get
				Return _Obs_Cx
			End Get
			Set (ByVal Value As Field)
				_Obs_Cx = Value
			End Set
		End Property
		
		Private _UsrCad_Cx As Field
		Public Property UsrCad_Cx() As Field
			Get
				Return _UsrCad_Cx
			End Get
			Set (ByVal Value As Field)
				_UsrCad_Cx = Value
			End Set
		End Property
		
		Private _DataCad_Cx As Field
		Public Property DataCad_Cx() As Field
			Get
				Return _DataCad_Cx
			End Get
			Set (ByVal Value As Field)
				_DataCad_Cx = Value
			End Set
		End Property
		
		Private _UsrAlt_Cx As Field
		Public Property UsrAlt_Cx() As Field
			Get
				Return _UsrAlt_Cx
			End Get
			Set (ByVal Value As Field)
				_UsrAlt_Cx = Value
			End Set
		End Property
		
		Private _DataAlt_Cx As Field
		Public Property DataAlt_Cx() As Field
			Get
				Return _DataAlt_Cx
			End Get
			Set (ByVal Value As Field)
				_DataAlt_Cx = Value
			End Set
		End Property
		
		Private _Anexos_Cx As Field
		Public Property Anexos_Cx() As Field
			Get
				Return _Anexos_Cx
			End Get
			Set (ByVal Value As Field)
				_Anexos_Cx = Value
			End Set
		End Property
		
		Private _Cap_Cx As Field
		Public Property Cap_Cx() As Field
			Get
				Return _Cap_Cx
			End Get
			Set (ByVal Value As Field)
				_Cap_Cx = Value
			End Set
		End Property
		
		Private _ObraFisc_Cx As Field
		Public Property ObraFisc_Cx() As Field
			Get
				Return _ObraFisc_Cx
			End Get
			Set (ByVal Value As Field)
				_ObraFisc_Cx = Value
			End Set
		End Property
		
		Private _NumNfe_Cx As Field
		Public Property NumNfe_Cx() As Field
			Get
				Return _NumNfe_Cx
			End Get
			Set (ByVal Value As Field)
				_NumNfe_Cx = Value
			End Set
		End Property
		
		Private _HistLanc_cx As Field
		Public Property HistLanc_cx() As Field
			Get
				Return _HistLanc_cx
			End Get
			Set (ByVal Value As Field)
				_HistLanc_cx = Value
			End Set
		End Property
		
		Private _SolReembolso_Cx As Field
		Public Property SolReembolso_Cx() As Field
			Get
				Return _SolReembolso_Cx
			End Get
			Set (ByVal Value As Field)
				_SolReembolso_Cx = Value
			End Set
		End Property
		
	End Class

	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinClause 
	   
		''' <summary>
		''' Wraps one JoinParameter. All condition state lives in that object, and this wrapper
		''' keeps only caches.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, not this wrapper, so the
					' conditions it creates go straight into the shared dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adds a column of the joined table to the result set; ClearResultColumn removes all
		''' columns added this way.
		''' </summary>
		Public sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and sets the _X_J fields of this wrapper back to
		''' Nothing.
		''' </summary>
		Protected sub ClearJoinConditions()
			' The dictionary belongs to the JoinParameter, so clearing it also removes conditions
			' that other JoinClause wrappers for the same alias created, while their own caches
			' stay as they were.
			_joinparameter.JoinConditions.Clear()
			_Num_Cx_J = Nothing
			_CodPes_Cx_J = Nothing
			_Empresa_Cx_J = Nothing
			_CodObr_Cx_J = Nothing
			_NumProc_Cx_J = Nothing
			_CodIns_Cx_J = Nothing
			_Qtde_Cx_J = Nothing
			_Preco_Cx_J = Nothing
			_DataPgto_Cx_J = Nothing
			_Tipo_Cx_J = Nothing
			_CatMovFin_Cx_J = Nothing
			_CatIns_Cx_J = Nothing
			_Banco_Cx_J = Nothing
			_Conta_Cx_J = Nothing
			_EntSai_Cx_J = Nothing
			_NumEntSai_Cx_J = Nothing
			_Obs_Cx_J = Nothing
			_UsrCad_Cx_J = Nothing
			_DataCad_Cx_J = Nothing
			_UsrAlt_Cx_J = Nothing
			_DataAlt_Cx_J = Nothing
			_Anexos_Cx_J = Nothing
			_Cap_Cx_J = Nothing
			_ObraFisc_Cx_J = Nothing
			_NumNfe_Cx_J = Nothing
			_HistLanc_cx_J = Nothing
			_SolReembolso_Cx_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the existing condition when its key is already present, keeping that condition's
		''' original operand; the Operand argument takes effect only when a new condition is
		''' created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter,  Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim filterColumn As String
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the bare column name, e.g. @CodObr_Cx becomes
				' CodObr_Cx, the same key the tear-off uses.
				filterColumn = ColumnParameter.Name.Replace("@", "")
			else				
				' With a source clause whose alias is O, @CodObr_Cx becomes [O].[CodObr_Cx], a key
				' that the tear-off properties never produce.
				filterColumn = "["+ FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			Dim cond as JoinCondition
			' Bare-name keys match those used by TearOffJoinParameter, so both paths share one
			' condition per unqualified column.
			If  _joinparameter.JoinConditions.ContainsKey(filterColumn) Then
				cond = _joinparameter.JoinConditions(filterColumn)
			Else	
				' The last argument is Nothing here, whereas tear-off conditions pass "CaixaObra".
				cond = New JoinCondition(filterColumn, ColumnParameter, "",  Operand, false, Nothing, Nothing)
				_joinparameter.AddJoinCondition(cond)
			End If

			Return cond
		End Function
		
		''' <summary>
		''' Cached per wrapper. The lookup inside TearOff also prevents duplicates across wrappers.
		''' </summary>
		Public ReadOnly Property Num_Cx() As JoinCondition 
			Get
				If _Num_Cx_J Is Nothing Then
					_Num_Cx_J = TearOff.Num_Cx
				End If
				
				Return _Num_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property CodPes_Cx() As JoinCondition 
			Get
				If _CodPes_Cx_J Is Nothing Then
					_CodPes_Cx_J = TearOff.CodPes_Cx
				End If
				
				Return _CodPes_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Empresa_Cx() As JoinCondition 
			Get
				If _Empresa_Cx_J Is Nothing Then
					_Empresa_Cx_J = TearOff.Empresa_Cx
				End If
				
				Return _Empresa_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property CodObr_Cx() As JoinCondition 
			Get
				If _CodObr_Cx_J Is Nothing Then
					_CodObr_Cx_J = TearOff.CodObr_Cx
				End If
				
				Return _CodObr_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Cx() As JoinCondition 
			Get
				If _NumProc_Cx_J Is Nothing Then
					_NumProc_Cx_J = TearOff.NumProc_Cx
				End If
				
				Return _NumProc_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property CodIns_Cx() As JoinCondition 
			Get
				If _CodIns_Cx_J Is Nothing Then
					_CodIns_Cx_J = TearOff.CodIns_Cx
				End If
				
				Return _CodIns_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Qtde_Cx() As JoinCondition 
			Get
				If _Qtde_Cx_J Is Nothing Then
					_Qtde_Cx_J = TearOff.Qtde_Cx
				End If
				
				Return _Qtde_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Preco_Cx() As JoinCondition 
			Get
				If _Preco_Cx_J Is Nothing Then
					_Preco_Cx_J = TearOff.Preco_Cx
				End If
				
				Return _Preco_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property DataPgto_Cx() As JoinCondition 
			Get
				If _DataPgto_Cx_J Is Nothing Then
					_DataPgto_Cx_J = TearOff.DataPgto_Cx
				End If
				
				Return _DataPgto_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Tipo_Cx() As JoinCondition 
			Get
				If _Tipo_Cx_J Is Nothing Then
					_Tipo_Cx_J = TearOff.Tipo_Cx
				End If
				
				Return _Tipo_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property CatMovFin_Cx() As JoinCondition 
			Get
				If _CatMovFin_Cx_J Is Nothing Then
					_CatMovFin_Cx_J = TearOff.CatMovFin_Cx
				End If
				
				Return _CatMovFin_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property CatIns_Cx() As JoinCondition 
			Get
				If _CatIns_Cx_J Is Nothing Then
					_CatIns_Cx_J = TearOff.CatIns_Cx
				End If
				
				Return _CatIns_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Banco_Cx() As JoinCondition 
			Get
				If _Banco_Cx_J Is Nothing Then
					_Banco_Cx_J = TearOff.Banco_Cx
				End If
				
				Return _Banco_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Conta_Cx() As JoinCondition 
			Get
				If _Conta_Cx_J Is Nothing Then
					_Conta_Cx_J = TearOff.Conta_Cx
				End If
				
				Return _Conta_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property EntSai_Cx() As JoinCondition 
			Get
				If _EntSai_Cx_J Is Nothing Then
					_EntSai_Cx_J = TearOff.EntSai_Cx
				End If
				
				Return _EntSai_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property NumEntSai_Cx() As JoinCondition 
			Get
				If _NumEntSai_Cx_J Is Nothing Then
					_NumEntSai_Cx_J = TearOff.NumEntSai_Cx
				End If
				
				Return _NumEntSai_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Obs_Cx() As JoinCondition 
			Get
				If _Obs_Cx_J Is Nothing Then
					_Obs_Cx_J = TearOff.Obs_Cx
				End If
				
				Return _Obs_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_Cx() As JoinCondition 
			Get
				If _UsrCad_Cx_J Is Nothing Then
					_UsrCad_Cx_J = TearOff.UsrCad_Cx
				End If
				
				Return _UsrCad_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_Cx() As JoinCondition 
			Get
				If _DataCad_Cx_J Is Nothing Then
					_DataCad_Cx_J = TearOff.DataCad_Cx
				End If
				
				Return _DataCad_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Cx() As JoinCondition 
			Get
				If _UsrAlt_Cx_J Is Nothing Then
					_UsrAlt_Cx_J = TearOff.UsrAlt_Cx
				End If
				
				Return _UsrAlt_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_Cx() As JoinCondition 
			Get
				If _DataAlt_Cx_J Is Nothing Then
					_DataAlt_Cx_J = TearOff.DataAlt_Cx
				End If
				
				Return _DataAlt_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Anexos_Cx() As JoinCondition 
			Get
				If _Anexos_Cx_J Is Nothing Then
					_Anexos_Cx_J = TearOff.Anexos_Cx
				End If
				
				Return _Anexos_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property Cap_Cx() As JoinCondition 
			Get
				If _Cap_Cx_J Is Nothing Then
					_Cap_Cx_J = TearOff.Cap_Cx
				End If
				
				Return _Cap_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property ObraFisc_Cx() As JoinCondition 
			Get
				If _ObraFisc_Cx_J Is Nothing Then
					_ObraFisc_Cx_J = TearOff.ObraFisc_Cx
				End If
				
				Return _ObraFisc_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property NumNfe_Cx() As JoinCondition 
			Get
				If _NumNfe_Cx_J Is Nothing Then
					_NumNfe_Cx_J = TearOff.NumNfe_Cx
				End If
				
				Return _NumNfe_Cx_J
			End Get
		End Property
		
		Public ReadOnly Property HistLanc_cx() As JoinCondition 
			Get
				If _HistLanc_cx_J Is Nothing Then
					_HistLanc_cx_J = TearOff.HistLanc_cx
				End If
				
				Return _HistLanc_cx_J
			End Get
		End Property
		
		Public ReadOnly Property SolReembolso_Cx() As JoinCondition 
			Get
				If _SolReembolso_Cx_J Is Nothing Then
					' Example: reading SolReembolso_Cx on two wrappers from the same alias returns
					' the same condition. Each new wrapper's cache is empty, and the tear-off
					' finds the first condition by name.
					_SolReembolso_Cx_J = TearOff.SolReembolso_Cx
				End If
				
				Return _SolReembolso_Cx_J
			End Get
		End Property
		
		''' <summary>
		''' Per-wrapper caches. ClearJoinConditions resets them, and a new wrapper from JoinsProxy
		''' starts with every one of them Nothing.
		''' </summary>
		Private _Num_Cx_J As JoinCondition = Nothing
		Private _CodPes_Cx_J As JoinCondition = Nothing
		Private _Empresa_Cx_J As JoinCondition = Nothing
		Private _CodObr_Cx_J As JoinCondition = Nothing
		Private _NumProc_Cx_J As JoinCondition = Nothing
		Private _CodIns_Cx_J As JoinCondition = Nothing
		Private _Qtde_Cx_J As JoinCondition = Nothing
		Private _Preco_Cx_J As JoinCondition = Nothing
		Private _DataPgto_Cx_J As JoinCondition = Nothing
		Private _Tipo_Cx_J As JoinCondition = Nothing
		Private _CatMovFin_Cx_J As JoinCondition = Nothing
		Private _CatIns_Cx_J As JoinCondition = Nothing
		Private _Banco_Cx_J As JoinCondition = Nothing
		Private _Conta_Cx_J As JoinCondition = Nothing
		Private _EntSai_Cx_J As JoinCondition = Nothing
		Private _NumEntSai_Cx_J As JoinCondition = Nothing
		Private _Obs_Cx_J As JoinCondition = Nothing
		Private _UsrCad_Cx_J As JoinCondition = Nothing
		Private _DataCad_Cx_J As JoinCondition = Nothing
		Private _UsrAlt_Cx_J As JoinCondition = Nothing
		Private _DataAlt_Cx_J As JoinCondition = Nothing
		Private _Anexos_Cx_J As JoinCondition = Nothing
		Private _Cap_Cx_J As JoinCondition = Nothing
		Private _ObraFisc_Cx_J As JoinCondition = Nothing
		Private _NumNfe_Cx_J As JoinCondition = Nothing
		Private _HistLanc_cx_J As JoinCondition = Nothing
		Private _SolReembolso_Cx_J As JoinCondition = Nothing
		''' <summary>
		''' Set once by the constructor and shared with the tear-off.
		''' </summary>
		Private _joinparameter as JoinParameter
		
		Private _tearOff As TearOffJoinParameter
			
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter, so lookups and additions go to its JoinConditions
			''' dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' The tear-off for Num_Cx; JoinClause.Num_Cx caches its result per wrapper.
		''' </summary>
		Public ReadOnly Property Num_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				' The lookup by bare column name comes first. Repeated reads, even through new
				' wrappers, therefore return the same condition instead of adding another.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Num_Cx)
				Else
					' The table name is passed as the literal "CaixaObra", not as QuerySource, so
					' it does not follow a change to QuerySource.
					where = New JoinCondition(ColumnNames.Num_Cx, Parameters.Num_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_Cx) Then
					where = _clause.JoinConditions(ColumnNames.CodPes_Cx)
				Else
					where = New JoinCondition(ColumnNames.CodPes_Cx, Parameters.CodPes_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Empresa_Cx)
				Else
					where = New JoinCondition(ColumnNames.Empresa_Cx, Parameters.Empresa_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodObr_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodObr_Cx) Then
					where = _clause.JoinConditions(ColumnNames.CodObr_Cx)
				Else
					where = New JoinCondition(ColumnNames.CodObr_Cx, Parameters.CodObr_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Cx) Then
					where = _clause.JoinConditions(ColumnNames.NumProc_Cx)
				Else
					where = New JoinCondition(ColumnNames.NumProc_Cx, Parameters.NumProc_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodIns_Cx) Then
					where = _clause.JoinConditions(ColumnNames.CodIns_Cx)
				Else
					where = New JoinCondition(ColumnNames.CodIns_Cx, Parameters.CodIns_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Qtde_Cx)
				Else
					where = New JoinCondition(ColumnNames.Qtde_Cx, Parameters.Qtde_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Preco_Cx)
				Else
					where = New JoinCondition(ColumnNames.Preco_Cx, Parameters.Preco_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_Cx) Then
					where = _clause.JoinConditions(ColumnNames.DataPgto_Cx)
				Else
					where = New JoinCondition(ColumnNames.DataPgto_Cx, Parameters.DataPgto_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Tipo_Cx)
				Else
					where = New JoinCondition(ColumnNames.Tipo_Cx, Parameters.Tipo_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CatMovFin_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CatMovFin_Cx) Then
					where = _clause.JoinConditions(ColumnNames.CatMovFin_Cx)
				Else
					where = New JoinCondition(ColumnNames.CatMovFin_Cx, Parameters.CatMovFin_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CatIns_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CatIns_Cx) Then
					where = _clause.JoinConditions(ColumnNames.CatIns_Cx)
				Else
					where = New JoinCondition(ColumnNames.CatIns_Cx, Parameters.CatIns_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Banco_Cx)
				Else
					where = New JoinCondition(ColumnNames.Banco_Cx, Parameters.Banco_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Conta_Cx)
				Else
					where = New JoinCondition(ColumnNames.Conta_Cx, Parameters.Conta_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property EntSai_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.EntSai_Cx) Then
					where = _clause.JoinConditions(ColumnNames.EntSai_Cx)
				Else
					where = New JoinCondition(ColumnNames.EntSai_Cx, Parameters.EntSai_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEntSai_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumEntSai_Cx) Then
					where = _clause.JoinConditions(ColumnNames.NumEntSai_Cx)
				Else
					where = New JoinCondition(ColumnNames.NumEntSai_Cx, Parameters.NumEntSai_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Obs_Cx)
				Else
					where = New JoinCondition(ColumnNames.Obs_Cx, Parameters.Obs_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Cx) Then
					where = _clause.JoinConditions(ColumnNames.UsrCad_Cx)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_Cx, Parameters.UsrCad_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Cx) Then
					where = _clause.JoinConditions(ColumnNames.DataCad_Cx)
				Else
					where = New JoinCondition(ColumnNames.DataCad_Cx, Parameters.DataCad_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Cx) Then
					where = _clause.JoinConditions(ColumnNames.UsrAlt_Cx)
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_Cx, Parameters.UsrAlt_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Cx) Then
					where = _clause.JoinConditions(ColumnNames.DataAlt_Cx)
				Else
					where = New JoinCondition(ColumnNames.DataAlt_Cx, Parameters.DataAlt_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Anexos_Cx)
				Else
					where = New JoinCondition(ColumnNames.Anexos_Cx, Parameters.Anexos_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_Cx) Then
					where = _clause.JoinConditions(ColumnNames.Cap_Cx)
				Else
					where = New JoinCondition(ColumnNames.Cap_Cx, Parameters.Cap_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ObraFisc_Cx) Then
					where = _clause.JoinConditions(ColumnNames.ObraFisc_Cx)
				Else
					where = New JoinCondition(ColumnNames.ObraFisc_Cx, Parameters.ObraFisc_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNfe_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_Cx) Then
					where = _clause.JoinConditions(ColumnNames.NumNfe_Cx)
				Else
					where = New JoinCondition(ColumnNames.NumNfe_Cx, Parameters.NumNfe_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLanc_cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_cx) Then
					where = _clause.JoinConditions(ColumnNames.HistLanc_cx)
				Else
					where = New JoinCondition(ColumnNames.HistLanc_cx, Parameters.HistLanc_cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property SolReembolso_Cx() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.SolReembolso_Cx) Then
					where = _clause.JoinConditions(ColumnNames.SolReembolso_Cx)
				Else
					where = New JoinCondition(ColumnNames.SolReembolso_Cx, Parameters.SolReembolso_Cx, "",  WhereParameter.Operand.Equal, false, Nothing, "CaixaObra")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

			''' <summary>
			''' Set once by the constructor. It is the JoinParameter of the clause that created this
			''' tear-off.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' Each call returns a new JoinClause wrapper, or Nothing when no join has that alias, so
		''' callers must check for Nothing. Because the wrapper is new each time, its cached
		''' per-column fields start empty. The conditions themselves live in the JoinParameter and
		''' are found again by column name.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains and Item come from ListJoinsParameter, which is keyed by the joined
				' alias.
				If MyBase.Contains(JoinedAlias) Then
					return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An alias with no join gives Nothing rather than an exception, so the failure
					' appears at the caller's next member access.
					Return Nothing
				End If
			End Get
		End Property
	End Class
	
End Class
