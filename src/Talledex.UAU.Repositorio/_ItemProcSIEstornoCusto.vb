' Maps one table, keyed by its identity column Num_itest, onto an entity that loads rows, exposes
' the current row through typed and string properties, and sends changes back through ADO
' commands. Reading starts with LoadAll or LoadByPrimaryKey. The cursor is then placed with Item
' or the inherited navigation, and every typed property reads or writes whichever row is current.
' The nested Where, Aggregate and Joins helpers are each created lazily, kept for the life of the
' entity, and all register what they build in the one shared Me.Query object. Writes go through
' AddNew, which fills the current row from an Info object, or through Insert, Alter and Delete,
' which first run the shared validation and then hand the Info to the base class. The three
' overridden Get...Command functions supply the text and parameter lists, and CreateParameters
' fixes the column order that the positional insert text depends on, with Num_itest last.
#Region "Using directives"
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
#End Region

''' <summary>
''' Base entity for the ItemProcSIEstornoCusto table, where Num_itest is both the primary key
''' and the identity column. Typed properties read and write the current row. The s_ properties
''' give string forms in which "" stands for a database null. The nested Where, Aggregate and
''' Join clauses add their conditions to Me.Query.
''' </summary>
Public MustInherit Class _ItemProcSIEstornoCusto
	Inherits SqlClientEntity

#Region " Constructor "
	''' <summary>
	''' Only QuerySource is set here. Every other field keeps its declared initial value, so Where,
	''' Aggregate, Joins and the ColumnNamesCOM cache are all Nothing until first read, and no query
	''' state exists before then.
	''' </summary>
	Public Sub New() 
		' QuerySource is the table name that every statement built in this class uses.
		Me.QuerySource = "ItemProcSIEstornoCusto"
	End Sub
#End Region	

#Region "AddNew"
	''' <summary>
	''' Only delegates to the base. The AddNew overload that takes an Info, further down, calls
	''' MyBase.AddNew directly rather than this override, so code added here would run for a bare
	''' AddNew() but not on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
#End Region

#Region " LoadAll "
	''' <summary>
	''' The statement has no WHERE clause and no parameter list, so every row of the table is
	''' requested. The Boolean is whatever LoadFromSql reports, passed back unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function
#End Region

#Region " LoadByPrimaryKey "
	Public Overridable Function LoadByPrimaryKey(ByVal Num_itest As Integer) As Boolean

		Dim objParameters As ListDictionary = New ListDictionary()
		Dim strSql As String = ""
		' Parameters.Num_itest calls CriaADODBAParameter again, so the key stored here is the
		' parameter object built for this call alone.
		objParameters.Add(_ItemProcSIEstornoCusto.Parameters.Num_itest, Num_itest)

		
		' Num_itest must already be in objParameters before this call, because the declaration
		' text is built from that dictionary. The same dictionary is then passed to
		' LoadFromSql for the values.
		Dim strSQLParam As String = UAUADODBUtil.CriaDeclaracaoParametros(objParameters)
		' strSql is still empty here, so this line ends with "WHERE " and the key condition is
		' added only on the return line. Moving the next assignment above this line would put
		' the condition in the text twice.
		strSQLParam = strSQLParam & "SELECT * FROM [" + Me.QuerySource  + "] WHERE " & strSql			
		strSql = MyBase.GetWherePrimaryKey
		' The same dictionary that produced the declaration text is passed again so LoadFromSql
		' can supply the value. The Boolean it returns goes straight back to the caller.
		Return MyBase.LoadFromSql(strSQLParam + strSql, objParameters)
    
	End Function
#End Region


#Region "Where Clause"

	''' <summary>
	''' Starts as Nothing and is filled only by ColumnNamesCOM. No other member of the class reads
	''' or resets it, so one instance serves the entity for its whole life.
	''' </summary>
	Dim xy As ItemProcSIEstornoCustoColumnNames
	''' <summary>
	''' Created on the first call and reused by every later call on the same entity.
	''' </summary>
	Public Function ColumnNamesCOM() As ItemProcSIEstornoCustoColumnNames
		If Me.xy Is Nothing Then
			xy = New ItemProcSIEstornoCustoColumnNames()
		End If
		Return xy
	End Function

#End Region		


#Region "Properties" 
	''' <summary>
	''' Each typed property passes its slot in Me.fields, together with the literal column name, to
	''' GetField, and the Get/Set helper of the matching type then reads or writes that field on the
	''' current row. Short here matches the SmallInt type that Parameters declares for the same
	''' column, and each property below follows the same pairing of property type and parameter
	''' type.
	''' </summary>
	Public Overridable Property Empresa_itest As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_itest, "Empresa_itest"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_itest, "Empresa_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' String columns map to VarChar parameters whose lengths are given in Parameters (5 for this
	''' one). The typed setter passes the text as given, so an empty string is written as an empty
	''' string, not as a null.
	''' </summary>
	Public Overridable Property Obra_itest As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_itest, "Obra_itest"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_itest, "Obra_itest"), Value)
		End Set
  		End Property
	Public Overridable Property Item_itest As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_itest, "Item_itest"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Item_itest, "Item_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' DateTime columns pair with DateTime parameters. ValidaDadosNotNull treats the DateTime
	''' default value of an Info as missing for this column.
	''' </summary>
	Public Overridable Property Mes_itest As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_itest, "Mes_itest"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_itest, "Mes_itest"), Value)
		End Set
  		End Property
	Public Overridable Property Comp_itest As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_itest, "Comp_itest"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Comp_itest, "Comp_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' Integer columns pair with Int parameters. A null column read through the typed getter gives
	''' whatever GetInteger returns for a null field; use s_Prod_itest or IsColumnNull when a null
	''' must be told apart from a value.
	''' </summary>
	Public Overridable Property Prod_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_itest, "Prod_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_itest, "Prod_itest"), Value)
		End Set
  		End Property
	Public Overridable Property Contrato_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_itest, "Contrato_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_itest, "Contrato_itest"), Value)
		End Set
  		End Property
	Public Overridable Property Ins_itest As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Ins_itest, "Ins_itest"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Ins_itest, "Ins_itest"), Value)
		End Set
  		End Property
	Public Overridable Property MesOrigem_itest As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesOrigem_itest, "MesOrigem_itest"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.MesOrigem_itest, "MesOrigem_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' Byte pairs with the TinyInt parameter of the same column. It is one of the six columns whose
	''' nulls AddNew and GetInfoData carry across explicitly.
	''' </summary>
	Public Overridable Property TipoAcresDesc_itest As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoAcresDesc_itest, "TipoAcresDesc_itest"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoAcresDesc_itest, "TipoAcresDesc_itest"), Value)
		End Set
  		End Property
	Public Overridable Property NumeroAcrescDesc_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumeroAcrescDesc_itest, "NumeroAcrescDesc_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumeroAcrescDesc_itest, "NumeroAcrescDesc_itest"), Value)
		End Set
  		End Property
	Public Overridable Property NumParcAcrescDesc_itest As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParcAcrescDesc_itest, "NumParcAcrescDesc_itest"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParcAcrescDesc_itest, "NumParcAcrescDesc_itest"), Value)
		End Set
  		End Property
	Public Overridable Property NumContAcrescDesc_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContAcrescDesc_itest, "NumContAcrescDesc_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumContAcrescDesc_itest, "NumContAcrescDesc_itest"), Value)
		End Set
  		End Property
	Public Overridable Property NumContParc_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContParc_itest, "NumContParc_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumContParc_itest, "NumContParc_itest"), Value)
		End Set
  		End Property
	Public Overridable Property NumParc_itest As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParc_itest, "NumParc_itest"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParc_itest, "NumParc_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' The three value columns are Double here and use the DataTypeEnum overload of
	''' CriaADODBAParameter in Parameters rather than the SqlDbType one the other columns use.
	''' </summary>
	Public Overridable Property ValDesconto_itest As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDesconto_itest, "ValDesconto_itest"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValDesconto_itest, "ValDesconto_itest"), Value)
		End Set
  		End Property
	Public Overridable Property ValAcrescimo_itest As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAcrescimo_itest, "ValAcrescimo_itest"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValAcrescimo_itest, "ValAcrescimo_itest"), Value)
		End Set
  		End Property
	Public Overridable Property ValParcelaExcluida_itest As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValParcelaExcluida_itest, "ValParcelaExcluida_itest"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValParcelaExcluida_itest, "ValParcelaExcluida_itest"), Value)
		End Set
  		End Property
	''' <summary>
	''' Writable like every other column, but GetInsertCommand leaves this column out of the column
	''' list and VALUES and turns its parameter into the SCOPE_IDENTITY output, so a value set here
	''' before an insert is not written by the insert text.
	''' </summary>
	Public Overridable Property Num_itest As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_itest, "Num_itest"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_itest, "Num_itest"), Value)
		End Set
  		End Property


	Public Overridable Property s_Empresa_itest As String
		Get
			' A null column reads as "", so callers cannot tell a null from a stored empty
			' string through this property.
			If IsColumnNull(ColumnNames.Empresa_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_itest, "Empresa_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			' Maps "" to a database null, and the getter maps a null back to "", so the pair
			' round-trips. For example, s_Prod_itest = "" nulls Prod_itest and s_Prod_itest
			' then reads "". VB's = treats Nothing as equal to String.Empty, so assigning
			' Nothing also stores a null. A blank such as " " is not empty and goes to the
			' conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_itest)
			Else
				' Any text other than "" goes through the matching SetXAsString conversion
				' before the typed setter runs. The same pattern holds for every s_ property
				' below.
				Me.Empresa_itest = MyBase.SetShortAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' For a string column the pair goes through GetStringAsString and SetStringAsString.
	''' s_Obra_itest = "" therefore stores a null, not an empty string. An empty Obra_itest can be
	''' stored only through the typed property.
	''' </summary>
	Public Overridable Property s_Obra_itest As String
		Get
			If IsColumnNull(ColumnNames.Obra_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_itest, "Obra_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_itest)
			Else
				Me.Obra_itest = MyBase.SetStringAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_Item_itest As String
		Get
			If IsColumnNull(ColumnNames.Item_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_itest, "Item_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_itest)
			Else
				Me.Item_itest = MyBase.SetStringAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' The null check comes before the conversion, so "" never reaches SetDateTimeAsString. Any
	''' other text must be something that helper can turn into a DateTime before the typed setter
	''' runs.
	''' </summary>
	Public Overridable Property s_Mes_itest As String
		Get
			If IsColumnNull(ColumnNames.Mes_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_itest, "Mes_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Mes_itest)
			Else
				Me.Mes_itest = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_Comp_itest As String
		Get
			If IsColumnNull(ColumnNames.Comp_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_itest, "Comp_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Comp_itest)
			Else
				Me.Comp_itest = MyBase.SetStringAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' Example of the round trip for an integer column: s_Prod_itest = "15" runs
	''' SetIntegerAsString("15"), the typed setter stores 15, and s_Prod_itest then reads back
	''' through GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Prod_itest As String
		Get
			If IsColumnNull(ColumnNames.Prod_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_itest, "Prod_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Prod_itest)
			Else
				Me.Prod_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_Contrato_itest As String
		Get
			If IsColumnNull(ColumnNames.Contrato_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_itest, "Contrato_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_itest)
			Else
				Me.Contrato_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_Ins_itest As String
		Get
			If IsColumnNull(ColumnNames.Ins_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Ins_itest, "Ins_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Ins_itest)
			Else
				Me.Ins_itest = MyBase.SetStringAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_MesOrigem_itest As String
		Get
			If IsColumnNull(ColumnNames.MesOrigem_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesOrigem_itest, "MesOrigem_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.MesOrigem_itest)
			Else
				Me.MesOrigem_itest = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' Same scheme over a Byte column. Text that SetByteAsString cannot convert never reaches the
	''' typed setter, because the conversion runs first.
	''' </summary>
	Public Overridable Property s_TipoAcresDesc_itest As String
		Get
			If IsColumnNull(ColumnNames.TipoAcresDesc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoAcresDesc_itest, "TipoAcresDesc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoAcresDesc_itest)
			Else
				Me.TipoAcresDesc_itest = MyBase.SetByteAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_NumeroAcrescDesc_itest As String
		Get
			If IsColumnNull(ColumnNames.NumeroAcrescDesc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumeroAcrescDesc_itest, "NumeroAcrescDesc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumeroAcrescDesc_itest)
			Else
				Me.NumeroAcrescDesc_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_NumParcAcrescDesc_itest As String
		Get
			If IsColumnNull(ColumnNames.NumParcAcrescDesc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParcAcrescDesc_itest, "NumParcAcrescDesc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcAcrescDesc_itest)
			Else
				Me.NumParcAcrescDesc_itest = MyBase.SetShortAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_NumContAcrescDesc_itest As String
		Get
			If IsColumnNull(ColumnNames.NumContAcrescDesc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContAcrescDesc_itest, "NumContAcrescDesc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumContAcrescDesc_itest)
			Else
				Me.NumContAcrescDesc_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_NumContParc_itest As String
		Get
			If IsColumnNull(ColumnNames.NumContParc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContParc_itest, "NumContParc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumContParc_itest)
			Else
				Me.NumContParc_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_NumParc_itest As String
		Get
			If IsColumnNull(ColumnNames.NumParc_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParc_itest, "NumParc_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_itest)
			Else
				Me.NumParc_itest = MyBase.SetShortAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' Double columns read back through GetDoubleAsString, so the text a caller sees is produced by
	''' that helper and not by the caller's own formatting.
	''' </summary>
	Public Overridable Property s_ValDesconto_itest As String
		Get
			If IsColumnNull(ColumnNames.ValDesconto_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDesconto_itest, "ValDesconto_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValDesconto_itest)
			Else
				Me.ValDesconto_itest = MyBase.SetDoubleAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_ValAcrescimo_itest As String
		Get
			If IsColumnNull(ColumnNames.ValAcrescimo_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValAcrescimo_itest, "ValAcrescimo_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValAcrescimo_itest)
			Else
				Me.ValAcrescimo_itest = MyBase.SetDoubleAsString(Value)
			End If
		End Set
  		End Property
	Public Overridable Property s_ValParcelaExcluida_itest As String
		Get
			If IsColumnNull(ColumnNames.ValParcelaExcluida_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValParcelaExcluida_itest, "ValParcelaExcluida_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValParcelaExcluida_itest)
			Else
				Me.ValParcelaExcluida_itest = MyBase.SetDoubleAsString(Value)
			End If
		End Set
  		End Property
	''' <summary>
	''' The key column has the same round trip. s_Num_itest = "7" passes through SetIntegerAsString
	''' and the typed Num_itest setter, and s_Num_itest = "" nulls the key on the current row.
	''' </summary>
	Public Overridable Property s_Num_itest As String
		Get
			If IsColumnNull(ColumnNames.Num_itest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_itest, "Num_itest"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_itest)
			Else
				Me.Num_itest = MyBase.SetIntegerAsString(Value)
			End If
		End Set
  		End Property

#End Region	

#Region "Where Clause"
	''' <summary>
	''' Every read of a TearOff property adds a new condition to the query. The properties on
	''' WhereClause itself cache the first one, so reading Where.Obra_itest repeatedly adds it
	''' only once. Use TearOff when one column needs more than one condition, such as a lower
	''' and an upper bound.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Only Query and QuerySource are reached through the stored entity, so any BusinessEntity
		''' that provides those two will work here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first read and shared by every cached property
		''' below. It holds only the back-reference, so keeping it costs nothing in query state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_itest() As WhereParameter
				Get
					' Each read builds a fresh WhereParameter with the Igual operand and
					' registers it under QuerySource. Nothing here checks whether the column
					' already has a condition.
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Empresa_itest, Parameters.Empresa_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			''' <summary>
			''' Parameters.Obra_itest is evaluated on each read and calls CriaADODBAParameter again,
			''' so two tear-off conditions on this column are built from separate parameter objects.
			''' </summary>
			Public ReadOnly Property Obra_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Obra_itest, Parameters.Obra_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Item_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Item_itest, Parameters.Item_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Mes_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Mes_itest, Parameters.Mes_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Comp_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Comp_itest, Parameters.Comp_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			''' <summary>
			''' Every tear-off property starts its condition with the Igual operand. None of them
			''' takes an operand argument, so any other comparison has to be set on the
			''' WhereParameter returned here.
			''' </summary>
			Public ReadOnly Property Prod_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Prod_itest, Parameters.Prod_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Contrato_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Contrato_itest, Parameters.Contrato_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Ins_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Ins_itest, Parameters.Ins_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property MesOrigem_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.MesOrigem_itest, Parameters.MesOrigem_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property TipoAcresDesc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.TipoAcresDesc_itest, Parameters.TipoAcresDesc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumeroAcrescDesc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.NumeroAcrescDesc_itest, Parameters.NumeroAcrescDesc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumParcAcrescDesc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.NumParcAcrescDesc_itest, Parameters.NumParcAcrescDesc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumContAcrescDesc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.NumContAcrescDesc_itest, Parameters.NumContAcrescDesc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumContParc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.NumContParc_itest, Parameters.NumContParc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumParc_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.NumParc_itest, Parameters.NumParc_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValDesconto_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.ValDesconto_itest, Parameters.ValDesconto_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValAcrescimo_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.ValAcrescimo_itest, Parameters.ValAcrescimo_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValParcelaExcluida_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.ValParcelaExcluida_itest, Parameters.ValParcelaExcluida_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property

			''' <summary>
			''' The condition on the key column is built the same way as the others. It has nothing
			''' to do with the primary-key text that LoadByPrimaryKey and the delete get from
			''' GetWherePrimaryKey.
			''' </summary>
			Public ReadOnly Property Num_itest() As WhereParameter
				Get
					Dim objParameter As WhereParameter = New WhereParameter(ColumnNames.Num_itest, Parameters.Num_itest, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objParameter)
					Return objParameter
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read fills the field through the tear-off, which also registers the condition.
		''' Later reads return the cached object without touching the query. Reading
		''' Where.Empresa_itest three times adds one condition, while reading TearOff.Empresa_itest
		''' three times adds three.
		''' </summary>
		Public ReadOnly Property Empresa_itest() As WhereParameter 
			Get
				If _Empresa_itest_W Is Nothing Then
					_Empresa_itest_W = TearOff.Empresa_itest
				End If
				Return _Empresa_itest_W
			End Get
		End Property

		Public ReadOnly Property Obra_itest() As WhereParameter 
			Get
				If _Obra_itest_W Is Nothing Then
					_Obra_itest_W = TearOff.Obra_itest
				End If
				Return _Obra_itest_W
			End Get
		End Property

		Public ReadOnly Property Item_itest() As WhereParameter 
			Get
				If _Item_itest_W Is Nothing Then
					_Item_itest_W = TearOff.Item_itest
				End If
				Return _Item_itest_W
			End Get
		End Property

		Public ReadOnly Property Mes_itest() As WhereParameter 
			Get
				If _Mes_itest_W Is Nothing Then
					_Mes_itest_W = TearOff.Mes_itest
				End If
				Return _Mes_itest_W
			End Get
		End Property

		Public ReadOnly Property Comp_itest() As WhereParameter 
			Get
				If _Comp_itest_W Is Nothing Then
					_Comp_itest_W = TearOff.Comp_itest
				End If
				Return _Comp_itest_W
			End Get
		End Property

		''' <summary>
		''' Once cached, the same WhereParameter comes back on every read, so values set on it
		''' through one read are seen through the next until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Prod_itest() As WhereParameter 
			Get
				If _Prod_itest_W Is Nothing Then
					_Prod_itest_W = TearOff.Prod_itest
				End If
				Return _Prod_itest_W
			End Get
		End Property

		Public ReadOnly Property Contrato_itest() As WhereParameter 
			Get
				If _Contrato_itest_W Is Nothing Then
					_Contrato_itest_W = TearOff.Contrato_itest
				End If
				Return _Contrato_itest_W
			End Get
		End Property

		Public ReadOnly Property Ins_itest() As WhereParameter 
			Get
				If _Ins_itest_W Is Nothing Then
					_Ins_itest_W = TearOff.Ins_itest
				End If
				Return _Ins_itest_W
			End Get
		End Property

		Public ReadOnly Property MesOrigem_itest() As WhereParameter 
			Get
				If _MesOrigem_itest_W Is Nothing Then
					_MesOrigem_itest_W = TearOff.MesOrigem_itest
				End If
				Return _MesOrigem_itest_W
			End Get
		End Property

		Public ReadOnly Property TipoAcresDesc_itest() As WhereParameter 
			Get
				If _TipoAcresDesc_itest_W Is Nothing Then
					_TipoAcresDesc_itest_W = TearOff.TipoAcresDesc_itest
				End If
				Return _TipoAcresDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumeroAcrescDesc_itest() As WhereParameter 
			Get
				If _NumeroAcrescDesc_itest_W Is Nothing Then
					_NumeroAcrescDesc_itest_W = TearOff.NumeroAcrescDesc_itest
				End If
				Return _NumeroAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumParcAcrescDesc_itest() As WhereParameter 
			Get
				If _NumParcAcrescDesc_itest_W Is Nothing Then
					_NumParcAcrescDesc_itest_W = TearOff.NumParcAcrescDesc_itest
				End If
				Return _NumParcAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumContAcrescDesc_itest() As WhereParameter 
			Get
				If _NumContAcrescDesc_itest_W Is Nothing Then
					_NumContAcrescDesc_itest_W = TearOff.NumContAcrescDesc_itest
				End If
				Return _NumContAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumContParc_itest() As WhereParameter 
			Get
				If _NumContParc_itest_W Is Nothing Then
					_NumContParc_itest_W = TearOff.NumContParc_itest
				End If
				Return _NumContParc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumParc_itest() As WhereParameter 
			Get
				If _NumParc_itest_W Is Nothing Then
					_NumParc_itest_W = TearOff.NumParc_itest
				End If
				Return _NumParc_itest_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_itest() As WhereParameter 
			Get
				If _ValDesconto_itest_W Is Nothing Then
					_ValDesconto_itest_W = TearOff.ValDesconto_itest
				End If
				Return _ValDesconto_itest_W
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_itest() As WhereParameter 
			Get
				If _ValAcrescimo_itest_W Is Nothing Then
					_ValAcrescimo_itest_W = TearOff.ValAcrescimo_itest
				End If
				Return _ValAcrescimo_itest_W
			End Get
		End Property

		Public ReadOnly Property ValParcelaExcluida_itest() As WhereParameter 
			Get
				If _ValParcelaExcluida_itest_W Is Nothing Then
					_ValParcelaExcluida_itest_W = TearOff.ValParcelaExcluida_itest
				End If
				Return _ValParcelaExcluida_itest_W
			End Get
		End Property

		Public ReadOnly Property Num_itest() As WhereParameter 
			Get
				If _Num_itest_W Is Nothing Then
					_Num_itest_W = TearOff.Num_itest
				End If
				Return _Num_itest_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Each is Nothing until its property is first read, and Nothing
		''' again after WhereClauseReset.
		''' </summary>
		Private _Empresa_itest_W As WhereParameter = Nothing
		Private _Obra_itest_W As WhereParameter = Nothing
		Private _Item_itest_W As WhereParameter = Nothing
		Private _Mes_itest_W As WhereParameter = Nothing
		Private _Comp_itest_W As WhereParameter = Nothing
		Private _Prod_itest_W As WhereParameter = Nothing
		Private _Contrato_itest_W As WhereParameter = Nothing
		Private _Ins_itest_W As WhereParameter = Nothing
		Private _MesOrigem_itest_W As WhereParameter = Nothing
		Private _TipoAcresDesc_itest_W As WhereParameter = Nothing
		Private _NumeroAcrescDesc_itest_W As WhereParameter = Nothing
		Private _NumParcAcrescDesc_itest_W As WhereParameter = Nothing
		Private _NumContAcrescDesc_itest_W As WhereParameter = Nothing
		Private _NumContParc_itest_W As WhereParameter = Nothing
		Private _NumParc_itest_W As WhereParameter = Nothing
		Private _ValDesconto_itest_W As WhereParameter = Nothing
		Private _ValAcrescimo_itest_W As WhereParameter = Nothing
		Private _ValParcelaExcluida_itest_W As WhereParameter = Nothing
		Private _Num_itest_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old
		''' conditions in the query. Flushing only the query would leave the fields pointing at
		''' conditions no longer applied, and the next read would return them without adding
		''' them back.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_itest_W = Nothing
		_Obra_itest_W = Nothing
		_Item_itest_W = Nothing
		_Mes_itest_W = Nothing
		_Comp_itest_W = Nothing
		_Prod_itest_W = Nothing
		_Contrato_itest_W = Nothing
		_Ins_itest_W = Nothing
		_MesOrigem_itest_W = Nothing
		_TipoAcresDesc_itest_W = Nothing
		_NumeroAcrescDesc_itest_W = Nothing
		_NumParcAcrescDesc_itest_W = Nothing
		_NumContAcrescDesc_itest_W = Nothing
		_NumContParc_itest_W = Nothing
		_NumParc_itest_W = Nothing
		_ValDesconto_itest_W = Nothing
		_ValAcrescimo_itest_W = Nothing
		_ValParcelaExcluida_itest_W = Nothing
		_Num_itest_W = Nothing
			' The cache slots are already Nothing when the flush runs, so the next read of any
			' cached property goes through the tear-off and registers a new condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once by the constructor and never replaced, so every condition this clause makes
		''' goes to the Query of that one entity.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' _tearOff is not cleared by WhereClauseReset. It carries no conditions of its own, so
		''' after a reset it still adds fresh ones through the same entity.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use. Its conditions live in Me.Query until
	''' WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Where is first read. It lives as long as the entity, and only WhereClauseReset
	''' drops what it has cached.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same scheme as WhereClause. Each TearOff read adds a new aggregate to the
	''' query, while the cached properties add one per column until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so the tear-off can reach Me.Query. As with WhereClause, nothing else
		''' about the entity is used.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Built once and reused. Like the where tear-off, it holds only the back-reference to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			''' <summary>
			''' Each read builds a new AggregateParameter from the ColumnNames constant and a fresh
			''' call to Parameters.Empresa_itest, then adds it to the query with no check for an
			''' aggregate already on that column.
			''' </summary>
			Public ReadOnly Property Empresa_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itest, Parameters.Empresa_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Obra_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Obra_itest, Parameters.Obra_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Item_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Item_itest, Parameters.Item_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Mes_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Mes_itest, Parameters.Mes_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Comp_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Comp_itest, Parameters.Comp_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Prod_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Prod_itest, Parameters.Prod_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Contrato_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_itest, Parameters.Contrato_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property Ins_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Ins_itest, Parameters.Ins_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property MesOrigem_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.MesOrigem_itest, Parameters.MesOrigem_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property TipoAcresDesc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcresDesc_itest, Parameters.TipoAcresDesc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumeroAcrescDesc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.NumeroAcrescDesc_itest, Parameters.NumeroAcrescDesc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumParcAcrescDesc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.NumParcAcrescDesc_itest, Parameters.NumParcAcrescDesc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumContAcrescDesc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.NumContAcrescDesc_itest, Parameters.NumContAcrescDesc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumContParc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.NumContParc_itest, Parameters.NumContParc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property NumParc_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_itest, Parameters.NumParc_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValDesconto_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.ValDesconto_itest, Parameters.ValDesconto_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValAcrescimo_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.ValAcrescimo_itest, Parameters.ValAcrescimo_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			Public ReadOnly Property ValParcelaExcluida_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.ValParcelaExcluida_itest, Parameters.ValParcelaExcluida_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property

			''' <summary>
			''' An aggregate on the identity column is built the same way. Nothing here treats
			''' Num_itest differently from the other columns.
			''' </summary>
			Public ReadOnly Property Num_itest() As AggregateParameter
				Get
					Dim objParameter As AggregateParameter = New AggregateParameter(ColumnNames.Num_itest, Parameters.Num_itest)
					Me._clause._entity.Query.AddAggregateParameter(objParameter)
					Return objParameter
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Caches the first aggregate for the column, so Aggregate.Empresa_itest read twice yields
		''' one aggregate, while TearOff.Empresa_itest read twice yields two.
		''' </summary>
		Public ReadOnly Property Empresa_itest() As AggregateParameter 
			Get
				If _Empresa_itest_W Is Nothing Then
					_Empresa_itest_W = TearOff.Empresa_itest
				End If
				Return _Empresa_itest_W
			End Get
		End Property

		Public ReadOnly Property Obra_itest() As AggregateParameter 
			Get
				If _Obra_itest_W Is Nothing Then
					_Obra_itest_W = TearOff.Obra_itest
				End If
				Return _Obra_itest_W
			End Get
		End Property

		Public ReadOnly Property Item_itest() As AggregateParameter 
			Get
				If _Item_itest_W Is Nothing Then
					_Item_itest_W = TearOff.Item_itest
				End If
				Return _Item_itest_W
			End Get
		End Property

		Public ReadOnly Property Mes_itest() As AggregateParameter 
			Get
				If _Mes_itest_W Is Nothing Then
					_Mes_itest_W = TearOff.Mes_itest
				End If
				Return _Mes_itest_W
			End Get
		End Property

		Public ReadOnly Property Comp_itest() As AggregateParameter 
			Get
				If _Comp_itest_W Is Nothing Then
					_Comp_itest_W = TearOff.Comp_itest
				End If
				Return _Comp_itest_W
			End Get
		End Property

		Public ReadOnly Property Prod_itest() As AggregateParameter 
			Get
				If _Prod_itest_W Is Nothing Then
					_Prod_itest_W = TearOff.Prod_itest
				End If
				Return _Prod_itest_W
			End Get
		End Property

		Public ReadOnly Property Contrato_itest() As AggregateParameter 
			Get
				If _Contrato_itest_W Is Nothing Then
					_Contrato_itest_W = TearOff.Contrato_itest
				End If
				Return _Contrato_itest_W
			End Get
		End Property

		Public ReadOnly Property Ins_itest() As AggregateParameter 
			Get
				If _Ins_itest_W Is Nothing Then
					_Ins_itest_W = TearOff.Ins_itest
				End If
				Return _Ins_itest_W
			End Get
		End Property

		Public ReadOnly Property MesOrigem_itest() As AggregateParameter 
			Get
				If _MesOrigem_itest_W Is Nothing Then
					_MesOrigem_itest_W = TearOff.MesOrigem_itest
				End If
				Return _MesOrigem_itest_W
			End Get
		End Property

		Public ReadOnly Property TipoAcresDesc_itest() As AggregateParameter 
			Get
				If _TipoAcresDesc_itest_W Is Nothing Then
					_TipoAcresDesc_itest_W = TearOff.TipoAcresDesc_itest
				End If
				Return _TipoAcresDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumeroAcrescDesc_itest() As AggregateParameter 
			Get
				If _NumeroAcrescDesc_itest_W Is Nothing Then
					_NumeroAcrescDesc_itest_W = TearOff.NumeroAcrescDesc_itest
				End If
				Return _NumeroAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumParcAcrescDesc_itest() As AggregateParameter 
			Get
				If _NumParcAcrescDesc_itest_W Is Nothing Then
					_NumParcAcrescDesc_itest_W = TearOff.NumParcAcrescDesc_itest
				End If
				Return _NumParcAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumContAcrescDesc_itest() As AggregateParameter 
			Get
				If _NumContAcrescDesc_itest_W Is Nothing Then
					_NumContAcrescDesc_itest_W = TearOff.NumContAcrescDesc_itest
				End If
				Return _NumContAcrescDesc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumContParc_itest() As AggregateParameter 
			Get
				If _NumContParc_itest_W Is Nothing Then
					_NumContParc_itest_W = TearOff.NumContParc_itest
				End If
				Return _NumContParc_itest_W
			End Get
		End Property

		Public ReadOnly Property NumParc_itest() As AggregateParameter 
			Get
				If _NumParc_itest_W Is Nothing Then
					_NumParc_itest_W = TearOff.NumParc_itest
				End If
				Return _NumParc_itest_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_itest() As AggregateParameter 
			Get
				If _ValDesconto_itest_W Is Nothing Then
					_ValDesconto_itest_W = TearOff.ValDesconto_itest
				End If
				Return _ValDesconto_itest_W
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_itest() As AggregateParameter 
			Get
				If _ValAcrescimo_itest_W Is Nothing Then
					_ValAcrescimo_itest_W = TearOff.ValAcrescimo_itest
				End If
				Return _ValAcrescimo_itest_W
			End Get
		End Property

		Public ReadOnly Property ValParcelaExcluida_itest() As AggregateParameter 
			Get
				If _ValParcelaExcluida_itest_W Is Nothing Then
					_ValParcelaExcluida_itest_W = TearOff.ValParcelaExcluida_itest
				End If
				Return _ValParcelaExcluida_itest_W
			End Get
		End Property

		Public ReadOnly Property Num_itest() As AggregateParameter 
			Get
				If _Num_itest_W Is Nothing Then
					_Num_itest_W = TearOff.Num_itest
				End If
				Return _Num_itest_W
			End Get
		End Property

		''' <summary>
		''' One slot per column, Nothing until first read and again after AggregateClauseReset.
		''' </summary>
		Private _Empresa_itest_W As AggregateParameter = Nothing
		Private _Obra_itest_W As AggregateParameter = Nothing
		Private _Item_itest_W As AggregateParameter = Nothing
		Private _Mes_itest_W As AggregateParameter = Nothing
		Private _Comp_itest_W As AggregateParameter = Nothing
		Private _Prod_itest_W As AggregateParameter = Nothing
		Private _Contrato_itest_W As AggregateParameter = Nothing
		Private _Ins_itest_W As AggregateParameter = Nothing
		Private _MesOrigem_itest_W As AggregateParameter = Nothing
		Private _TipoAcresDesc_itest_W As AggregateParameter = Nothing
		Private _NumeroAcrescDesc_itest_W As AggregateParameter = Nothing
		Private _NumParcAcrescDesc_itest_W As AggregateParameter = Nothing
		Private _NumContAcrescDesc_itest_W As AggregateParameter = Nothing
		Private _NumContParc_itest_W As AggregateParameter = Nothing
		Private _NumParc_itest_W As AggregateParameter = Nothing
		Private _ValDesconto_itest_W As AggregateParameter = Nothing
		Private _ValAcrescimo_itest_W As AggregateParameter = Nothing
		Private _ValParcelaExcluida_itest_W As AggregateParameter = Nothing
		Private _Num_itest_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_itest_W = Nothing
		_Obra_itest_W = Nothing
		_Item_itest_W = Nothing
		_Mes_itest_W = Nothing
		_Comp_itest_W = Nothing
		_Prod_itest_W = Nothing
		_Contrato_itest_W = Nothing
		_Ins_itest_W = Nothing
		_MesOrigem_itest_W = Nothing
		_TipoAcresDesc_itest_W = Nothing
		_NumeroAcrescDesc_itest_W = Nothing
		_NumParcAcrescDesc_itest_W = Nothing
		_NumContAcrescDesc_itest_W = Nothing
		_NumContParc_itest_W = Nothing
		_NumParc_itest_W = Nothing
		_ValDesconto_itest_W = Nothing
		_ValAcrescimo_itest_W = Nothing
		_ValParcelaExcluida_itest_W = Nothing
		_Num_itest_W = Nothing
			' Runs after the slots are cleared, so the next cached read registers a new aggregate
			' instead of returning one the query no longer holds.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity reference is fixed at construction. The tear-off survives
		''' AggregateClauseReset for the same reason as in WhereClause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity. Its aggregates stay in Me.Query until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read, then kept for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds parameterised INSERT text whose column list and ? markers both come from the list
	''' made by CreateParameters. The text begins INSERT INTO [ItemProcSIEstornoCusto]
	''' ([Empresa_itest],[Obra_itest],... and ends VALUES (?,?,...)  SELECT ? = SCOPE_IDENTITY(),
	''' with the two statements in one batch.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim cmdText As System.Text.StringBuilder = new StringBuilder
		Dim cmdTextValues As System.Text.StringBuilder = new StringBuilder
		' adCmdText makes ADO treat CommandText as SQL text rather than as a table or procedure
		' name, which the two-statement batch built below needs.
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		'Preenchendo Declaração do SQL(INSERT INTO [TABELA] (CAMPO1, CAMPO2...) VALUES(DADO1, DADO2,...) )
		For Each objParameter As Parameter In cmd.Parameters
			' The identity column is kept out of both the column list and VALUES. SQL Server
			' refuses an explicit value for an identity column unless IDENTITY_INSERT is on.
			If (objParameter.Name <> Parameters.Num_itest.Name) Then
				' The brackets let every column name through as an identifier, even one that
				' collides with a reserved word.
				cmdText.Append("[")
				' The column name is the parameter name without its "@", so "@Obra_itest"
				' becomes [Obra_itest]. Renaming a parameter in the Parameters class therefore
				' renames the column the insert writes to.
				cmdText.Append(objParameter.Name.Replace("@", ""))
				cmdText.Append("],")
				cmdTextValues.Append("?,")
			End If
		Next
		
		'Incluindo parâmetro de retorno de identity
		Dim prmPK As Parameter = new ParameterClass()
		' Num_itest is looked up by its "@" name and turned into an output parameter, so the
		' identity read by SCOPE_IDENTITY() in the same batch comes back through it.
		' SCOPE_IDENTITY gives the value from the current scope, so an identity produced by a
		' trigger on another table is not returned here.
		cmd.Parameters(Parameters.Num_itest.Name).Direction = ParameterDirectionEnum.adParamOutput
		
		' The text has one ? for each inserted column plus a last ? in SELECT {3} =
		' SCOPE_IDENTITY(). With 19 parameters and Num_itest left out of the loop, that is 18
		' markers in VALUES and one after SELECT, 19 in all. They bind to cmd.Parameters by
		' position, so the final ? reaches Num_itest only while CreateParameters appends it
		' last. ToString(0, Length - 1) drops the trailing comma that each loop pass leaves.
		cmd.CommandText = string.format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", 
				new Object(){Me.QuerySource, _
				cmdText.ToString(0, cmdText.Length - 1), _
				cmdTextValues.ToString(0, cmdTextValues.Length - 1), _
				"?"})
		' Only the text, type and parameters are set here. The command is handed back for the base
		' class to run.
		Return cmd
	End Function

	''' <summary>
	''' Unlike the insert, the update text comes from the inherited GetSQLUpdate, which receives the
	''' full list of 19 parameters, Num_itest included. No identity output is set up, because an
	''' update does not create a key.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate receives the same parameter list built above, so a column added to
		' CreateParameters reaches updates as well as inserts.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim strWhere As StringBuilder = New StringBuilder()
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, so a delete is driven by Num_itest alone and no
		' other column takes part in the match.
		cmd.Parameters.Append(Parameters.Num_itest)
		' The declaration text comes first and the DELETE follows, the same
		' declaration-then-statement pattern LoadByPrimaryKey uses with its dictionary.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The finished text is the declaration followed directly by DELETE FROM
		' [ItemProcSIEstornoCusto] WHERE and the condition from GetWherePrimaryKey, with no other
		' clause.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
		Return cmd
	End Function

	''' <summary>
	''' The order here is binding order for the positional ? markers of the insert. Num_itest
	''' must stay last so that the SCOPE_IDENTITY marker lines up with it, and any new column
	''' goes before it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
			' Each Append reads a Parameters property, which calls CriaADODBAParameter again, so
			' every command built by this method gets its own parameter objects. The insert's
			' output direction on Num_itest therefore does not carry over to an update command.
			cmd.Parameters.Append(Parameters.Empresa_itest)
			cmd.Parameters.Append(Parameters.Obra_itest)
			cmd.Parameters.Append(Parameters.Item_itest)
			cmd.Parameters.Append(Parameters.Mes_itest)
			cmd.Parameters.Append(Parameters.Comp_itest)
			cmd.Parameters.Append(Parameters.Prod_itest)
			cmd.Parameters.Append(Parameters.Contrato_itest)
			cmd.Parameters.Append(Parameters.Ins_itest)
			cmd.Parameters.Append(Parameters.MesOrigem_itest)
			cmd.Parameters.Append(Parameters.TipoAcresDesc_itest)
			cmd.Parameters.Append(Parameters.NumeroAcrescDesc_itest)
			cmd.Parameters.Append(Parameters.NumParcAcrescDesc_itest)
			cmd.Parameters.Append(Parameters.NumContAcrescDesc_itest)
			cmd.Parameters.Append(Parameters.NumContParc_itest)
			cmd.Parameters.Append(Parameters.NumParc_itest)
			cmd.Parameters.Append(Parameters.ValDesconto_itest)
			cmd.Parameters.Append(Parameters.ValAcrescimo_itest)
			cmd.Parameters.Append(Parameters.ValParcelaExcluida_itest)
			' GetInsertCommand skips this name in its column loop and depends on its position here
			' for the SCOPE_IDENTITY marker.
			cmd.Parameters.Append(Parameters.Num_itest)

	End Sub

	#Region "Primary Key Fields for Identity"

	''' <summary>
	''' The key and the identity are the same column, so a new row never supplies Num_itest; the
	''' database assigns it.
	''' </summary>
	Protected Overrides function GetPrimaryKeyFields() As String()
		' Returns a new one-element array on every call, so a caller that changes the array does
		' not affect later calls.
		Return new String() {"Num_itest"}
	End Function

	#End Region

	Protected Overrides Function GetIdentityField() As String
		' GetInsertCommand refers to the identity through Parameters.Num_itest rather than reading
		' this value, so renaming the identity column here alone would leave the insert text
		' unchanged.
		Return "Num_itest"
	End Function

	''' <summary>
	''' Positions the cursor by walking forward from the first row, so the cost grows with
	''' Index. Index is zero-based. With RowCount 5, Index 2 rewinds and moves twice, to the
	''' third row. Index 0 or any negative value stays on the first row. Index 5 or more moves
	''' four times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As integer)
		' With RowCount 0 every Index takes this branch. It rewinds, and the loop bound of -2 runs
		' no passes.
		If (Index >= MyBase.RowCount) Then
			Me.Rewind()
			' 0 To RowCount - 2 runs RowCount - 1 times, which from the first row lands on the
			' last. With RowCount 1 it runs zero times and stays on the only row.
			For intRowCount As Integer = 0 To MyBase.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			Me.Rewind()
		Else
			Me.Rewind()
			' "0 To Index - 1" runs Index times, so Index 1 moves once, to the second row.
			For intRowCount As Integer = 0 To Index -1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Every property is Shared and builds its parameter when read, so the class holds no state and
	''' its members can be read from anywhere without an instance.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each property calls CriaADODBAParameter again on every read. Each name must stay "@"
		''' plus the exact column name, because the insert and join code strip the "@" to get
		''' the column.
		''' </summary>
		Public Shared ReadOnly Property Empresa_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itest", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_itest As Parameter
			Get
				' The VarChar parameters carry a length as the third argument: 5 for Obra_itest,
				' 50 for Item_itest, and 10 for Comp_itest and Ins_itest.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_itest", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Item_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_itest", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Mes_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_itest", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_itest", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Prod_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_itest", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itest", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ins_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_itest", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property MesOrigem_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesOrigem_itest", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoAcresDesc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAcresDesc_itest", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroAcrescDesc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroAcrescDesc_itest", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcAcrescDesc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcAcrescDesc_itest", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumContAcrescDesc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContAcrescDesc_itest", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumContParc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContParc_itest", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_itest", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValDesconto_itest As Parameter
			Get
				' The three value parameters use DataTypeEnum and two numbers where the other
				' parameters use SqlDbType and one, so they go through a different overload of
				' CriaADODBAParameter.
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_itest", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValAcrescimo_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_itest", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValParcelaExcluida_itest As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValParcelaExcluida_itest", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Num_itest As Parameter
			Get
				' This name is the one GetInsertCommand compares against to leave the identity out
				' and then looks up to set the output direction. It is also the key
				' LoadByPrimaryKey puts in its dictionary.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_itest", SqlDbType.Int, 0)
			End Get
		End Property


	End Class

	''' <summary>
	''' ClassInterfaceType.None exposes only the _ItemProcSIEstornoCustoColumnNames interface to
	''' COM. A column name meant for COM callers must be added to that interface as well as to
	''' this class.
	''' </summary>
	<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
	Public Class ItemProcSIEstornoCustoColumnNames: implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames		

		''' <summary>
		''' Each property forwards the matching ColumnNames constant, so the COM view and the .NET
		''' constants cannot disagree about a column name.
		''' </summary>
		Public ReadOnly Property Empresa_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Empresa_itest
			Get
				Return ColumnNames.Empresa_itest
			End Get
		End Property

		Public ReadOnly Property Obra_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Obra_itest
			Get
				Return ColumnNames.Obra_itest
			End Get
		End Property

		Public ReadOnly Property Item_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Item_itest
			Get
				Return ColumnNames.Item_itest
			End Get
		End Property

		Public ReadOnly Property Mes_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Mes_itest
			Get
				Return ColumnNames.Mes_itest
			End Get
		End Property

		Public ReadOnly Property Comp_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Comp_itest
			Get
				Return ColumnNames.Comp_itest
			End Get
		End Property

		Public ReadOnly Property Prod_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Prod_itest
			Get
				Return ColumnNames.Prod_itest
			End Get
		End Property

		Public ReadOnly Property Contrato_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Contrato_itest
			Get
				Return ColumnNames.Contrato_itest
			End Get
		End Property

		Public ReadOnly Property Ins_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Ins_itest
			Get
				Return ColumnNames.Ins_itest
			End Get
		End Property

		Public ReadOnly Property MesOrigem_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.MesOrigem_itest
			Get
				Return ColumnNames.MesOrigem_itest
			End Get
		End Property

		Public ReadOnly Property TipoAcresDesc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.TipoAcresDesc_itest
			Get
				Return ColumnNames.TipoAcresDesc_itest
			End Get
		End Property

		Public ReadOnly Property NumeroAcrescDesc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.NumeroAcrescDesc_itest
			Get
				Return ColumnNames.NumeroAcrescDesc_itest
			End Get
		End Property

		Public ReadOnly Property NumParcAcrescDesc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.NumParcAcrescDesc_itest
			Get
				Return ColumnNames.NumParcAcrescDesc_itest
			End Get
		End Property

		Public ReadOnly Property NumContAcrescDesc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.NumContAcrescDesc_itest
			Get
				Return ColumnNames.NumContAcrescDesc_itest
			End Get
		End Property

		Public ReadOnly Property NumContParc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.NumContParc_itest
			Get
				Return ColumnNames.NumContParc_itest
			End Get
		End Property

		Public ReadOnly Property NumParc_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.NumParc_itest
			Get
				Return ColumnNames.NumParc_itest
			End Get
		End Property

		Public ReadOnly Property ValDesconto_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.ValDesconto_itest
			Get
				Return ColumnNames.ValDesconto_itest
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.ValAcrescimo_itest
			Get
				Return ColumnNames.ValAcrescimo_itest
			End Get
		End Property

		Public ReadOnly Property ValParcelaExcluida_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.ValParcelaExcluida_itest
			Get
				Return ColumnNames.ValParcelaExcluida_itest
			End Get
		End Property

		Public ReadOnly Property Num_itest As String	Implements _ItemProcSIEstornoCusto.ItemProcSIEstornoCustoColumnNames._ItemProcSIEstornoCustoColumnNames.Num_itest
			Get
				Return ColumnNames.Num_itest
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(True)> _
		Public interface _ItemProcSIEstornoCustoColumnNames

			''' <summary>
			''' These DispIds are the numbers late-bound COM callers use. Renumbering or reusing
			''' one changes which column name an existing caller receives, so a new member takes
			''' the next free number after 19.
			''' </summary>
			<System.Runtime.InteropServices.DispId(1)> _
			ReadOnly Property Empresa_itest As String

			''' <summary>
			''' The DispIds follow the same column order as CreateParameters, running from 1 for
			''' Empresa_itest to 19 for Num_itest.
			''' </summary>
			<System.Runtime.InteropServices.DispId(2)> _
			ReadOnly Property Obra_itest As String

			<System.Runtime.InteropServices.DispId(3)> _
			ReadOnly Property Item_itest As String

			<System.Runtime.InteropServices.DispId(4)> _
			ReadOnly Property Mes_itest As String

			<System.Runtime.InteropServices.DispId(5)> _
			ReadOnly Property Comp_itest As String

			<System.Runtime.InteropServices.DispId(6)> _
			ReadOnly Property Prod_itest As String

			<System.Runtime.InteropServices.DispId(7)> _
			ReadOnly Property Contrato_itest As String

			<System.Runtime.InteropServices.DispId(8)> _
			ReadOnly Property Ins_itest As String

			<System.Runtime.InteropServices.DispId(9)> _
			ReadOnly Property MesOrigem_itest As String

			<System.Runtime.InteropServices.DispId(10)> _
			ReadOnly Property TipoAcresDesc_itest As String

			<System.Runtime.InteropServices.DispId(11)> _
			ReadOnly Property NumeroAcrescDesc_itest As String

			<System.Runtime.InteropServices.DispId(12)> _
			ReadOnly Property NumParcAcrescDesc_itest As String

			<System.Runtime.InteropServices.DispId(13)> _
			ReadOnly Property NumContAcrescDesc_itest As String

			<System.Runtime.InteropServices.DispId(14)> _
			ReadOnly Property NumContParc_itest As String

			<System.Runtime.InteropServices.DispId(15)> _
			ReadOnly Property NumParc_itest As String

			<System.Runtime.InteropServices.DispId(16)> _
			ReadOnly Property ValDesconto_itest As String

			<System.Runtime.InteropServices.DispId(17)> _
			ReadOnly Property ValAcrescimo_itest As String

			<System.Runtime.InteropServices.DispId(18)> _
			ReadOnly Property ValParcelaExcluida_itest As String

			<System.Runtime.InteropServices.DispId(19)> _
			ReadOnly Property Num_itest As String

	  End Interface
	End Class

	''' <summary>
	''' These are Const values, which are compiled into the code that uses them. A changed name
	''' reaches another assembly only after that assembly is rebuilt.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _		
	Public Class ColumnNames		
		
		''' <summary>
		''' Each constant equals the column name exactly. IsColumnNull, SetColumnNull and the where,
		''' aggregate and join builders all look columns up by these strings.
		''' </summary>
		Public Const Empresa_itest As String = "Empresa_itest"
		Public Const Obra_itest As String = "Obra_itest"
		Public Const Item_itest As String = "Item_itest"
		Public Const Mes_itest As String = "Mes_itest"
		Public Const Comp_itest As String = "Comp_itest"
		Public Const Prod_itest As String = "Prod_itest"
		Public Const Contrato_itest As String = "Contrato_itest"
		Public Const Ins_itest As String = "Ins_itest"
		Public Const MesOrigem_itest As String = "MesOrigem_itest"
		Public Const TipoAcresDesc_itest As String = "TipoAcresDesc_itest"
		Public Const NumeroAcrescDesc_itest As String = "NumeroAcrescDesc_itest"
		Public Const NumParcAcrescDesc_itest As String = "NumParcAcrescDesc_itest"
		Public Const NumContAcrescDesc_itest As String = "NumContAcrescDesc_itest"
		Public Const NumContParc_itest As String = "NumContParc_itest"
		Public Const NumParc_itest As String = "NumParc_itest"
		Public Const ValDesconto_itest As String = "ValDesconto_itest"
		Public Const ValAcrescimo_itest As String = "ValAcrescimo_itest"
		Public Const ValParcelaExcluida_itest As String = "ValParcelaExcluida_itest"
		''' <summary>
		''' The same text appears as a literal in GetPrimaryKeyFields and GetIdentityField, so a
		''' rename has to be made in all three places.
		''' </summary>
		Public Const Num_itest As String = "Num_itest"

	End Class


	''' <summary>
	''' Auto-properties that start as Nothing. The typed properties pass the slot to GetField on
	''' every read and write, so the slot is the only per-column state this class keeps for field
	''' access.
	''' </summary>
	Private class MyFields
		Public Property Empresa_itest As Field 
		Public Property Obra_itest As Field 
		Public Property Item_itest As Field 
		Public Property Mes_itest As Field 
		Public Property Comp_itest As Field 
		Public Property Prod_itest As Field 
		Public Property Contrato_itest As Field 
		Public Property Ins_itest As Field 
		Public Property MesOrigem_itest As Field 
		Public Property TipoAcresDesc_itest As Field 
		Public Property NumeroAcrescDesc_itest As Field 
		Public Property NumParcAcrescDesc_itest As Field 
		Public Property NumContAcrescDesc_itest As Field 
		Public Property NumContParc_itest As Field 
		Public Property NumParc_itest As Field 
		Public Property ValDesconto_itest As Field 
		Public Property ValAcrescimo_itest As Field 
		Public Property ValParcelaExcluida_itest As Field 
		Public Property Num_itest As Field 
	End Class
	#Region "MyProperty"

	''' <summary>
	''' Holds one Field slot per column, handed with the column name to GetField by every typed
	''' property.
	''' </summary>
	Private fields As New MyFields()

	#End Region

#Region "Join"

	''' <summary>
	''' Wraps a JoinParameter that owns the conditions. JoinsProxy builds a new JoinClause on
	''' every indexer read, so the cached _J fields and the TearOff last only as long as that
	''' wrapper, while the conditions stay in the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause
		
		''' <summary>
		''' The JoinParameter is held by reference and is the only state shared with the query.
		''' Everything else on this wrapper starts empty.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built over the JoinParameter itself, not over this wrapper, so the
		''' conditions it adds belong to the join and outlive the wrapper.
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
		''' Result columns are stored on the JoinParameter, so they stay after this wrapper is
		''' dropped and are seen through any later JoinClause for the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes only the result columns. The join conditions are left in place.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's dictionary and the cache together. Clearing only the
		''' dictionary would let a cached property hand back a condition the join no longer holds.
		''' It is Protected, so only a derived class can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_itest_J = Nothing
			_Obra_itest_J = Nothing
			_Item_itest_J = Nothing
			_Mes_itest_J = Nothing
			_Comp_itest_J = Nothing
			_Prod_itest_J = Nothing
			_Contrato_itest_J = Nothing
			_Ins_itest_J = Nothing
			_MesOrigem_itest_J = Nothing
			_TipoAcresDesc_itest_J = Nothing
			_NumeroAcrescDesc_itest_J = Nothing
			_NumParcAcrescDesc_itest_J = Nothing
			_NumContAcrescDesc_itest_J = Nothing
			_NumContParc_itest_J = Nothing
			_NumParc_itest_J = Nothing
			_ValDesconto_itest_J = Nothing
			_ValAcrescimo_itest_J = Nothing
			_ValParcelaExcluida_itest_J = Nothing
			_Num_itest_J = Nothing
		End Sub

		''' <summary>
		''' Keys a condition by its source column text. Without FromJoinClause the key is the bare
		''' column, such as "Obra_itest". With a FromJoinClause whose alias is "a" it is
		''' "[a].[Obra_itest]". A second call with the same key returns the existing condition, and
		''' the Operand passed that time is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
			Dim objJoinCondition As JoinCondition
			Dim strSourceColumn As String
	
			If FromJoinClause Is Nothing Then
				strSourceColumn = ColumnParameter.Name.Replace("@","")
			Else
				strSourceColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(strSourceColumn) Then
				objJoinCondition = _joinparameter.JoinConditions.Item(strSourceColumn)
			Else
				' The last constructor argument is Nothing here, while the tear-off properties
				' pass "ItemProcSIEstornoCusto" in that place.
				objJoinCondition = New JoinCondition(strSourceColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(objJoinCondition)
			End If
			Return objJoinCondition
		End Function

		#Region "Where Clause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' Named _clause, but it holds the JoinParameter, not a JoinClause, and every condition
			''' below is looked up in and added to that object.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

				Public ReadOnly Property Empresa_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						' Unlike the where tear-off, a join condition is looked up by column
						' name first, so repeated reads return the same condition. The key is
						' the bare column name, which is also the key AddJoinCondition uses
						' when FromJoinClause is Nothing, so both routes share one condition
						' per column.
						If _clause.JoinConditions.ContainsKey("Empresa_itest") Then
							objCondition = _clause.JoinConditions.Item("Empresa_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Empresa_itest, Parameters.Empresa_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Obra_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Obra_itest") Then
							objCondition = _clause.JoinConditions.Item("Obra_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Obra_itest, Parameters.Obra_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Item_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Item_itest") Then
							objCondition = _clause.JoinConditions.Item("Item_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Item_itest, Parameters.Item_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Mes_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Mes_itest") Then
							objCondition = _clause.JoinConditions.Item("Mes_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Mes_itest, Parameters.Mes_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Comp_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Comp_itest") Then
							objCondition = _clause.JoinConditions.Item("Comp_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Comp_itest, Parameters.Comp_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Prod_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Prod_itest") Then
							objCondition = _clause.JoinConditions.Item("Prod_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Prod_itest, Parameters.Prod_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Contrato_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Contrato_itest") Then
							objCondition = _clause.JoinConditions.Item("Contrato_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Contrato_itest, Parameters.Contrato_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Ins_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Ins_itest") Then
							objCondition = _clause.JoinConditions.Item("Ins_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.Ins_itest, Parameters.Ins_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property MesOrigem_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("MesOrigem_itest") Then
							objCondition = _clause.JoinConditions.Item("MesOrigem_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.MesOrigem_itest, Parameters.MesOrigem_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property TipoAcresDesc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("TipoAcresDesc_itest") Then
							objCondition = _clause.JoinConditions.Item("TipoAcresDesc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.TipoAcresDesc_itest, Parameters.TipoAcresDesc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property NumeroAcrescDesc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("NumeroAcrescDesc_itest") Then
							objCondition = _clause.JoinConditions.Item("NumeroAcrescDesc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.NumeroAcrescDesc_itest, Parameters.NumeroAcrescDesc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property NumParcAcrescDesc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("NumParcAcrescDesc_itest") Then
							objCondition = _clause.JoinConditions.Item("NumParcAcrescDesc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.NumParcAcrescDesc_itest, Parameters.NumParcAcrescDesc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property NumContAcrescDesc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("NumContAcrescDesc_itest") Then
							objCondition = _clause.JoinConditions.Item("NumContAcrescDesc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.NumContAcrescDesc_itest, Parameters.NumContAcrescDesc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property NumContParc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("NumContParc_itest") Then
							objCondition = _clause.JoinConditions.Item("NumContParc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.NumContParc_itest, Parameters.NumContParc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property NumParc_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("NumParc_itest") Then
							objCondition = _clause.JoinConditions.Item("NumParc_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.NumParc_itest, Parameters.NumParc_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property ValDesconto_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("ValDesconto_itest") Then
							objCondition = _clause.JoinConditions.Item("ValDesconto_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.ValDesconto_itest, Parameters.ValDesconto_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property ValAcrescimo_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("ValAcrescimo_itest") Then
							objCondition = _clause.JoinConditions.Item("ValAcrescimo_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.ValAcrescimo_itest, Parameters.ValAcrescimo_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property ValParcelaExcluida_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("ValParcelaExcluida_itest") Then
							objCondition = _clause.JoinConditions.Item("ValParcelaExcluida_itest")
						Else
							objCondition = New JoinCondition(ColumnNames.ValParcelaExcluida_itest, Parameters.ValParcelaExcluida_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property

				Public ReadOnly Property Num_itest() As JoinCondition
					Get
						Dim objCondition As JoinCondition 
						If _clause.JoinConditions.ContainsKey("Num_itest") Then
							objCondition = _clause.JoinConditions.Item("Num_itest")
						Else
							' The key column's join condition follows the same look-up-or-add
							' rule, so reading it twice, or reading it after
							' AddJoinCondition(Nothing, Parameters.Num_itest), yields one
							' condition.
							objCondition = New JoinCondition(ColumnNames.Num_itest, Parameters.Num_itest, "", WhereParameter.Operand.Igual, False, Nothing, "ItemProcSIEstornoCusto")
							_clause.AddJoinCondition(objCondition)
						End If
						Return objCondition
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
	#End Region	
	
		''' <summary>
		''' Caches the condition the first time it is read. Because the tear-off already returns the
		''' same condition for a key, the cache saves only the dictionary lookup within this one
		''' wrapper.
		''' </summary>
		Public ReadOnly Property Empresa_itest() As JoinCondition 
			Get
				If _Empresa_itest_J Is Nothing Then
					_Empresa_itest_J = TearOff.Empresa_itest
				End If
				Return _Empresa_itest_J
			End Get
		End Property

		Public ReadOnly Property Obra_itest() As JoinCondition 
			Get
				If _Obra_itest_J Is Nothing Then
					_Obra_itest_J = TearOff.Obra_itest
				End If
				Return _Obra_itest_J
			End Get
		End Property

		Public ReadOnly Property Item_itest() As JoinCondition 
			Get
				If _Item_itest_J Is Nothing Then
					_Item_itest_J = TearOff.Item_itest
				End If
				Return _Item_itest_J
			End Get
		End Property

		Public ReadOnly Property Mes_itest() As JoinCondition 
			Get
				If _Mes_itest_J Is Nothing Then
					_Mes_itest_J = TearOff.Mes_itest
				End If
				Return _Mes_itest_J
			End Get
		End Property

		Public ReadOnly Property Comp_itest() As JoinCondition 
			Get
				If _Comp_itest_J Is Nothing Then
					_Comp_itest_J = TearOff.Comp_itest
				End If
				Return _Comp_itest_J
			End Get
		End Property

		Public ReadOnly Property Prod_itest() As JoinCondition 
			Get
				If _Prod_itest_J Is Nothing Then
					_Prod_itest_J = TearOff.Prod_itest
				End If
				Return _Prod_itest_J
			End Get
		End Property

		Public ReadOnly Property Contrato_itest() As JoinCondition 
			Get
				If _Contrato_itest_J Is Nothing Then
					_Contrato_itest_J = TearOff.Contrato_itest
				End If
				Return _Contrato_itest_J
			End Get
		End Property

		Public ReadOnly Property Ins_itest() As JoinCondition 
			Get
				If _Ins_itest_J Is Nothing Then
					_Ins_itest_J = TearOff.Ins_itest
				End If
				Return _Ins_itest_J
			End Get
		End Property

		Public ReadOnly Property MesOrigem_itest() As JoinCondition 
			Get
				If _MesOrigem_itest_J Is Nothing Then
					_MesOrigem_itest_J = TearOff.MesOrigem_itest
				End If
				Return _MesOrigem_itest_J
			End Get
		End Property

		Public ReadOnly Property TipoAcresDesc_itest() As JoinCondition 
			Get
				If _TipoAcresDesc_itest_J Is Nothing Then
					_TipoAcresDesc_itest_J = TearOff.TipoAcresDesc_itest
				End If
				Return _TipoAcresDesc_itest_J
			End Get
		End Property

		Public ReadOnly Property NumeroAcrescDesc_itest() As JoinCondition 
			Get
				If _NumeroAcrescDesc_itest_J Is Nothing Then
					_NumeroAcrescDesc_itest_J = TearOff.NumeroAcrescDesc_itest
				End If
				Return _NumeroAcrescDesc_itest_J
			End Get
		End Property

		Public ReadOnly Property NumParcAcrescDesc_itest() As JoinCondition 
			Get
				If _NumParcAcrescDesc_itest_J Is Nothing Then
					_NumParcAcrescDesc_itest_J = TearOff.NumParcAcrescDesc_itest
				End If
				Return _NumParcAcrescDesc_itest_J
			End Get
		End Property

		Public ReadOnly Property NumContAcrescDesc_itest() As JoinCondition 
			Get
				If _NumContAcrescDesc_itest_J Is Nothing Then
					_NumContAcrescDesc_itest_J = TearOff.NumContAcrescDesc_itest
				End If
				Return _NumContAcrescDesc_itest_J
			End Get
		End Property

		Public ReadOnly Property NumContParc_itest() As JoinCondition 
			Get
				If _NumContParc_itest_J Is Nothing Then
					_NumContParc_itest_J = TearOff.NumContParc_itest
				End If
				Return _NumContParc_itest_J
			End Get
		End Property

		Public ReadOnly Property NumParc_itest() As JoinCondition 
			Get
				If _NumParc_itest_J Is Nothing Then
					_NumParc_itest_J = TearOff.NumParc_itest
				End If
				Return _NumParc_itest_J
			End Get
		End Property

		Public ReadOnly Property ValDesconto_itest() As JoinCondition 
			Get
				If _ValDesconto_itest_J Is Nothing Then
					_ValDesconto_itest_J = TearOff.ValDesconto_itest
				End If
				Return _ValDesconto_itest_J
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_itest() As JoinCondition 
			Get
				If _ValAcrescimo_itest_J Is Nothing Then
					_ValAcrescimo_itest_J = TearOff.ValAcrescimo_itest
				End If
				Return _ValAcrescimo_itest_J
			End Get
		End Property

		Public ReadOnly Property ValParcelaExcluida_itest() As JoinCondition 
			Get
				If _ValParcelaExcluida_itest_J Is Nothing Then
					_ValParcelaExcluida_itest_J = TearOff.ValParcelaExcluida_itest
				End If
				Return _ValParcelaExcluida_itest_J
			End Get
		End Property

		Public ReadOnly Property Num_itest() As JoinCondition 
			Get
				If _Num_itest_J Is Nothing Then
					_Num_itest_J = TearOff.Num_itest
				End If
				Return _Num_itest_J
			End Get
		End Property


		''' <summary>
		''' One slot per column. All are cleared by ClearJoinConditions, and all start empty on each
		''' new JoinClause that JoinsProxy creates.
		''' </summary>
		Private _Empresa_itest_J As JoinCondition = Nothing
		Private _Obra_itest_J As JoinCondition = Nothing
		Private _Item_itest_J As JoinCondition = Nothing
		Private _Mes_itest_J As JoinCondition = Nothing
		Private _Comp_itest_J As JoinCondition = Nothing
		Private _Prod_itest_J As JoinCondition = Nothing
		Private _Contrato_itest_J As JoinCondition = Nothing
		Private _Ins_itest_J As JoinCondition = Nothing
		Private _MesOrigem_itest_J As JoinCondition = Nothing
		Private _TipoAcresDesc_itest_J As JoinCondition = Nothing
		Private _NumeroAcrescDesc_itest_J As JoinCondition = Nothing
		Private _NumParcAcrescDesc_itest_J As JoinCondition = Nothing
		Private _NumContAcrescDesc_itest_J As JoinCondition = Nothing
		Private _NumContParc_itest_J As JoinCondition = Nothing
		Private _NumParc_itest_J As JoinCondition = Nothing
		Private _ValDesconto_itest_J As JoinCondition = Nothing
		Private _ValAcrescimo_itest_J As JoinCondition = Nothing
		Private _ValParcelaExcluida_itest_J As JoinCondition = Nothing
		Private _Num_itest_J As JoinCondition = Nothing
		''' <summary>
		''' Shared with the query through JoinsProxy. Any change made through it is seen by every
		''' other wrapper over the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The list itself comes from ListJoinsParameter. This class only adds the typed indexer that
	''' wraps each entry.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy 
		
		Inherits DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before
		''' using the clause.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Shadows hides the base indexer only when the list is used through JoinsProxy.
				' Code that holds it as ListJoinsParameter still gets the base item type.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class	

	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created and registered with Query once, on first access. Joins
			' added through it reach the query only because of this SetJoins call.
			If _joins Is Nothing Then
				' Creating the proxy without the SetJoins call below would leave joins added
				' through it out of the query.
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read. After that, the same proxy is both returned here and
	''' registered with the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing		

#End Region

#Region "Get Data Info"

	#Region "Métodos AddNew, AddUpdate e AddDelete"

	''' <summary>
	''' The one set of checks shared by AddNew, Insert and Alter, so a rule added here applies
	''' to all three.
	''' </summary>
	Private sub ValidaDados (objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo)
		' Any exception from ValidaDadosNotNull, including ExceptionValoresInvalidos, passes
		' through unchanged, and nothing after it in the calling method runs.
		Try
			ValidaDadosNotNull( objItemProcSIEstornoCustoInfo )
		Catch ex1 As Exception
			' A bare Throw keeps the original stack trace, where "Throw ex1" would restart it
			' at this line.
			Throw
		End Try
	End Sub

	Private sub ValidaDELETE (Num_itest As Integer)
	End Sub

	''' <summary>
	''' Gathers every missing required field before throwing once, so the caller sees all
	''' problems together. The list is comma-separated with a trailing comma: if Obra_itest and
	''' Mes_itest are missing it is "Obra_itest,Mes_itest,". A string counts as missing only
	''' when it is Nothing, so an empty string passes. Numeric columns are not checked, so zero
	''' passes.
	''' </summary>
	Private sub ValidaDadosNotNull (objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo)
		' Starts empty. Each missing field appends its name and a comma, so an empty string at the
		' end means every check passed.
		Dim strExceptionMessage As String = ""
		Try
			' Nothing is the only value rejected, so "" and "  " both pass this check.
			If objItemProcSIEstornoCustoInfo.Obra_itest Is Nothing Then
				strExceptionMessage &= "Obra_itest,"
			End If

			If objItemProcSIEstornoCustoInfo.Item_itest Is Nothing Then
				strExceptionMessage &= "Item_itest,"
			End If


			' A time-only date string converts to midnight on 1 January of year 1, the value
			' an unassigned DateTime holds, so a date the caller never set is reported as
			' missing.
			If objItemProcSIEstornoCustoInfo.Mes_itest = CDate("#12:00:00 AM#") Then
				strExceptionMessage &= "Mes_itest,"							
			End If

			If objItemProcSIEstornoCustoInfo.Comp_itest Is Nothing Then
				strExceptionMessage &= "Comp_itest,"
			End If


			If objItemProcSIEstornoCustoInfo.Ins_itest Is Nothing Then
				strExceptionMessage &= "Ins_itest,"
			End If


			If objItemProcSIEstornoCustoInfo.MesOrigem_itest = CDate("#12:00:00 AM#") Then
				strExceptionMessage &= "MesOrigem_itest,"							
			End If

			' The exception is raised inside the Try, and the bare Throw below passes it on
			' with its stack trace unchanged.
			If strExceptionMessage <> "" Then
				' The first argument is an empty string and the second carries the comma list, for
				' example "Comp_itest,Ins_itest," when only those two are missing.
				Throw New ExceptionValoresInvalidos("", strExceptionMessage)
			End If

		Catch
			Throw 
		End Try
	End Sub

	Public Overloads Sub AddNew (objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo)

		Try
			' Validation runs before any row is found or added, so an Info that fails leaves
			' the loaded rows and the cursor as they were.
			ValidaDados(objItemProcSIEstornoCustoInfo)

			' With rows already loaded, the row found by FindByPrimaryKey is reused and its
			' fields overwritten. A new row is appended only when the search ends at EOF. With
			' an empty set there is nothing to search, so a row is always appended.
			If Me.RowCount <> 0 Then
				'ja existe um registro gravado
				FindByPrimaryKey( objItemProcSIEstornoCustoInfo )
				' EOF here means FindByPrimaryKey matched none of the loaded rows, so a fresh row
				' is added. Otherwise the matched row stays current and is overwritten below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


		   	' Num_itest is not copied. It is the identity column and gets its value from the
		   	' database when the row is inserted.
		   	Me.Empresa_itest = objItemProcSIEstornoCustoInfo.Empresa_itest
		   	' These columns, like Empresa_itest above, are copied straight through, so a null held
		   	' by the Info for one of them is not turned into a null on this row.
		   	Me.Obra_itest = objItemProcSIEstornoCustoInfo.Obra_itest
		   	Me.Item_itest = objItemProcSIEstornoCustoInfo.Item_itest
		   	Me.Mes_itest = objItemProcSIEstornoCustoInfo.Mes_itest
		   	Me.Comp_itest = objItemProcSIEstornoCustoInfo.Comp_itest
		   	Me.Prod_itest = objItemProcSIEstornoCustoInfo.Prod_itest
		   	Me.Contrato_itest = objItemProcSIEstornoCustoInfo.Contrato_itest
		   	Me.Ins_itest = objItemProcSIEstornoCustoInfo.Ins_itest
		   	Me.MesOrigem_itest = objItemProcSIEstornoCustoInfo.MesOrigem_itest
			' For these six columns a null in the Info is carried over as a null on this row
			' rather than copied as a value.
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.TipoAcresDesc_itest) Then
				' The column name comes from the Info's own ColumnNames, so both objects must use
				' the same names for the null to reach the right column here.
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.TipoAcresDesc_itest)
			Else
			   	Me.TipoAcresDesc_itest = objItemProcSIEstornoCustoInfo.TipoAcresDesc_itest
			End If
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumeroAcrescDesc_itest) Then
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumeroAcrescDesc_itest)
			Else
			   	Me.NumeroAcrescDesc_itest = objItemProcSIEstornoCustoInfo.NumeroAcrescDesc_itest
			End If
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumParcAcrescDesc_itest) Then
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumParcAcrescDesc_itest)
			Else
			   	Me.NumParcAcrescDesc_itest = objItemProcSIEstornoCustoInfo.NumParcAcrescDesc_itest
			End If
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumContAcrescDesc_itest) Then
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumContAcrescDesc_itest)
			Else
			   	Me.NumContAcrescDesc_itest = objItemProcSIEstornoCustoInfo.NumContAcrescDesc_itest
			End If
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumContParc_itest) Then
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumContParc_itest)
			Else
			   	Me.NumContParc_itest = objItemProcSIEstornoCustoInfo.NumContParc_itest
			End If
			If objItemProcSIEstornoCustoInfo.IsColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumParc_itest) Then
				Me.SetColumnNull(objItemProcSIEstornoCustoInfo.ColumnNames.NumParc_itest)
			Else
			   	Me.NumParc_itest = objItemProcSIEstornoCustoInfo.NumParc_itest
			End If
		   	' The three value columns, like the columns above the nullable group, are copied
		   	' without a null check.
		   	Me.ValDesconto_itest = objItemProcSIEstornoCustoInfo.ValDesconto_itest
		   	Me.ValAcrescimo_itest = objItemProcSIEstornoCustoInfo.ValAcrescimo_itest
		   	Me.ValParcelaExcluida_itest = objItemProcSIEstornoCustoInfo.ValParcelaExcluida_itest
		   Catch
			Throw 
		End Try
	End Sub

	''' <summary>
	''' An Info rejected by validation throws before MyBase.Insert runs, so nothing is sent to the
	''' database in that case.
	''' </summary>
	Public Function Insert(objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo) As Integer
		Try
			ValidaDados( objItemProcSIEstornoCustoInfo )
			' DirectCast requires ItemProcSIEstornoCustoInfo to derive from Info; if it did
			' not, the cast would throw InvalidCastException before anything reached the
			' database.
			MyBase.Insert(DirectCast(objItemProcSIEstornoCustoInfo, Info))
			' The caller gets Num_itest as the Info holds it after MyBase.Insert returns, not
			' a value read from this entity's current row.
			Return objItemProcSIEstornoCustoInfo.Num_itest
		Catch
			Throw 
		End Try
	End Function

	''' <summary>
	''' Runs the same validation as Insert, so an Alter needs every required field filled even when
	''' only one value changes. An Info taken from GetInfoData on a loaded row carries all of them,
	''' including the key.
	''' </summary>
	Public Sub Alter(objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo)
		Try
			ValidaDados( objItemProcSIEstornoCustoInfo )
			MyBase.Alter(DirectCast(objItemProcSIEstornoCustoInfo, Info))
		Catch
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Only the key is needed to delete, so every other field of the Info built below keeps its
	''' default.
	''' </summary>
	Public Sub Delete ( Num_itest As Integer )
		' Validation on the key runs before the Info is built. The Info overload runs the same
		' step again when it is called.
		Try
			ValidaDELETE(Num_itest)
			Dim objItemProcSIEstornoCustoInfo As New ItemProcSIEstornoCustoInfo()
			objItemProcSIEstornoCustoInfo.Num_itest = Num_itest
			' Calls the Info overload, so a delete by key also removes the row from the loaded set
			' when it is there.
			Delete(objItemProcSIEstornoCustoInfo)
		Catch
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Only Num_itest is read from the Info, for both the database delete and the in-memory
	''' removal.
	''' </summary>
	Public Sub Delete ( objItemProcSIEstornoCustoInfo As ItemProcSIEstornoCustoInfo )
		Dim objItemProcSIEstornoCusto As New ItemProcSIEstornoCusto
		Try
			ValidaDELETE(objItemProcSIEstornoCustoInfo.Num_itest)
			' The database delete happens before the loaded set is touched. If it throws, the
			' exception propagates and the loaded rows and cursor are left as they were.
			MyBase.Delete(DirectCast(objItemProcSIEstornoCustoInfo, Info))
	
			' After the database delete, the matching row is also removed from the loaded set
			' so the in-memory rows match the table. Position and filter are saved first
			' because FindByPrimaryKey moves the view, and they are restored afterwards. With
			' no rows loaded, this whole step is skipped.
			If Me.RowCount <> 0 Then
				' The position and filter are saved before the search so that
				' RestaurarPosicaoFiltro can put them back after FindByPrimaryKey has moved the
				' view.
				Me.ArmazenarPosicaoEFiltro()
				Dim oItemProcSIEstornoCustoKey As New ItemProcSIEstornoCustoInfo()
				oItemProcSIEstornoCustoKey.Num_itest = objItemProcSIEstornoCustoInfo.Num_itest
	 			Me.FindByPrimaryKey( oItemProcSIEstornoCustoKey )
	 			' EOF after FindByPrimaryKey means the deleted key was not among the loaded
	 			' rows, so nothing in memory changes.
	 			If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' The removal is accepted straight away so that it is not left on the
					' loaded set as a pending change.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
		  		' Runs whether or not a row was removed, so the caller gets its filter back in
		  		' both cases.
		  		Me.RestaurarPosicaoFiltro()
		  	End If
		 Catch
			Throw 
		End Try
	End Sub

	#End Region

	''' <summary>
	''' Reads only the current row, so the caller places the cursor first. For example, Item(2)
	''' followed by GetInfoData returns the third row.
	''' </summary>
	Public Function GetInfoData() As ItemProcSIEstornoCustoInfo
		Dim objInfo As New ItemProcSIEstornoCustoInfo

		' With no current row, EOF or BOF is true (an empty set has both). In that case the
		' Info comes back with every field at its default.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' These nine columns are copied without a null check. A null in one of them goes
			' through the typed getter and reaches the Info as whatever that getter returns.
			objInfo.Empresa_itest = Me.Empresa_itest
			objInfo.Obra_itest = Me.Obra_itest
			objInfo.Item_itest = Me.Item_itest
			objInfo.Mes_itest = Me.Mes_itest
			objInfo.Comp_itest = Me.Comp_itest
			objInfo.Prod_itest = Me.Prod_itest
			objInfo.Contrato_itest = Me.Contrato_itest
			objInfo.Ins_itest = Me.Ins_itest
			objInfo.MesOrigem_itest = Me.MesOrigem_itest

			' When the column is null, nothing is assigned to the Info, which keeps its
			' default for that field.
			If Not Me.IsColumnNull(ColumnNames.TipoAcresDesc_itest) Then
				objInfo.TipoAcresDesc_itest = Me.TipoAcresDesc_itest
			End If

			If Not Me.IsColumnNull(ColumnNames.NumeroAcrescDesc_itest) Then
				objInfo.NumeroAcrescDesc_itest = Me.NumeroAcrescDesc_itest
			End If

			If Not Me.IsColumnNull(ColumnNames.NumParcAcrescDesc_itest) Then
				objInfo.NumParcAcrescDesc_itest = Me.NumParcAcrescDesc_itest
			End If

			If Not Me.IsColumnNull(ColumnNames.NumContAcrescDesc_itest) Then
				objInfo.NumContAcrescDesc_itest = Me.NumContAcrescDesc_itest
			End If

			If Not Me.IsColumnNull(ColumnNames.NumContParc_itest) Then
				objInfo.NumContParc_itest = Me.NumContParc_itest
			End If

			If Not Me.IsColumnNull(ColumnNames.NumParc_itest) Then
				objInfo.NumParc_itest = Me.NumParc_itest
			End If

			' The value columns are copied straight through, like the group above the nullable
			' columns.
			objInfo.ValDesconto_itest = Me.ValDesconto_itest
			objInfo.ValAcrescimo_itest = Me.ValAcrescimo_itest
			objInfo.ValParcelaExcluida_itest = Me.ValParcelaExcluida_itest
			' Unlike AddNew, this copies Num_itest, so an Info taken from here carries the
			' row's key and can be passed to Alter or Delete.
			objInfo.Num_itest = Me.Num_itest
		End If
		' A new Info is returned on each call, so changing it does not alter this entity's rows.
		Return objInfo
	End Function
#End Region

End Class
