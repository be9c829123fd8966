' Maps the ParcFinGerada table onto a SqlClientEntity row set, whose typed and string-form
' properties read and write the columns of the current row. LoadAll and LoadByPrimaryKey fill the
' set, and the Get*Command overrides supply the INSERT, UPDATE and DELETE commands, all built from
' the nested Parameters class. The Info-based methods validate a ParcFinGeradaInfo and then either
' write it into a found or new row (AddNew) or pass it to the base Insert, Alter and Delete.
' GetInfoData copies the current row back out into a ParcFinGeradaInfo. The Where, Aggregate and
' Joins objects are created on first use and add conditions to the base Query through nested
' tear-off classes. Each builder caches what it returns, so its reset has to clear both its own
' cache and the Query's list.
Option Explicit On
Option Strict Off

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used through a derived type. All SQL it builds names the table
''' held in QuerySource and the columns named in ColumnNames and Parameters. If one of these lists
''' gains or loses a column, the others have to change with it.
''' </summary>
Public MustInherit Class _ParcFinGerada
	Inherits SqlClientEntity

		
		
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot and the column name to
	''' MyBase.GetField, so a new column needs a slot here as well as a property, a ColumnNames
	''' constant and a Parameters entry.
	''' </summary>
	Private fields as New MyFields
    ''' <summary>
    ''' Stays Nothing until Where is first read. After that, the same WhereClause and the parameters
    ''' it caches live as long as this entity does.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and then reused, so its cached aggregate parameters
    ''' carry over between calls until AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and registered with Query.SetJoins on the first read of Joins. Each later read
    ''' returns this same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It is filled on the first call and the same object is returned on
    ''' every later call.
    ''' </summary>
    Private _columnNamesCOM As ParcFinGeradaColumnNames
	
	
	Public Sub New() 
		' QuerySource gives the table name for LoadAll, LoadByPrimaryKey, the INSERT and DELETE
		' commands, and every WhereParameter registered by the tear-offs. Changing it here
		' retargets all of them at once.
		Me.QuerySource = "ParcFinGerada"
	End Sub
	
	
	Public Overrides Sub AddNew()
		' Adds a blank row through the base class. The AddNew overload that takes a
		' ParcFinGeradaInfo decides whether to call this or to reuse a row that FindByPrimaryKey
		' has found.
		MyBase.AddNew
	End Sub
	
	Public Function LoadAll() As Boolean
		' Builds the statement by plain concatenation with no parameters, so every row of the
		' table is loaded. The Boolean returned is whatever LoadFromSql reports.
		Return Me.LoadFromSql("SELECT * FROM " & me.QuerySource)
	End Function
	
	''' <summary>
	''' Loads the rows matching all six key columns. The values travel as parameters, and only the
	''' condition text is built as a string.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pfg As System.Int16, ByVal NumParcGer_pfg As System.Int32, ByVal NumParc_pfg As System.Int32, ByVal NumVend_pfg As System.Int32, ByVal Obra_pfg As String, ByVal Tipo_pfg As String) As Boolean

		' The dictionary's keys are the Parameter objects returned by the Parameters class, and
		' its values are the method arguments. Both CriaDeclaracaoParametros and LoadFromSql
		' receive this same dictionary.
		Dim parameters As ListDictionary = New ListDictionary
		Dim sqlLoadByPrimaryKey as String = ""		
		' The values are added in the order Empresa, NumParc, NumParcGer, NumVend, Obra, Tipo.
		' GetDeleteCommand appends its parameters in this same order, which differs from both the
		' argument list and GetPrimaryKeyFields.
		parameters.Add(_ParcFinGerada.Parameters.Empresa_pfg, Empresa_pfg)
		parameters.Add(_ParcFinGerada.Parameters.NumParc_pfg, NumParc_pfg)
		parameters.Add(_ParcFinGerada.Parameters.NumParcGer_pfg, NumParcGer_pfg)
		parameters.Add(_ParcFinGerada.Parameters.NumVend_pfg, NumVend_pfg)
		parameters.Add(_ParcFinGerada.Parameters.Obra_pfg, Obra_pfg)
		parameters.Add(_ParcFinGerada.Parameters.Tipo_pfg, Tipo_pfg)
	 	
		' The text built from the parameter dictionary comes first, and the SELECT is appended
		' after it. The command sent is therefore one batch holding both parts.
		sqlLoadByPrimaryKey = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 
	 	sqlLoadByPrimaryKey = sqlLoadByPrimaryKey & "SELECT * FROM [" & Me.QuerySource & "] WHERE "
		' The key condition comes from the base class's GetWherePrimaryKey. The six values reach
		' the server only through the dictionary passed on the next line.
		sqlLoadByPrimaryKey = sqlLoadByPrimaryKey & Me.GetWherePrimaryKey()

		Return Me.LoadFromSql(sqlLoadByPrimaryKey, parameters)
	End Function

	Public Function ColumnNamesCOM() As ParcFinGeradaColumnNames
		' Created lazily. Every caller shares one ParcFinGeradaColumnNames instance, which only
		' returns fixed strings.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ParcFinGeradaColumnNames
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"

	''' <summary>
	''' Each typed property reads or writes the current row through the base class's typed helpers.
	''' Its type must agree with its Parameters entry, for example Short here and SmallInt there for
	''' Empresa_pfg, or Integer and Int for NumVend_pfg.
	''' </summary>
	Public Overridable Property Empresa_pfg() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pfg, "Empresa_pfg"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pfg, "Empresa_pfg"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is a VarChar of size 5. The string-form twin, s_Obra_pfg,
	''' turns an empty string into NULL instead of storing it.
	''' </summary>
	Public Overridable Property Obra_pfg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pfg, "Obra_pfg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_pfg, "Obra_pfg"), Value)
		End Set
	End Property

	Public Overridable Property NumVend_pfg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_pfg, "NumVend_pfg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_pfg, "NumVend_pfg"), Value)
		End Set
	End Property

	Public Overridable Property NumParc_pfg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_pfg, "NumParc_pfg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_pfg, "NumParc_pfg"), Value)
		End Set
	End Property

	Public Overridable Property NumParcGer_pfg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_pfg, "NumParcGer_pfg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_pfg, "NumParcGer_pfg"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_pfg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_pfg, "Tipo_pfg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_pfg, "Tipo_pfg"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. ValidaDadosNotNull rejects a ParcFinGeradaInfo whose Competencia_pfg equals
	''' the "#12:00:00 AM#" literal, so AddNew, Insert and Alter expect it to be filled.
	''' </summary>
	Public Overridable Property Competencia_pfg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Competencia_pfg, "Competencia_pfg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Competencia_pfg, "Competencia_pfg"), Value)
		End Set
	End Property

	Public Overridable Property DataVcto_pfg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVcto_pfg, "DataVcto_pfg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataVcto_pfg, "DataVcto_pfg"), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Its parameter uses UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType, and
	''' ValorFinAtual_pfg does the same.
	''' </summary>
	Public Overridable Property ValorParc_pfg() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorParc_pfg, "ValorParc_pfg"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorParc_pfg, "ValorParc_pfg"), Value)
		End Set
	End Property

	Public Overridable Property ValorFinAtual_pfg() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFinAtual_pfg, "ValorFinAtual_pfg"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFinAtual_pfg, "ValorFinAtual_pfg"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_pfg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pfg, "DataCad_pfg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pfg, "DataCad_pfg"), Value)
		End Set
	End Property

	Public Overridable Property DataCalc_pfg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalc_pfg, "DataCalc_pfg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCalc_pfg, "DataCalc_pfg"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer column with an Int parameter. ValidaDadosNotNull does not check it, so a default of
	''' 0 passes validation.
	''' </summary>
	Public Overridable Property IdParamVendaFin_pfg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdParamVendaFin_pfg, "IdParamVendaFin_pfg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdParamVendaFin_pfg, "IdParamVendaFin_pfg"), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is a VarChar of size 8. ValidaDadosNotNull only rejects
	''' Nothing here, so an empty string passes validation.
	''' </summary>
	Public Overridable Property UsrCad_pfg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pfg, "UsrCad_pfg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pfg, "UsrCad_pfg"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' Each string-form property maps NULL to String.Empty and back. In VB, `String.Empty = Value`
	''' is also True when Value is Nothing, so assigning Nothing nulls the column too.
	''' </summary>
	Public Overridable Property s_Empresa_pfg() As String
		Get
			If MyBase.IsColumnNull("Empresa_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pfg, "Empresa_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_pfg")
			Else
				' Non-empty text is converted by SetShortAsString and then stored through
				' Empresa_pfg, so it follows the same path as a typed assignment. For example,
				' "12" is stored as the Short 12.
				Me.Empresa_pfg = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns this means an empty string can never be stored as a value through
	''' s_Obra_pfg. Assigning "" always writes NULL, and reading NULL gives "" back.
	''' </summary>
	Public Overridable Property s_Obra_pfg() As String
		Get
			If MyBase.IsColumnNull("Obra_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pfg, "Obra_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_pfg")
			Else
				' SetStringAsString returns the text that is then stored through the typed
				' Obra_pfg setter, so the typed path is reused for non-empty input.
				Me.Obra_pfg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_pfg() As String
		Get
			If MyBase.IsColumnNull("NumVend_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_pfg, "NumVend_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumVend_pfg")
			Else
				' Integer columns convert through SetIntegerAsString. For example, "7" becomes 7
				' before the typed NumVend_pfg setter stores it.
				Me.NumVend_pfg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_pfg() As String
		Get
			If MyBase.IsColumnNull("NumParc_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_pfg, "NumParc_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParc_pfg")
			Else
				Me.NumParc_pfg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_pfg() As String
		Get
			If MyBase.IsColumnNull("NumParcGer_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_pfg, "NumParcGer_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParcGer_pfg")
			Else
				Me.NumParcGer_pfg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL and empty-string mapping as s_Obra_pfg. Tipo_pfg is part of the key, so setting it
	''' to "" nulls a key column of the current row.
	''' </summary>
	Public Overridable Property s_Tipo_pfg() As String
		Get
			If MyBase.IsColumnNull("Tipo_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_pfg, "Tipo_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tipo_pfg")
			Else
				Me.Tipo_pfg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date columns convert through GetDateTimeAsString and SetDateTimeAsString. The text format is
	''' decided by those base helpers, not here.
	''' </summary>
	Public Overridable Property s_Competencia_pfg() As String
		Get
			If MyBase.IsColumnNull("Competencia_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Competencia_pfg, "Competencia_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Competencia_pfg")
			Else
				Me.Competencia_pfg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataVcto_pfg() As String
		Get
			If MyBase.IsColumnNull("DataVcto_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVcto_pfg, "DataVcto_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataVcto_pfg")
			Else
				Me.DataVcto_pfg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double columns convert through GetDoubleAsString and SetDoubleAsString. An empty string
	''' writes NULL instead of a numeric value.
	''' </summary>
	Public Overridable Property s_ValorParc_pfg() As String
		Get
			If MyBase.IsColumnNull("ValorParc_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParc_pfg, "ValorParc_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorParc_pfg")
			Else
				Me.ValorParc_pfg = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorFinAtual_pfg() As String
		Get
			If MyBase.IsColumnNull("ValorFinAtual_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFinAtual_pfg, "ValorFinAtual_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorFinAtual_pfg")
			Else
				Me.ValorFinAtual_pfg = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_pfg() As String
		Get
			If MyBase.IsColumnNull("DataCad_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pfg, "DataCad_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_pfg")
			Else
				Me.DataCad_pfg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCalc_pfg() As String
		Get
			If MyBase.IsColumnNull("DataCalc_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCalc_pfg, "DataCalc_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCalc_pfg")
			Else
				Me.DataCalc_pfg = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as the other Integer columns: NULL reads as "", and "" or Nothing writes NULL.
	''' </summary>
	Public Overridable Property s_IdParamVendaFin_pfg() As String
		Get
			If MyBase.IsColumnNull("IdParamVendaFin_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdParamVendaFin_pfg, "IdParamVendaFin_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IdParamVendaFin_pfg")
			Else
				Me.IdParamVendaFin_pfg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as the other string columns, so a blank UsrCad_pfg entered through this
	''' property is stored as NULL.
	''' </summary>
	Public Overridable Property s_UsrCad_pfg() As String
		Get
			If MyBase.IsColumnNull("UsrCad_pfg") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pfg, "UsrCad_pfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_pfg")
			Else
				Me.UsrCad_pfg = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region
	
	''' <summary>
	''' The Const names here are what the Where, Aggregate and Join tear-offs pass as column
	''' identifiers. The join tear-off also uses them as keys into JoinConditions, so each must
	''' match the real column name exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_pfg As String = "Empresa_pfg"
		Public Const Obra_pfg As String = "Obra_pfg"
		Public Const NumVend_pfg As String = "NumVend_pfg"
		Public Const NumParc_pfg As String = "NumParc_pfg"
		Public Const NumParcGer_pfg As String = "NumParcGer_pfg"
		Public Const Tipo_pfg As String = "Tipo_pfg"
		Public Const Competencia_pfg As String = "Competencia_pfg"
		Public Const DataVcto_pfg As String = "DataVcto_pfg"
		Public Const ValorParc_pfg As String = "ValorParc_pfg"
		Public Const ValorFinAtual_pfg As String = "ValorFinAtual_pfg"
		Public Const DataCad_pfg As String = "DataCad_pfg"
		Public Const DataCalc_pfg As String = "DataCalc_pfg"
		Public Const IdParamVendaFin_pfg As String = "IdParamVendaFin_pfg"
		Public Const UsrCad_pfg As String = "UsrCad_pfg"
	End Class
	
	''' <summary>
	''' ComClass exposes instance members, so the same fourteen names are repeated here as read-only
	''' properties. ColumnNamesCOM hands out an instance of this class.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ParcFinGeradaColumnNames
		Public ReadOnly Property Empresa_pfg() As String
			Get
				Return "Empresa_pfg"
			End Get
		End Property

		Public ReadOnly Property Obra_pfg() As String
			Get
				Return "Obra_pfg"
			End Get
		End Property

		Public ReadOnly Property NumVend_pfg() As String
			Get
				Return "NumVend_pfg"
			End Get
		End Property

		Public ReadOnly Property NumParc_pfg() As String
			Get
				Return "NumParc_pfg"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pfg() As String
			Get
				Return "NumParcGer_pfg"
			End Get
		End Property

		Public ReadOnly Property Tipo_pfg() As String
			Get
				Return "Tipo_pfg"
			End Get
		End Property

		Public ReadOnly Property Competencia_pfg() As String
			Get
				Return "Competencia_pfg"
			End Get
		End Property

		Public ReadOnly Property DataVcto_pfg() As String
			Get
				Return "DataVcto_pfg"
			End Get
		End Property

		Public ReadOnly Property ValorParc_pfg() As String
			Get
				Return "ValorParc_pfg"
			End Get
		End Property

		Public ReadOnly Property ValorFinAtual_pfg() As String
			Get
				Return "ValorFinAtual_pfg"
			End Get
		End Property

		Public ReadOnly Property DataCad_pfg() As String
			Get
				Return "DataCad_pfg"
			End Get
		End Property

		Public ReadOnly Property DataCalc_pfg() As String
			Get
				Return "DataCalc_pfg"
			End Get
		End Property

		Public ReadOnly Property IdParamVendaFin_pfg() As String
			Get
				Return "IdParamVendaFin_pfg"
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfg() As String
			Get
				Return "UsrCad_pfg"
			End Get
		End Property
	End Class

	''' <summary>
	''' Private holder type behind the fields member, with one UAUADODB.Field slot per column.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_pfg As UAUADODB.Field
		Public Property Obra_pfg As UAUADODB.Field
		Public Property NumVend_pfg As UAUADODB.Field
		Public Property NumParc_pfg As UAUADODB.Field
		Public Property NumParcGer_pfg As UAUADODB.Field
		Public Property Tipo_pfg As UAUADODB.Field
		Public Property Competencia_pfg As UAUADODB.Field
		Public Property DataVcto_pfg As UAUADODB.Field
		Public Property ValorParc_pfg As UAUADODB.Field
		Public Property ValorFinAtual_pfg As UAUADODB.Field
		Public Property DataCad_pfg As UAUADODB.Field
		Public Property DataCalc_pfg As UAUADODB.Field
		Public Property IdParamVendaFin_pfg As UAUADODB.Field
		Public Property UsrCad_pfg As UAUADODB.Field
	End Class

	''' <summary>
	''' Positions the cursor by walking from the first row, so the cost grows with Index. Index 0 or
	''' below lands on the first row. An Index of RowCount or more takes RowCount - 1 steps, to the
	''' last row. For example, Index 3 with 10 rows is a Rewind and then 3 moves, ending on the
	''' fourth row.
	''' </summary>
	Public Sub [Item](Index As Integer)
		' This branch is tested first, so on an empty set (RowCount 0) even Index 0 lands here.
		' The loop then runs from 0 to -2, makes no moves, and only the Rewind takes effect.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The bound RowCount - 2 gives RowCount - 1 moves. With 10 rows, x runs 0 to 8, which
			' is 9 moves, ending on the tenth row.
			For x As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' A negative Index is treated like 0 and stays on the first row after Rewind.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For x As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' Returns one shared WhereClause, so WhereParameters read through its cached properties stay
	''' registered in Query across separate reads of Where.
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
	''' Returns one shared AggregateClause. Its cached AggregateParameters stay registered until
	''' AggregateClauseReset flushes them.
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
	''' Each property calls CriaADODBAParameter on every read, so LoadByPrimaryKey,
	''' CreateParameters, GetDeleteCommand and the tear-offs each use the objects from their own
	''' call. Names carry a leading "@". The INSERT builder and AddJoinCondition strip it to get the
	''' column name, so every parameter name must equal its column name after the "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pfg", Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_pfg() As UAUADODB.Parameter
			Get
			    ' Sizes are given only for the VarChar columns (Obra_pfg 5, Tipo_pfg 3, UsrCad_pfg
			    ' 8). The SmallInt, Int and DateTime parameters pass 0.
			    Return UAUADODBUtil.CriaADODBAParameter("@Obra_pfg", Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumVend_pfg", Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pfg", Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_pfg", Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pfg", Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Competencia_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Competencia_pfg", Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataVcto_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataVcto_pfg", Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorParc_pfg() As UAUADODB.Parameter
			Get
			    ' The two Double columns use the overload that takes a UAUADODB.DataTypeEnum and
			    ' two extra numbers, where the other properties pass a SqlDbType and one size.
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorParc_pfg", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorFinAtual_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ValorFinAtual_pfg", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pfg", Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCalc_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataCalc_pfg", Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdParamVendaFin_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@IdParamVendaFin_pfg", Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_pfg() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pfg", Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Builds the INSERT text from whatever parameters CreateParameters appended. The column list
	''' and the placeholder list therefore always have the same length and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command 
		cmd = new UAUADODB.Command()
		Dim campos as New Text.StringBuilder
		Dim parms as New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Parameters must be appended before the loop, because both the column list and the ? list
		' are derived from cmd.Parameters.
		Me.CreateParameters(cmd)
		
		For Each p As Parameter In cmd.Parameters
			' Turns a parameter name such as "@Empresa_pfg" into "[Empresa_pfg]," so the column
			' comes from the parameter name itself.
			campos.Append("[" & p.Name.Replace("@", "") & "],")
			' One positional ? per parameter, so values are matched to columns by position, in
			' CreateParameters order.
			parms.Append("?,")
		Next			

		' ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]". This
		' needs at least one parameter, and CreateParameters always appends fourteen.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), parms.ToString(0, parms.Length - 1))
		Return cmd   
	End Function
	
	
	''' <summary>
	''' Only the parameters are set here. The UPDATE text itself comes from the base class's
	''' GetSQLUpdate, given the fourteen parameters in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		Dim cmd As UAUADODB.Command  = new UAUADODB.Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function	
	
	''' <summary>
	''' Unlike the insert and update commands, this one carries only the six key parameters, because
	''' nothing but the key is needed to pick the row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim wherePrimaryKey As New StringBuilder()

		Dim cmd As UAUADODB.Command 
		cmd = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' The key parameters are appended in the same order LoadByPrimaryKey adds them: Empresa,
		' NumParc, NumParcGer, NumVend, Obra, Tipo.
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Empresa_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumParc_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumParcGer_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumVend_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Obra_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Tipo_pfg)
		' The text built from the command's parameters becomes the start of CommandText, and the
		' DELETE statement is concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = String.Concat(cmd.CommandText, "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey())

		Return cmd   	
	End Function
  
  
	''' <summary>
	''' The single list of all fourteen columns, shared by GetInsertCommand and GetUpdateCommand.
	''' Its order is the column order of the INSERT statement and of its ? placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Empresa_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Obra_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumVend_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumParc_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.NumParcGer_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Tipo_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.Competencia_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.DataVcto_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.ValorParc_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.ValorFinAtual_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.DataCad_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.DataCalc_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.IdParamVendaFin_pfg)
		cmd.Parameters.Append(_ParcFinGerada.Parameters.UsrCad_pfg)
	End Sub
	
	''' <summary>
	''' Reports the six key column names to the base class. These are the same six that
	''' LoadByPrimaryKey, GetDeleteCommand and the Delete overloads work with.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_pfg","NumParcGer_pfg","NumParc_pfg","NumVend_pfg","Obra_pfg","Tipo_pfg"}
	End Function
	
	''' <summary>
	''' SetJoins runs only once, when the proxy is first created, so any joins added later through
	''' this same proxy are seen by Query.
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
    ''' The one validation entry point for AddNew, Insert and Alter. A bare Throw in the Catch
    ''' rethrows the exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
        Try
            'valida dados
            ValidaDadosNotNull(objParcFinGeradaInfo)
        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Receives the six key values. Both Delete overloads call it before they build or delete
    ''' anything.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_pfg As System.Int16, ByVal NumParcGer_pfg As System.Int32, ByVal NumParc_pfg As System.Int32, ByVal NumVend_pfg As System.Int32, ByVal Obra_pfg As String, ByVal Tipo_pfg As String)
	End Sub
	
	
	''' <summary>
	''' Collects the names of every required field that is missing, so one exception reports all of
	''' them together.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
		' Each failing field appends its name followed by a comma, so the list always ends with a
		' trailing comma.
		Dim StrCamposInvalidos As String = ""
        Try
            ' The string fields are tested only against Nothing, so an empty string passes. The
            ' numeric columns, including the four numeric key parts, are not checked at all.
            If objParcFinGeradaInfo.Obra_pfg Is Nothing Then
                StrCamposInvalidos += "Obra_pfg,"
            End If
            If objParcFinGeradaInfo.Tipo_pfg Is Nothing Then
                StrCamposInvalidos += "Tipo_pfg,"
            End If
            ' The four date fields (Competencia, DataVcto, DataCad, DataCalc) are treated as
            ' missing when they equal the "#12:00:00 AM#" literal.
            If objParcFinGeradaInfo.Competencia_pfg = "#12:00:00 AM#" Then
                StrCamposInvalidos += "Competencia_pfg,"
            End If
            If objParcFinGeradaInfo.DataVcto_pfg = "#12:00:00 AM#" Then
                StrCamposInvalidos += "DataVcto_pfg,"
            End If
            If objParcFinGeradaInfo.DataCad_pfg = "#12:00:00 AM#" Then
                StrCamposInvalidos += "DataCad_pfg,"
            End If
            If objParcFinGeradaInfo.DataCalc_pfg = "#12:00:00 AM#" Then
                StrCamposInvalidos += "DataCalc_pfg,"
            End If
            If objParcFinGeradaInfo.UsrCad_pfg Is Nothing Then
                StrCamposInvalidos += "UsrCad_pfg,"
            End If
            ' Throws only if at least one field failed. For example, Obra_pfg and UsrCad_pfg both
            ' Nothing gives "Obra_pfg,UsrCad_pfg,".
            If StrCamposInvalidos <> ("") Then
                ' ExceptionValoresInvalidos receives an empty first argument and the
                ' comma-separated list as its second. The Catch below rethrows it unchanged.
                Throw New ExceptionValoresInvalidos("", StrCamposInvalidos)
            End If
        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Works as an upsert on the loaded set. The matching row is overwritten if the key is found,
    ''' and a new row is added if not. Either way all fourteen columns are written from the info
    ''' object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
        Try
            ' Validation runs before any row is added or moved to, so invalid input throws without
            ' touching the set.
            ValidaDados(objParcFinGeradaInfo)

            ' With rows loaded, FindByPrimaryKey moves the cursor to the match. EOF afterwards
            ' means no match, which leads to a new row. Otherwise the cursor stays on the found
            ' row, and that row is overwritten.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objParcFinGeradaInfo)
                'Caso o objeto passado não exista na origem ocrre um adição da informação
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty set there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If
            ' Key columns are assigned as well. On a found row they receive the values they were
            ' matched on, and on a new row they set its key.
            Me.Empresa_pfg = objParcFinGeradaInfo.Empresa_pfg
            Me.Obra_pfg = objParcFinGeradaInfo.Obra_pfg
            Me.NumVend_pfg = objParcFinGeradaInfo.NumVend_pfg
            Me.NumParc_pfg = objParcFinGeradaInfo.NumParc_pfg
            Me.NumParcGer_pfg = objParcFinGeradaInfo.NumParcGer_pfg
            Me.Tipo_pfg = objParcFinGeradaInfo.Tipo_pfg
            Me.Competencia_pfg = objParcFinGeradaInfo.Competencia_pfg
            Me.DataVcto_pfg = objParcFinGeradaInfo.DataVcto_pfg
            Me.ValorParc_pfg = objParcFinGeradaInfo.ValorParc_pfg
            Me.ValorFinAtual_pfg = objParcFinGeradaInfo.ValorFinAtual_pfg
            Me.DataCad_pfg = objParcFinGeradaInfo.DataCad_pfg
            Me.DataCalc_pfg = objParcFinGeradaInfo.DataCalc_pfg
            Me.IdParamVendaFin_pfg = objParcFinGeradaInfo.IdParamVendaFin_pfg
            Me.UsrCad_pfg = objParcFinGeradaInfo.UsrCad_pfg

        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Validates first and then passes the whole info object to the base Insert. Invalid input
    ''' never reaches the base class.
    ''' </summary>
    Public Sub Insert(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
        Try
            ValidaDados(objParcFinGeradaInfo)
            MyBase.Insert(objParcFinGeradaInfo)

        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Same order as Insert, with validation before the base Alter, so missing required fields are
    ''' reported before any update is attempted.
    ''' </summary>
    Public Sub Alter(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
        Try
            ValidaDados(objParcFinGeradaInfo)
            MyBase.Alter(objParcFinGeradaInfo)
        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Convenience overload that packs the six key values into a ParcFinGeradaInfo and passes it to
    ''' the other Delete overload.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_pfg As System.Int16, ByVal NumParcGer_pfg As System.Int32, ByVal NumParc_pfg As System.Int32, ByVal NumVend_pfg As System.Int32, ByVal Obra_pfg As String, ByVal Tipo_pfg As String)
        Try
            ValidaDELETE(Empresa_pfg, NumParcGer_pfg , NumParc_pfg , NumVend_pfg , Obra_pfg , Tipo_pfg )
            ' Only the key fields are set, and the rest keep their defaults. That is enough
            ' because the other overload uses only the key and never calls ValidaDados.
            Dim objParcFinGeradaInfo as New ParcFinGeradaInfo
            objParcFinGeradaInfo.Empresa_pfg = Empresa_pfg
            objParcFinGeradaInfo.NumParc_pfg = NumParc_pfg
            objParcFinGeradaInfo.NumParcGer_pfg = NumParcGer_pfg
            objParcFinGeradaInfo.NumVend_pfg = NumVend_pfg
            objParcFinGeradaInfo.Obra_pfg = Obra_pfg
            objParcFinGeradaInfo.Tipo_pfg = Tipo_pfg
            ' Resolves to Delete(ParcFinGeradaInfo), which calls ValidaDELETE again with the same
            ' values.
            Delete(objParcFinGeradaInfo)
        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the same key from
    ''' the in-memory set without leaving the caller's cursor or filter changed.
    ''' </summary>
    Public Sub Delete(ByVal objParcFinGeradaInfo As ParcFinGeradaInfo)
		Dim objParcFinGeradaDel As new ParcFinGerada
        Try
            ValidaDELETE(objParcFinGeradaInfo.Empresa_pfg, objParcFinGeradaInfo.NumParcGer_pfg , objParcFinGeradaInfo.NumParc_pfg , objParcFinGeradaInfo.NumVend_pfg , objParcFinGeradaInfo.Obra_pfg , objParcFinGeradaInfo.Tipo_pfg )
            ' Runs before any local lookup, so an exception from the base Delete leaves the loaded
            ' rows untouched.
            MyBase.Delete(objParcFinGeradaInfo)
            If MyBase.RowCount <> 0 Then
                ' The search below moves the cursor, so the position and filter are saved first
                ' and put back by RestaurarPosicaoFiltro, whether or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only object is used for the search, built from the six key values
                ' of the argument.
                Dim objParcFinGeradaInfoFind as New ParcFinGeradaInfo
                objParcFinGeradaInfoFind.Empresa_pfg = objParcFinGeradaInfo.Empresa_pfg
                objParcFinGeradaInfoFind.NumParc_pfg = objParcFinGeradaInfo.NumParc_pfg
                objParcFinGeradaInfoFind.NumParcGer_pfg = objParcFinGeradaInfo.NumParcGer_pfg
                objParcFinGeradaInfoFind.NumVend_pfg = objParcFinGeradaInfo.NumVend_pfg
                objParcFinGeradaInfoFind.Obra_pfg = objParcFinGeradaInfo.Obra_pfg
                objParcFinGeradaInfoFind.Tipo_pfg = objParcFinGeradaInfo.Tipo_pfg
                MyBase.FindByPrimaryKey(objParcFinGeradaInfoFind)
                ' EOF means the deleted key is not in the loaded set, so there is no local row to
                ' remove.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, the one FindByPrimaryKey positioned on.
                    ' AcceptChanges then commits that removal in the set.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If		
        Catch ex As System.Exception
            'Exceções 
            Throw
        End Try
	End Sub
	
	
    ''' <summary>
    ''' Copies the same fourteen columns that AddNew(ParcFinGeradaInfo) writes, so the two methods
    ''' move a full row out of and into this entity.
    ''' </summary>
    Public Function GetInfoData() As ParcFinGeradaInfo
		' A fresh object is created on each call, so later changes to the returned object do not
		' affect the row.
		Dim objParcFinGeradaInfo as New ParcFinGeradaInfo
		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objParcFinGeradaInfo.Empresa_pfg = Me.Empresa_pfg
			objParcFinGeradaInfo.Obra_pfg = Me.Obra_pfg
			objParcFinGeradaInfo.NumVend_pfg = Me.NumVend_pfg
			objParcFinGeradaInfo.NumParc_pfg = Me.NumParc_pfg
			objParcFinGeradaInfo.NumParcGer_pfg = Me.NumParcGer_pfg
			objParcFinGeradaInfo.Tipo_pfg = Me.Tipo_pfg
			objParcFinGeradaInfo.Competencia_pfg = Me.Competencia_pfg
			objParcFinGeradaInfo.DataVcto_pfg = Me.DataVcto_pfg
			objParcFinGeradaInfo.ValorParc_pfg = Me.ValorParc_pfg
			objParcFinGeradaInfo.ValorFinAtual_pfg = Me.ValorFinAtual_pfg
			objParcFinGeradaInfo.DataCad_pfg = Me.DataCad_pfg
			objParcFinGeradaInfo.DataCalc_pfg = Me.DataCalc_pfg
			objParcFinGeradaInfo.IdParamVendaFin_pfg = Me.IdParamVendaFin_pfg
			objParcFinGeradaInfo.UsrCad_pfg = Me.UsrCad_pfg
		End If
		Return objParcFinGeradaInfo
	End Function
#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for the entity's Query. The cached properties add each column's
    ''' condition once, and the TearOff properties add a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so that the tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and reused. It holds only a back reference to this clause, so
		''' sharing it is harmless.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Every property getter creates a new Equal WhereParameter and registers it. Reading
		''' TearOff.DataVcto_pfg twice therefore adds two separate conditions on that column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pfg, Parameters.Empresa_pfg, WhereParameter.Operand.Equal)
					' The condition is registered with the entity's QuerySource as its table, so
					' changing QuerySource changes which table every condition refers to.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pfg, Parameters.Obra_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_pfg, Parameters.NumVend_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pfg, Parameters.NumParc_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_pfg, Parameters.NumParcGer_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pfg, Parameters.Tipo_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Competencia_pfg, Parameters.Competencia_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVcto_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVcto_pfg, Parameters.DataVcto_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParc_pfg, Parameters.ValorParc_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFinAtual_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFinAtual_pfg, Parameters.ValorFinAtual_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pfg, Parameters.DataCad_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalc_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCalc_pfg, Parameters.DataCalc_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdParamVendaFin_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdParamVendaFin_pfg, Parameters.IdParamVendaFin_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pfg, Parameters.UsrCad_pfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning WhereClause. Its private _entity is reachable here because this class is
			''' nested inside it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The cached form. The first read registers one condition through TearOff, and later reads
		''' return that same object without adding another.
		''' </summary>
		Public ReadOnly Property Empresa_pfg() As WhereParameter 
			Get
				If _Empresa_pfg_W Is Nothing Then
					_Empresa_pfg_W = TearOff.Empresa_pfg
				End If
				Return _Empresa_pfg_W
			End Get
		End Property

		Public ReadOnly Property Obra_pfg() As WhereParameter 
			Get
				If _Obra_pfg_W Is Nothing Then
					_Obra_pfg_W = TearOff.Obra_pfg
				End If
				Return _Obra_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumVend_pfg() As WhereParameter 
			Get
				If _NumVend_pfg_W Is Nothing Then
					_NumVend_pfg_W = TearOff.NumVend_pfg
				End If
				Return _NumVend_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pfg() As WhereParameter 
			Get
				If _NumParc_pfg_W Is Nothing Then
					_NumParc_pfg_W = TearOff.NumParc_pfg
				End If
				Return _NumParc_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pfg() As WhereParameter 
			Get
				If _NumParcGer_pfg_W Is Nothing Then
					_NumParcGer_pfg_W = TearOff.NumParcGer_pfg
				End If
				Return _NumParcGer_pfg_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pfg() As WhereParameter 
			Get
				If _Tipo_pfg_W Is Nothing Then
					_Tipo_pfg_W = TearOff.Tipo_pfg
				End If
				Return _Tipo_pfg_W
			End Get
		End Property

		Public ReadOnly Property Competencia_pfg() As WhereParameter 
			Get
				If _Competencia_pfg_W Is Nothing Then
					_Competencia_pfg_W = TearOff.Competencia_pfg
				End If
				Return _Competencia_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataVcto_pfg() As WhereParameter 
			Get
				If _DataVcto_pfg_W Is Nothing Then
					_DataVcto_pfg_W = TearOff.DataVcto_pfg
				End If
				Return _DataVcto_pfg_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_pfg() As WhereParameter 
			Get
				If _ValorParc_pfg_W Is Nothing Then
					_ValorParc_pfg_W = TearOff.ValorParc_pfg
				End If
				Return _ValorParc_pfg_W
			End Get
		End Property

		Public ReadOnly Property ValorFinAtual_pfg() As WhereParameter 
			Get
				If _ValorFinAtual_pfg_W Is Nothing Then
					_ValorFinAtual_pfg_W = TearOff.ValorFinAtual_pfg
				End If
				Return _ValorFinAtual_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pfg() As WhereParameter 
			Get
				If _DataCad_pfg_W Is Nothing Then
					_DataCad_pfg_W = TearOff.DataCad_pfg
				End If
				Return _DataCad_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataCalc_pfg() As WhereParameter 
			Get
				If _DataCalc_pfg_W Is Nothing Then
					_DataCalc_pfg_W = TearOff.DataCalc_pfg
				End If
				Return _DataCalc_pfg_W
			End Get
		End Property

		Public ReadOnly Property IdParamVendaFin_pfg() As WhereParameter 
			Get
				If _IdParamVendaFin_pfg_W Is Nothing Then
					_IdParamVendaFin_pfg_W = TearOff.IdParamVendaFin_pfg
				End If
				Return _IdParamVendaFin_pfg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfg() As WhereParameter 
			Get
				If _UsrCad_pfg_W Is Nothing Then
					_UsrCad_pfg_W = TearOff.UsrCad_pfg
				End If
				Return _UsrCad_pfg_W
			End Get
		End Property

		''' <summary>
		''' These caches are what keep the cached properties from registering duplicates. They must
		''' be cleared together with the Query's list, which WhereClauseReset does.
		''' </summary>
		Private _Empresa_pfg_W As WhereParameter = Nothing
		Private _Obra_pfg_W As WhereParameter = Nothing
		Private _NumVend_pfg_W As WhereParameter = Nothing
		Private _NumParc_pfg_W As WhereParameter = Nothing
		Private _NumParcGer_pfg_W As WhereParameter = Nothing
		Private _Tipo_pfg_W As WhereParameter = Nothing
		Private _Competencia_pfg_W As WhereParameter = Nothing
		Private _DataVcto_pfg_W As WhereParameter = Nothing
		Private _ValorParc_pfg_W As WhereParameter = Nothing
		Private _ValorFinAtual_pfg_W As WhereParameter = Nothing
		Private _DataCad_pfg_W As WhereParameter = Nothing
		Private _DataCalc_pfg_W As WhereParameter = Nothing
		Private _IdParamVendaFin_pfg_W As WhereParameter = Nothing
		Private _UsrCad_pfg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's where parameters together. Clearing only the
		''' caches would register duplicates on the next read, and flushing only the Query would
		''' leave cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Empresa_pfg_W = Nothing
		Me._Obra_pfg_W = Nothing
		Me._NumVend_pfg_W = Nothing
		Me._NumParc_pfg_W = Nothing
		Me._NumParcGer_pfg_W = Nothing
		Me._Tipo_pfg_W = Nothing
		Me._Competencia_pfg_W = Nothing
		Me._DataVcto_pfg_W = Nothing
		Me._ValorParc_pfg_W = Nothing
		Me._ValorFinAtual_pfg_W = Nothing
		Me._DataCad_pfg_W = Nothing
		Me._DataCalc_pfg_W = Nothing
		Me._IdParamVendaFin_pfg_W = Nothing
		Me._UsrCad_pfg_W = Nothing
			' Drops every where parameter held by Query, including any added directly through
			' TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition built by this clause and its tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter	
	End Class
	#End Region	
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Same two-level pattern as WhereClause, but for AggregateParameter. Here no operand is given
	''' and no table name is passed when registering.
	''' </summary>
	<ComVisible(False)> _
	Public class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter creates a new AggregateParameter and registers it, so reading the same
		''' TearOff property twice adds two aggregates for that column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pfg, Parameters.Empresa_pfg)
				' Registered through AddAggregateParameter with no table argument, unlike where
				' conditions, which pass QuerySource.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pfg, Parameters.Obra_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_pfg, Parameters.NumVend_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pfg, Parameters.NumParc_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_pfg, Parameters.NumParcGer_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pfg, Parameters.Tipo_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Competencia_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Competencia_pfg, Parameters.Competencia_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVcto_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVcto_pfg, Parameters.DataVcto_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorParc_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_pfg, Parameters.ValorParc_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorFinAtual_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFinAtual_pfg, Parameters.ValorFinAtual_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pfg, Parameters.DataCad_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCalc_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCalc_pfg, Parameters.DataCalc_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdParamVendaFin_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdParamVendaFin_pfg, Parameters.IdParamVendaFin_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pfg, Parameters.UsrCad_pfg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The cached form registers the aggregate once on its first read and returns the same
		''' object after that.
		''' </summary>
		Public ReadOnly Property Empresa_pfg() As AggregateParameter 
			Get
				If _Empresa_pfg_W Is Nothing Then
					_Empresa_pfg_W = TearOff.Empresa_pfg
				End If
				Return _Empresa_pfg_W
			End Get
		End Property

		Public ReadOnly Property Obra_pfg() As AggregateParameter 
			Get
				If _Obra_pfg_W Is Nothing Then
					_Obra_pfg_W = TearOff.Obra_pfg
				End If
				Return _Obra_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumVend_pfg() As AggregateParameter 
			Get
				If _NumVend_pfg_W Is Nothing Then
					_NumVend_pfg_W = TearOff.NumVend_pfg
				End If
				Return _NumVend_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pfg() As AggregateParameter 
			Get
				If _NumParc_pfg_W Is Nothing Then
					_NumParc_pfg_W = TearOff.NumParc_pfg
				End If
				Return _NumParc_pfg_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pfg() As AggregateParameter 
			Get
				If _NumParcGer_pfg_W Is Nothing Then
					_NumParcGer_pfg_W = TearOff.NumParcGer_pfg
				End If
				Return _NumParcGer_pfg_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pfg() As AggregateParameter 
			Get
				If _Tipo_pfg_W Is Nothing Then
					_Tipo_pfg_W = TearOff.Tipo_pfg
				End If
				Return _Tipo_pfg_W
			End Get
		End Property

		Public ReadOnly Property Competencia_pfg() As AggregateParameter 
			Get
				If _Competencia_pfg_W Is Nothing Then
					_Competencia_pfg_W = TearOff.Competencia_pfg
				End If
				Return _Competencia_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataVcto_pfg() As AggregateParameter 
			Get
				If _DataVcto_pfg_W Is Nothing Then
					_DataVcto_pfg_W = TearOff.DataVcto_pfg
				End If
				Return _DataVcto_pfg_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_pfg() As AggregateParameter 
			Get
				If _ValorParc_pfg_W Is Nothing Then
					_ValorParc_pfg_W = TearOff.ValorParc_pfg
				End If
				Return _ValorParc_pfg_W
			End Get
		End Property

		Public ReadOnly Property ValorFinAtual_pfg() As AggregateParameter 
			Get
				If _ValorFinAtual_pfg_W Is Nothing Then
					_ValorFinAtual_pfg_W = TearOff.ValorFinAtual_pfg
				End If
				Return _ValorFinAtual_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pfg() As AggregateParameter 
			Get
				If _DataCad_pfg_W Is Nothing Then
					_DataCad_pfg_W = TearOff.DataCad_pfg
				End If
				Return _DataCad_pfg_W
			End Get
		End Property

		Public ReadOnly Property DataCalc_pfg() As AggregateParameter 
			Get
				If _DataCalc_pfg_W Is Nothing Then
					_DataCalc_pfg_W = TearOff.DataCalc_pfg
				End If
				Return _DataCalc_pfg_W
			End Get
		End Property

		Public ReadOnly Property IdParamVendaFin_pfg() As AggregateParameter 
			Get
				If _IdParamVendaFin_pfg_W Is Nothing Then
					_IdParamVendaFin_pfg_W = TearOff.IdParamVendaFin_pfg
				End If
				Return _IdParamVendaFin_pfg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfg() As AggregateParameter 
			Get
				If _UsrCad_pfg_W Is Nothing Then
					_UsrCad_pfg_W = TearOff.UsrCad_pfg
				End If
				Return _UsrCad_pfg_W
			End Get
		End Property

		Private _Empresa_pfg_W As AggregateParameter = Nothing
		Private _Obra_pfg_W As AggregateParameter = Nothing
		Private _NumVend_pfg_W As AggregateParameter = Nothing
		Private _NumParc_pfg_W As AggregateParameter = Nothing
		Private _NumParcGer_pfg_W As AggregateParameter = Nothing
		Private _Tipo_pfg_W As AggregateParameter = Nothing
		Private _Competencia_pfg_W As AggregateParameter = Nothing
		Private _DataVcto_pfg_W As AggregateParameter = Nothing
		Private _ValorParc_pfg_W As AggregateParameter = Nothing
		Private _ValorFinAtual_pfg_W As AggregateParameter = Nothing
		Private _DataCad_pfg_W As AggregateParameter = Nothing
		Private _DataCalc_pfg_W As AggregateParameter = Nothing
		Private _IdParamVendaFin_pfg_W As AggregateParameter = Nothing
		Private _UsrCad_pfg_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate list together, for the same reason
		''' as WhereClauseReset: either step alone leaves the two out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Empresa_pfg_W = Nothing
		Me._Obra_pfg_W = Nothing
		Me._NumVend_pfg_W = Nothing
		Me._NumParc_pfg_W = Nothing
		Me._NumParcGer_pfg_W = Nothing
		Me._Tipo_pfg_W = Nothing
		Me._Competencia_pfg_W = Nothing
		Me._DataVcto_pfg_W = Nothing
		Me._ValorParc_pfg_W = Nothing
		Me._ValorFinAtual_pfg_W = Nothing
		Me._DataCad_pfg_W = Nothing
		Me._DataCalc_pfg_W = Nothing
		Me._IdParamVendaFin_pfg_W = Nothing
		Me._UsrCad_pfg_W = Nothing
			' Removes every aggregate parameter from Query, including any added through TearOff
			' without caching.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	
	#End Region	


#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, that is, one joined alias, and adds conditions to it. JoinsProxy
	''' creates a new wrapper each time it is indexed.
	''' </summary>
	<ComVisible(false)>
	Public class JoinClause
	
		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters look in JoinConditions by column
		''' name first. Repeated reads therefore return the existing condition instead of adding
		''' another.
		''' </summary>
		<ComVisible(False)>
    	Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pfg) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_pfg)
					Else
						' A new condition uses Equal and passes the literal "ParcFinGerada" as its
						' table. It is stored under the column name, which is the key the lookup
						' above checks.
						where = New JoinCondition(ColumnNames.Empresa_pfg, Parameters.Empresa_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pfg) Then
						where = _clause.JoinConditions(ColumnNames.Obra_pfg)
					Else
						where = New JoinCondition(ColumnNames.Obra_pfg, Parameters.Obra_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_pfg) Then
						where = _clause.JoinConditions(ColumnNames.NumVend_pfg)
					Else
						where = New JoinCondition(ColumnNames.NumVend_pfg, Parameters.NumVend_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pfg) Then
						where = _clause.JoinConditions(ColumnNames.NumParc_pfg)
					Else
						where = New JoinCondition(ColumnNames.NumParc_pfg, Parameters.NumParc_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_pfg) Then
						where = _clause.JoinConditions(ColumnNames.NumParcGer_pfg)
					Else
						where = New JoinCondition(ColumnNames.NumParcGer_pfg, Parameters.NumParcGer_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pfg) Then
						where = _clause.JoinConditions(ColumnNames.Tipo_pfg)
					Else
						where = New JoinCondition(ColumnNames.Tipo_pfg, Parameters.Tipo_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Competencia_pfg) Then
						where = _clause.JoinConditions(ColumnNames.Competencia_pfg)
					Else
						where = New JoinCondition(ColumnNames.Competencia_pfg, Parameters.Competencia_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVcto_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataVcto_pfg) Then
						where = _clause.JoinConditions(ColumnNames.DataVcto_pfg)
					Else
						where = New JoinCondition(ColumnNames.DataVcto_pfg, Parameters.DataVcto_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorParc_pfg) Then
						where = _clause.JoinConditions(ColumnNames.ValorParc_pfg)
					Else
						where = New JoinCondition(ColumnNames.ValorParc_pfg, Parameters.ValorParc_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFinAtual_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorFinAtual_pfg) Then
						where = _clause.JoinConditions(ColumnNames.ValorFinAtual_pfg)
					Else
						where = New JoinCondition(ColumnNames.ValorFinAtual_pfg, Parameters.ValorFinAtual_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pfg) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_pfg)
					Else
						where = New JoinCondition(ColumnNames.DataCad_pfg, Parameters.DataCad_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalc_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCalc_pfg) Then
						where = _clause.JoinConditions(ColumnNames.DataCalc_pfg)
					Else
						where = New JoinCondition(ColumnNames.DataCalc_pfg, Parameters.DataCalc_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IdParamVendaFin_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdParamVendaFin_pfg) Then
						where = _clause.JoinConditions(ColumnNames.IdParamVendaFin_pfg)
					Else
						where = New JoinCondition(ColumnNames.IdParamVendaFin_pfg, Parameters.IdParamVendaFin_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pfg() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pfg) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_pfg)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_pfg, Parameters.UsrCad_pfg, "", WhereParameter.Operand.Equal, False, Nothing, "ParcFinGerada")
						_clause.AddJoinCondition(Where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Keeps the JoinParameter, which owns the JoinConditions dictionary and the result column
		''' list. This wrapper only caches references into it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created lazily around the same JoinParameter. The tear-off's dictionary lookup is what
		''' prevents duplicate conditions.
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
		''' Passes the name straight to the JoinParameter, which adds it to the columns returned
		''' from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the JoinParameter's dictionary and clears every cached condition here. Without
		''' the second step, the cached properties would keep returning conditions that are no
		''' longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_pfg_J = Nothing
			_Obra_pfg_J = Nothing
			_NumVend_pfg_J = Nothing
			_NumParc_pfg_J = Nothing
			_NumParcGer_pfg_J = Nothing
			_Tipo_pfg_J = Nothing
			_Competencia_pfg_J = Nothing
			_DataVcto_pfg_J = Nothing
			_ValorParc_pfg_J = Nothing
			_ValorFinAtual_pfg_J = Nothing
			_DataCad_pfg_J = Nothing
			_DataCalc_pfg_J = Nothing
			_IdParamVendaFin_pfg_J = Nothing
			_UsrCad_pfg_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, Byval ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim from As String

			If FromJoinClause Is Nothing Then
				from = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias is read from the other clause's JoinParameter. This works because
				' _joinparameter is private to JoinClause and both objects are JoinClause
				' instances.
				from = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As JoinCondition
			' An existing key is reused as it stands, so a different Operand passed in a later
			' call is not applied to a condition that already exists.
			If _joinparameter.JoinConditions.ContainsKey(from) Then
				where = _joinparameter.JoinConditions(from)
			Else
				' A new condition gets Nothing as its table name, where the tear-off passes
				' "ParcFinGerada".
				where = New JoinCondition(from, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		''' <summary>
		''' Cached per wrapper. Because JoinsProxy returns a new JoinClause on each index, the cache
		''' is empty for each new wrapper, but the tear-off still finds the same stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_pfg() As JoinCondition
			Get
				If _Empresa_pfg_J Is Nothing Then
					_Empresa_pfg_J = TearOff.Empresa_pfg
				End If
				Return _Empresa_pfg_J
			End Get
		End Property

		Public ReadOnly Property Obra_pfg() As JoinCondition
			Get
				If _Obra_pfg_J Is Nothing Then
					_Obra_pfg_J = TearOff.Obra_pfg
				End If
				Return _Obra_pfg_J
			End Get
		End Property

		Public ReadOnly Property NumVend_pfg() As JoinCondition
			Get
				If _NumVend_pfg_J Is Nothing Then
					_NumVend_pfg_J = TearOff.NumVend_pfg
				End If
				Return _NumVend_pfg_J
			End Get
		End Property

		Public ReadOnly Property NumParc_pfg() As JoinCondition
			Get
				If _NumParc_pfg_J Is Nothing Then
					_NumParc_pfg_J = TearOff.NumParc_pfg
				End If
				Return _NumParc_pfg_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_pfg() As JoinCondition
			Get
				If _NumParcGer_pfg_J Is Nothing Then
					_NumParcGer_pfg_J = TearOff.NumParcGer_pfg
				End If
				Return _NumParcGer_pfg_J
			End Get
		End Property

		Public ReadOnly Property Tipo_pfg() As JoinCondition
			Get
				If _Tipo_pfg_J Is Nothing Then
					_Tipo_pfg_J = TearOff.Tipo_pfg
				End If
				Return _Tipo_pfg_J
			End Get
		End Property

		Public ReadOnly Property Competencia_pfg() As JoinCondition
			Get
				If _Competencia_pfg_J Is Nothing Then
					_Competencia_pfg_J = TearOff.Competencia_pfg
				End If
				Return _Competencia_pfg_J
			End Get
		End Property

		Public ReadOnly Property DataVcto_pfg() As JoinCondition
			Get
				If _DataVcto_pfg_J Is Nothing Then
					_DataVcto_pfg_J = TearOff.DataVcto_pfg
				End If
				Return _DataVcto_pfg_J
			End Get
		End Property

		Public ReadOnly Property ValorParc_pfg() As JoinCondition
			Get
				If _ValorParc_pfg_J Is Nothing Then
					_ValorParc_pfg_J = TearOff.ValorParc_pfg
				End If
				Return _ValorParc_pfg_J
			End Get
		End Property

		Public ReadOnly Property ValorFinAtual_pfg() As JoinCondition
			Get
				If _ValorFinAtual_pfg_J Is Nothing Then
					_ValorFinAtual_pfg_J = TearOff.ValorFinAtual_pfg
				End If
				Return _ValorFinAtual_pfg_J
			End Get
		End Property

		Public ReadOnly Property DataCad_pfg() As JoinCondition
			Get
				If _DataCad_pfg_J Is Nothing Then
					_DataCad_pfg_J = TearOff.DataCad_pfg
				End If
				Return _DataCad_pfg_J
			End Get
		End Property

		Public ReadOnly Property DataCalc_pfg() As JoinCondition
			Get
				If _DataCalc_pfg_J Is Nothing Then
					_DataCalc_pfg_J = TearOff.DataCalc_pfg
				End If
				Return _DataCalc_pfg_J
			End Get
		End Property

		Public ReadOnly Property IdParamVendaFin_pfg() As JoinCondition
			Get
				If _IdParamVendaFin_pfg_J Is Nothing Then
					_IdParamVendaFin_pfg_J = TearOff.IdParamVendaFin_pfg
				End If
				Return _IdParamVendaFin_pfg_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_pfg() As JoinCondition
			Get
				If _UsrCad_pfg_J Is Nothing Then
					_UsrCad_pfg_J = TearOff.UsrCad_pfg
				End If
				Return _UsrCad_pfg_J
			End Get
		End Property


		''' <summary>
		''' Per-wrapper caches of conditions held in the JoinParameter's dictionary.
		''' ClearJoinConditions resets them together with that dictionary.
		''' </summary>
		Private _Empresa_pfg_J As JoinCondition = Nothing
		Private _Obra_pfg_J As JoinCondition = Nothing
		Private _NumVend_pfg_J As JoinCondition = Nothing
		Private _NumParc_pfg_J As JoinCondition = Nothing
		Private _NumParcGer_pfg_J As JoinCondition = Nothing
		Private _Tipo_pfg_J As JoinCondition = Nothing
		Private _Competencia_pfg_J As JoinCondition = Nothing
		Private _DataVcto_pfg_J As JoinCondition = Nothing
		Private _ValorParc_pfg_J As JoinCondition = Nothing
		Private _ValorFinAtual_pfg_J As JoinCondition = Nothing
		Private _DataCad_pfg_J As JoinCondition = Nothing
		Private _DataCalc_pfg_J As JoinCondition = Nothing
		Private _IdParamVendaFin_pfg_J As JoinCondition = Nothing
		Private _UsrCad_pfg_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter behind this wrapper. Every condition and result column added here is
		''' stored in it, not in the JoinClause.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The list handed to Query.SetJoins by the entity's Joins property. It adds string indexing
	''' that returns a JoinClause wrapper.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Builds a new JoinClause around the stored JoinParameter on every read, so state cached
		''' in one wrapper is not seen through another.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Returns Nothing for an alias the list does not contain, so callers must
					' check the result before using it.
					return nothing
				End If
			End get
		End Property
		
	End Class
	
#End Region

End Class
