' Maps the DiarioEquipamento table onto an entity whose typed properties read and write the
' current row of a loaded record set. String forms of those properties turn null into empty text
' and back. Rows arrive through LoadAll, LoadByPrimaryKey or the dynamic query filled by the
' Where, Aggregate and Joins helpers, each created on first use and kept for the entity's
' lifetime. Insert, Alter, Delete and AddNew take a DiarioEquipamentoInfo, check its required
' fields, then call the base class, while the overridden builders supply the insert, update and
' delete commands. The order in CreateParameters and in GetPrimaryKeyFields must match the SQL
' those builders write.
Option Explicit On
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' This class maps to the SqlClient Table: DiarioEquipamento.
''' </summary>

Public MustInherit Class _DiarioEquipamento
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Field slots are per instance, so two entities never share them.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read. From then on the same WhereClause, and so the same
	''' cached where parameters, serve every query this entity builds.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Filled on the first read of Aggregate and kept afterwards, so aggregate parameters added
	''' earlier stay attached to the query until AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

#Region "Constructors"
	''' <summary>
	''' No rows are loaded here. Rows arrive later through LoadAll, LoadByPrimaryKey, AddNew or
	''' other loads done by the base class.
	''' </summary>
	Public Sub New()
		' This table name is used in every statement built in this class. Most statements wrap it
		' in brackets.
		Me.QuerySource = "DiarioEquipamento"
	End Sub
#End Region

#Region "Fields"
	''' <summary>
	''' Holds one Field slot per column, passed to GetField with the column name by each typed
	''' property.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing and is only used as the first argument to GetField, paired
		''' with the matching column name. What GetField keeps in it is decided by the base class.
		''' </summary>
		Public Property NumPatEqu_DiaEqu As UAUADODB.Field
		Public Property NumSeq_DiaEqu As UAUADODB.Field
		Public Property DataSaida_DiaEqu As UAUADODB.Field
		Public Property HorimetroSaida_DiaEqu As UAUADODB.Field
		Public Property DataRetorno_DiaEqu As UAUADODB.Field
		Public Property HorimetroRetorno_DiaEqu As UAUADODB.Field
		Public Property Origem_DiaEqu As UAUADODB.Field
		Public Property Destino_DiaEqu As UAUADODB.Field
		Public Property DescServ_DiaEqu As UAUADODB.Field
		Public Property CodOperador_DiaEqu As UAUADODB.Field
		Public Property UsrCad_DiaEqu As UAUADODB.Field
		Public Property DataCad_DiaEqu As UAUADODB.Field
		Public Property UsrAlt_DiaEqu As UAUADODB.Field
		Public Property DataAlt_DiaEqu As UAUADODB.Field
		Public Property AprovDesap_DiaEqu As UAUADODB.Field
		Public Property UsrAprov_DiaEqu As UAUADODB.Field
		Public Property DataAprov_DiaEqu As UAUADODB.Field
		Public Property EmpObrLotacao_DiaEqu As UAUADODB.Field
		Public Property CodObrLotacao_DiaEqu As UAUADODB.Field

	End Class
#End Region

#Region "AddNew() Override"

	''' <summary>
	''' Adds an empty row through the base class with no defaults set. The overload that takes an
	''' info object fills the row and validates it first.
	''' </summary>
	Public Overrides Sub AddNew()
		' The info-object overload calls MyBase.AddNew directly, so code placed in this override
		' runs only for callers of the parameterless AddNew. It does not run for rows added from
		' an info object.
		MyBase.AddNew()

	End Sub
#End Region

#Region "LoadAll"

	''' <summary>
	''' Loads every row of the table with no parameters and no filter. The result is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The parameter list is Nothing rather than an empty ListDictionary, so LoadFromSql
		' receives no parameters at all for this statement.
		Dim param As ListDictionary = Nothing

		' The query source is joined in without brackets here, unlike the key lookup and the
		' delete command. With the constructor's value the text is "SELECT * FROM
		' DiarioEquipamento".
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, param, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads the single row for the two key values. The parameter declarations come first, then the
	''' SELECT, and the key condition from GetWherePrimaryKey is appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumPatEqu_DiaEqu As Integer, ByVal NumSeq_DiaEqu As Integer) As Boolean

		' Keys of this dictionary are new Parameter objects from the shared Parameters properties,
		' and the values are the two key integers. The same dictionary feeds both the declaration
		' text and LoadFromSql.
		Dim parametros As ListDictionary = New ListDictionary()
		' Starts empty, so the SELECT built below ends in "WHERE " with nothing after it until the
		' key condition is fetched.
		Dim sqlwhere As String = ""

		' The parameters are added in key order, NumPatEqu_DiaEqu then NumSeq_DiaEqu, matching
		' GetPrimaryKeyFields.
		parametros.Add(_DiarioEquipamento.Parameters.NumPatEqu_DiaEqu, NumPatEqu_DiaEqu)
		parametros.Add(_DiarioEquipamento.Parameters.NumSeq_DiaEqu, NumSeq_DiaEqu)

		' The declaration text is placed at the very start of the statement, so whatever it
		' declares comes before the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' Because sqlwhere is still empty here, this line adds only "SELECT * FROM
		' [DiarioEquipamento] WHERE ". The actual condition joins the text in the return
		' statement.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlwhere

		' The key condition is appended after the declarations and the SELECT text, at the end of
		' the statement.
		sqlwhere = MyBase.GetWherePrimaryKey

		' Example: keys 10 and 3 travel as values in the dictionary and are never spliced into the
		' text. The final statement is the declarations, then the bracketed SELECT, then the key
		' condition, in that order.
		Return MyBase.LoadFromSql(sql + sqlwhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region


#Region "ColumnNames"

	''' <summary>
	''' These constants are the single source of column text for IsColumnNull, SetColumnNull,
	''' GetPrimaryKeyFields and the where, aggregate and join helpers. Each must equal the database
	''' column and the name passed to GetField in the matching property.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const NumPatEqu_DiaEqu As String = "NumPatEqu_DiaEqu"
		Public Const NumSeq_DiaEqu As String = "NumSeq_DiaEqu"
		Public Const DataSaida_DiaEqu As String = "DataSaida_DiaEqu"
		Public Const HorimetroSaida_DiaEqu As String = "HorimetroSaida_DiaEqu"
		Public Const DataRetorno_DiaEqu As String = "DataRetorno_DiaEqu"
		Public Const HorimetroRetorno_DiaEqu As String = "HorimetroRetorno_DiaEqu"
		Public Const Origem_DiaEqu As String = "Origem_DiaEqu"
		Public Const Destino_DiaEqu As String = "Destino_DiaEqu"
		Public Const DescServ_DiaEqu As String = "DescServ_DiaEqu"
		Public Const CodOperador_DiaEqu As String = "CodOperador_DiaEqu"
		Public Const UsrCad_DiaEqu As String = "UsrCad_DiaEqu"
		Public Const DataCad_DiaEqu As String = "DataCad_DiaEqu"
		Public Const UsrAlt_DiaEqu As String = "UsrAlt_DiaEqu"
		Public Const DataAlt_DiaEqu As String = "DataAlt_DiaEqu"
		Public Const AprovDesap_DiaEqu As String = "AprovDesap_DiaEqu"
		Public Const UsrAprov_DiaEqu As String = "UsrAprov_DiaEqu"
		Public Const DataAprov_DiaEqu As String = "DataAprov_DiaEqu"
		Public Const EmpObrLotacao_DiaEqu As String = "EmpObrLotacao_DiaEqu"
		Public Const CodObrLotacao_DiaEqu As String = "CodObrLotacao_DiaEqu"

	End Class

	''' <summary>
	''' COM callers cannot read the constants in ColumnNames, so this class exposes each one as a
	''' read-only property returning the same string.
	''' </summary>
	<ComClass()> _
	Public Class DiarioEquipamentoColumnNames

		''' <summary>
		''' Each getter forwards one ColumnNames constant, so the COM view returns exactly the same
		''' text. A column added to ColumnNames also needs a property here to be visible through
		''' COM.
		''' </summary>
		Public ReadOnly Property NumPatEqu_DiaEqu() As String
			Get
				Return ColumnNames.NumPatEqu_DiaEqu
			End Get
		End Property
		Public ReadOnly Property NumSeq_DiaEqu() As String
			Get
				Return ColumnNames.NumSeq_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DataSaida_DiaEqu() As String
			Get
				Return ColumnNames.DataSaida_DiaEqu
			End Get
		End Property
		Public ReadOnly Property HorimetroSaida_DiaEqu() As String
			Get
				Return ColumnNames.HorimetroSaida_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DataRetorno_DiaEqu() As String
			Get
				Return ColumnNames.DataRetorno_DiaEqu
			End Get
		End Property
		Public ReadOnly Property HorimetroRetorno_DiaEqu() As String
			Get
				Return ColumnNames.HorimetroRetorno_DiaEqu
			End Get
		End Property
		Public ReadOnly Property Origem_DiaEqu() As String
			Get
				Return ColumnNames.Origem_DiaEqu
			End Get
		End Property
		Public ReadOnly Property Destino_DiaEqu() As String
			Get
				Return ColumnNames.Destino_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DescServ_DiaEqu() As String
			Get
				Return ColumnNames.DescServ_DiaEqu
			End Get
		End Property
		Public ReadOnly Property CodOperador_DiaEqu() As String
			Get
				Return ColumnNames.CodOperador_DiaEqu
			End Get
		End Property
		Public ReadOnly Property UsrCad_DiaEqu() As String
			Get
				Return ColumnNames.UsrCad_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DataCad_DiaEqu() As String
			Get
				Return ColumnNames.DataCad_DiaEqu
			End Get
		End Property
		Public ReadOnly Property UsrAlt_DiaEqu() As String
			Get
				Return ColumnNames.UsrAlt_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DataAlt_DiaEqu() As String
			Get
				Return ColumnNames.DataAlt_DiaEqu
			End Get
		End Property
		Public ReadOnly Property AprovDesap_DiaEqu() As String
			Get
				Return ColumnNames.AprovDesap_DiaEqu
			End Get
		End Property
		Public ReadOnly Property UsrAprov_DiaEqu() As String
			Get
				Return ColumnNames.UsrAprov_DiaEqu
			End Get
		End Property
		Public ReadOnly Property DataAprov_DiaEqu() As String
			Get
				Return ColumnNames.DataAprov_DiaEqu
			End Get
		End Property
		Public ReadOnly Property EmpObrLotacao_DiaEqu() As String
			Get
				Return ColumnNames.EmpObrLotacao_DiaEqu
			End Get
		End Property
		Public ReadOnly Property CodObrLotacao_DiaEqu() As String
			Get
				Return ColumnNames.CodObrLotacao_DiaEqu
			End Get
		End Property

	End Class

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called. One instance then serves every later
	''' call on this entity.
	''' </summary>
	Private _columnNamesCom As DiarioEquipamentoColumnNames

	''' <summary>
	''' Creates the COM-facing name holder on first use and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As DiarioEquipamentoColumnNames

		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New DiarioEquipamentoColumnNames()
		End If

		Return _columnNamesCom

	End Function

#End Region

#Region "Properties"
	''' <summary>
	''' Typed properties act on whichever row is current in the loaded set. Moving the cursor with
	''' Item, Rewind or MoveNext changes what they read and which row they write.
	''' </summary>
	Public Overridable Property NumPatEqu_DiaEqu As Integer
		Get
			' The name passed to GetField must match the column constant. The typed getters and
			' setters rely on the base class for conversion and for how a null column reads.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPatEqu_DiaEqu, "NumPatEqu_DiaEqu"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPatEqu_DiaEqu, "NumPatEqu_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property NumSeq_DiaEqu As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_DiaEqu, "NumSeq_DiaEqu"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSeq_DiaEqu, "NumSeq_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' DateTime columns are read and written through GetDateTime and SetDateTime. The parameter for
	''' this column is declared as SqlDbType.DateTime with size 0.
	''' </summary>
	Public Overridable Property DataSaida_DiaEqu As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSaida_DiaEqu, "DataSaida_DiaEqu"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSaida_DiaEqu, "DataSaida_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' The hour-meter values are Double here and are bound as adDouble parameters, so property and
	''' parameter types agree for both the departure and the return reading.
	''' </summary>
	Public Overridable Property HorimetroSaida_DiaEqu As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.HorimetroSaida_DiaEqu, "HorimetroSaida_DiaEqu"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.HorimetroSaida_DiaEqu, "HorimetroSaida_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property DataRetorno_DiaEqu As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno_DiaEqu, "DataRetorno_DiaEqu"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno_DiaEqu, "DataRetorno_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property HorimetroRetorno_DiaEqu As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.HorimetroRetorno_DiaEqu, "HorimetroRetorno_DiaEqu"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.HorimetroRetorno_DiaEqu, "HorimetroRetorno_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' Origem and Destino share the 200-character parameter width, while DescServ below is bound
	''' with 255.
	''' </summary>
	Public Overridable Property Origem_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Origem_DiaEqu, "Origem_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Origem_DiaEqu, "Origem_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property Destino_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Destino_DiaEqu, "Destino_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Destino_DiaEqu, "Destino_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property DescServ_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescServ_DiaEqu, "DescServ_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.DescServ_DiaEqu, "DescServ_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' Integer property paired with an Int parameter. The name passed to GetField is the same text
	''' as ColumnNames.CodOperador_DiaEqu.
	''' </summary>
	Public Overridable Property CodOperador_DiaEqu As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodOperador_DiaEqu, "CodOperador_DiaEqu"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodOperador_DiaEqu, "CodOperador_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property UsrCad_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_DiaEqu, "UsrCad_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_DiaEqu, "UsrCad_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property DataCad_DiaEqu As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_DiaEqu, "DataCad_DiaEqu"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_DiaEqu, "DataCad_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property UsrAlt_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_DiaEqu, "UsrAlt_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_DiaEqu, "UsrAlt_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property DataAlt_DiaEqu As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_DiaEqu, "DataAlt_DiaEqu"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_DiaEqu, "DataAlt_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' Boolean property bound through a Bit parameter. The string form goes through
	''' GetBooleanAsString and SetBooleanAsString, so the base class decides which text is accepted.
	''' </summary>
	Public Overridable Property AprovDesap_DiaEqu As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AprovDesap_DiaEqu, "AprovDesap_DiaEqu"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AprovDesap_DiaEqu, "AprovDesap_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property UsrAprov_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_DiaEqu, "UsrAprov_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_DiaEqu, "UsrAprov_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property DataAprov_DiaEqu As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_DiaEqu, "DataAprov_DiaEqu"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_DiaEqu, "DataAprov_DiaEqu"), value)
		End Set
	End Property
	''' <summary>
	''' Short property over a SmallInt parameter, so values outside the Short range cannot be
	''' assigned through it in the first place.
	''' </summary>
	Public Overridable Property EmpObrLotacao_DiaEqu As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpObrLotacao_DiaEqu, "EmpObrLotacao_DiaEqu"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpObrLotacao_DiaEqu, "EmpObrLotacao_DiaEqu"), value)
		End Set
	End Property
	Public Overridable Property CodObrLotacao_DiaEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodObrLotacao_DiaEqu, "CodObrLotacao_DiaEqu"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodObrLotacao_DiaEqu, "CodObrLotacao_DiaEqu"), value)
		End Set
	End Property


#Region "String Properties"

	''' <summary>
	''' Each s_ property maps null to String.Empty and back, for callers that work only with text.
	''' </summary>
	Public Overridable Property s_NumPatEqu_DiaEqu As String
		Get
			' A null column is read as String.Empty, so the string form cannot tell null from an
			' empty value.
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.NumPatEqu_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPatEqu_DiaEqu, "NumPatEqu_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			' In Visual Basic, Nothing compares equal to String.Empty here, so assigning either
			' one sets the column to null. For text columns this also means an empty string cannot
			' be stored through the s_ property.
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.NumPatEqu_DiaEqu)
			Else
				' Non-empty text is converted by the base class and then stored through the typed
				' property, so a conversion failure surfaces here.
				Me.NumPatEqu_DiaEqu = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Key columns have string forms too. Assigning an empty string to s_NumSeq_DiaEqu sets a key
	''' column to null instead of rejecting the value.
	''' </summary>
	Public Overridable Property s_NumSeq_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.NumSeq_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_DiaEqu, "NumSeq_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.NumSeq_DiaEqu)
			Else
				Me.NumSeq_DiaEqu = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Date text is produced by GetDateTimeAsString and parsed by SetDateTimeAsString, so format
	''' and culture rules live in the base class, not in this property.
	''' </summary>
	Public Overridable Property s_DataSaida_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DataSaida_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSaida_DiaEqu, "DataSaida_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DataSaida_DiaEqu)
			Else
				Me.DataSaida_DiaEqu = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Number text for the hour meter goes through the base Double conversions. "0" stores zero,
	''' while only an empty string or Nothing stores null.
	''' </summary>
	Public Overridable Property s_HorimetroSaida_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.HorimetroSaida_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.HorimetroSaida_DiaEqu, "HorimetroSaida_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.HorimetroSaida_DiaEqu)
			Else
				Me.HorimetroSaida_DiaEqu = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataRetorno_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DataRetorno_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno_DiaEqu, "DataRetorno_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DataRetorno_DiaEqu)
			Else
				Me.DataRetorno_DiaEqu = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_HorimetroRetorno_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.HorimetroRetorno_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.HorimetroRetorno_DiaEqu, "HorimetroRetorno_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.HorimetroRetorno_DiaEqu)
			Else
				Me.HorimetroRetorno_DiaEqu = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' For text columns the s_ form differs from the typed property only in the empty case: the
	''' getter maps null to empty and the setter maps empty to null.
	''' </summary>
	Public Overridable Property s_Origem_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.Origem_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Origem_DiaEqu, "Origem_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.Origem_DiaEqu)
			Else
				Me.Origem_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Destino_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.Destino_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Destino_DiaEqu, "Destino_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.Destino_DiaEqu)
			Else
				Me.Destino_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DescServ_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DescServ_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescServ_DiaEqu, "DescServ_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DescServ_DiaEqu)
			Else
				Me.DescServ_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Reading this back after assigning "" returns String.Empty because the column is now null.
	''' Reading after "0" returns the base class's text for zero.
	''' </summary>
	Public Overridable Property s_CodOperador_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.CodOperador_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodOperador_DiaEqu, "CodOperador_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.CodOperador_DiaEqu)
			Else
				Me.CodOperador_DiaEqu = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCad_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.UsrCad_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_DiaEqu, "UsrCad_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.UsrCad_DiaEqu)
			Else
				Me.UsrCad_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataCad_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DataCad_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_DiaEqu, "DataCad_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DataCad_DiaEqu)
			Else
				Me.DataCad_DiaEqu = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.UsrAlt_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_DiaEqu, "UsrAlt_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.UsrAlt_DiaEqu)
			Else
				Me.UsrAlt_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAlt_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DataAlt_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_DiaEqu, "DataAlt_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DataAlt_DiaEqu)
			Else
				Me.DataAlt_DiaEqu = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' An empty string sets the approval flag to null, which the typed Boolean property cannot
	''' express on its own.
	''' </summary>
	Public Overridable Property s_AprovDesap_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.AprovDesap_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AprovDesap_DiaEqu, "AprovDesap_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.AprovDesap_DiaEqu)
			Else
				Me.AprovDesap_DiaEqu = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAprov_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.UsrAprov_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_DiaEqu, "UsrAprov_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.UsrAprov_DiaEqu)
			Else
				Me.UsrAprov_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAprov_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.DataAprov_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_DiaEqu, "DataAprov_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.DataAprov_DiaEqu)
			Else
				Me.DataAprov_DiaEqu = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' SetShortAsString converts the text to a Short before the typed setter runs, so the setter
	''' only ever receives a converted value.
	''' </summary>
	Public Overridable Property s_EmpObrLotacao_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.EmpObrLotacao_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpObrLotacao_DiaEqu, "EmpObrLotacao_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.EmpObrLotacao_DiaEqu)
			Else
				Me.EmpObrLotacao_DiaEqu = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Non-empty text goes through SetStringAsString and then the typed setter. The 5-character
	''' width of the matching parameter is not compared against the text at this point.
	''' </summary>
	Public Overridable Property s_CodObrLotacao_DiaEqu As String
		Get
			If Me.IsColumnNull(_DiarioEquipamento.ColumnNames.CodObrLotacao_DiaEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObrLotacao_DiaEqu, "CodObrLotacao_DiaEqu"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_DiarioEquipamento.ColumnNames.CodObrLotacao_DiaEqu)
			Else
				Me.CodObrLotacao_DiaEqu = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#End Region

#Region "Where and Aggregate Properties"

	''' <summary>
	''' Created on first use and bound to this entity. Conditions added through it stay in the query
	''' until WhereClauseReset.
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
	''' Created on first use and bound to this entity, like Where. AggregateClauseReset is the only
	''' way to clear what it has added.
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

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column plus the entity whose Query receives them.
	''' Instances are obtained through the entity's Where property, which creates one per entity.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Afterwards only the entity's Query is used, so any BusinessEntity is accepted here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Builds where parameters without caching them. It reaches the entity through the private
		''' _entity of the WhereClause it was given, which a nested class may read.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumPatEqu_DiaEqu() As WhereParameter
				Get
					' Every read of a tear-off property builds a new WhereParameter and adds it to
					' the entity's query. Reading TearOff.X twice adds two conditions on X. The
					' cached properties on WhereClause go through here only once per reset.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPatEqu_DiaEqu, Parameters.NumPatEqu_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeq_DiaEqu() As WhereParameter
				Get
					' Each WhereParameter pairs the column constant with a newly built Parameter
					' named "@" plus the column, and starts with the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_DiaEqu, Parameters.NumSeq_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSaida_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSaida_DiaEqu, Parameters.DataSaida_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorimetroSaida_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HorimetroSaida_DiaEqu, Parameters.HorimetroSaida_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno_DiaEqu, Parameters.DataRetorno_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorimetroRetorno_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HorimetroRetorno_DiaEqu, Parameters.HorimetroRetorno_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_DiaEqu, Parameters.Origem_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Destino_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Destino_DiaEqu, Parameters.Destino_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescServ_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescServ_DiaEqu, Parameters.DescServ_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOperador_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOperador_DiaEqu, Parameters.CodOperador_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_DiaEqu, Parameters.UsrCad_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_DiaEqu, Parameters.DataCad_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_DiaEqu, Parameters.UsrAlt_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_DiaEqu, Parameters.DataAlt_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AprovDesap_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AprovDesap_DiaEqu, Parameters.AprovDesap_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_DiaEqu, Parameters.UsrAprov_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_DiaEqu, Parameters.DataAprov_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpObrLotacao_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpObrLotacao_DiaEqu, Parameters.EmpObrLotacao_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObrLotacao_DiaEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObrLotacao_DiaEqu, Parameters.CodObrLotacao_DiaEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. Every tear-off property goes through it to reach the
			''' same entity query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region	' TearOff's

#Region "TearOff's"

		''' <summary>
		''' One tear-off per clause, created on first use. Its properties add a condition on every
		''' read, so callers normally go through the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
#End Region 	' TearOff's

		Public ReadOnly Property NumPatEqu_DiaEqu() As WhereParameter
			Get
				' Only the first read goes through TearOff, so only the first read adds a
				' condition to the query. Later reads return the same parameter until
				' WhereClauseReset clears it.
				If _NumPatEqu_DiaEqu_W Is Nothing Then
					_NumPatEqu_DiaEqu_W = TearOff.NumPatEqu_DiaEqu
				End If
				Return _NumPatEqu_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property NumSeq_DiaEqu() As WhereParameter
			Get
				If _NumSeq_DiaEqu_W Is Nothing Then
					_NumSeq_DiaEqu_W = TearOff.NumSeq_DiaEqu
				End If
				Return _NumSeq_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DataSaida_DiaEqu() As WhereParameter
			Get
				If _DataSaida_DiaEqu_W Is Nothing Then
					_DataSaida_DiaEqu_W = TearOff.DataSaida_DiaEqu
				End If
				Return _DataSaida_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property HorimetroSaida_DiaEqu() As WhereParameter
			Get
				If _HorimetroSaida_DiaEqu_W Is Nothing Then
					_HorimetroSaida_DiaEqu_W = TearOff.HorimetroSaida_DiaEqu
				End If
				Return _HorimetroSaida_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DataRetorno_DiaEqu() As WhereParameter
			Get
				If _DataRetorno_DiaEqu_W Is Nothing Then
					_DataRetorno_DiaEqu_W = TearOff.DataRetorno_DiaEqu
				End If
				Return _DataRetorno_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property HorimetroRetorno_DiaEqu() As WhereParameter
			Get
				If _HorimetroRetorno_DiaEqu_W Is Nothing Then
					_HorimetroRetorno_DiaEqu_W = TearOff.HorimetroRetorno_DiaEqu
				End If
				Return _HorimetroRetorno_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property Origem_DiaEqu() As WhereParameter
			Get
				If _Origem_DiaEqu_W Is Nothing Then
					_Origem_DiaEqu_W = TearOff.Origem_DiaEqu
				End If
				Return _Origem_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property Destino_DiaEqu() As WhereParameter
			Get
				If _Destino_DiaEqu_W Is Nothing Then
					_Destino_DiaEqu_W = TearOff.Destino_DiaEqu
				End If
				Return _Destino_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DescServ_DiaEqu() As WhereParameter
			Get
				If _DescServ_DiaEqu_W Is Nothing Then
					_DescServ_DiaEqu_W = TearOff.DescServ_DiaEqu
				End If
				Return _DescServ_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property CodOperador_DiaEqu() As WhereParameter
			Get
				If _CodOperador_DiaEqu_W Is Nothing Then
					_CodOperador_DiaEqu_W = TearOff.CodOperador_DiaEqu
				End If
				Return _CodOperador_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property UsrCad_DiaEqu() As WhereParameter
			Get
				If _UsrCad_DiaEqu_W Is Nothing Then
					_UsrCad_DiaEqu_W = TearOff.UsrCad_DiaEqu
				End If
				Return _UsrCad_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DataCad_DiaEqu() As WhereParameter
			Get
				If _DataCad_DiaEqu_W Is Nothing Then
					_DataCad_DiaEqu_W = TearOff.DataCad_DiaEqu
				End If
				Return _DataCad_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property UsrAlt_DiaEqu() As WhereParameter
			Get
				If _UsrAlt_DiaEqu_W Is Nothing Then
					_UsrAlt_DiaEqu_W = TearOff.UsrAlt_DiaEqu
				End If
				Return _UsrAlt_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DataAlt_DiaEqu() As WhereParameter
			Get
				If _DataAlt_DiaEqu_W Is Nothing Then
					_DataAlt_DiaEqu_W = TearOff.DataAlt_DiaEqu
				End If
				Return _DataAlt_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property AprovDesap_DiaEqu() As WhereParameter
			Get
				If _AprovDesap_DiaEqu_W Is Nothing Then
					_AprovDesap_DiaEqu_W = TearOff.AprovDesap_DiaEqu
				End If
				Return _AprovDesap_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property UsrAprov_DiaEqu() As WhereParameter
			Get
				If _UsrAprov_DiaEqu_W Is Nothing Then
					_UsrAprov_DiaEqu_W = TearOff.UsrAprov_DiaEqu
				End If
				Return _UsrAprov_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property DataAprov_DiaEqu() As WhereParameter
			Get
				If _DataAprov_DiaEqu_W Is Nothing Then
					_DataAprov_DiaEqu_W = TearOff.DataAprov_DiaEqu
				End If
				Return _DataAprov_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property EmpObrLotacao_DiaEqu() As WhereParameter
			Get
				If _EmpObrLotacao_DiaEqu_W Is Nothing Then
					_EmpObrLotacao_DiaEqu_W = TearOff.EmpObrLotacao_DiaEqu
				End If
				Return _EmpObrLotacao_DiaEqu_W
			End Get
		End Property
		Public ReadOnly Property CodObrLotacao_DiaEqu() As WhereParameter
			Get
				If _CodObrLotacao_DiaEqu_W Is Nothing Then
					_CodObrLotacao_DiaEqu_W = TearOff.CodObrLotacao_DiaEqu
				End If
				Return _CodObrLotacao_DiaEqu_W
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old conditions
		''' in the query. Flushing only the query would leave the properties returning parameters
		''' the query no longer holds, and they would never be re-added.
		''' </summary>
		Public Sub WhereClauseReset()

			' Setting a field to Nothing makes the next read of that cached property call the
			' tear-off again, which adds a fresh parameter to the query after the flush below.
			_NumPatEqu_DiaEqu_W = Nothing
			_NumSeq_DiaEqu_W = Nothing
			_DataSaida_DiaEqu_W = Nothing
			_HorimetroSaida_DiaEqu_W = Nothing
			_DataRetorno_DiaEqu_W = Nothing
			_HorimetroRetorno_DiaEqu_W = Nothing
			_Origem_DiaEqu_W = Nothing
			_Destino_DiaEqu_W = Nothing
			_DescServ_DiaEqu_W = Nothing
			_CodOperador_DiaEqu_W = Nothing
			_UsrCad_DiaEqu_W = Nothing
			_DataCad_DiaEqu_W = Nothing
			_UsrAlt_DiaEqu_W = Nothing
			_DataAlt_DiaEqu_W = Nothing
			_AprovDesap_DiaEqu_W = Nothing
			_UsrAprov_DiaEqu_W = Nothing
			_DataAprov_DiaEqu_W = Nothing
			_EmpObrLotacao_DiaEqu_W = Nothing
			_CodObrLotacao_DiaEqu_W = Nothing
			' Where parameters added through TearOff directly are held by no field here, so this
			' call is the only step of the reset that reaches them.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' One slot per column. Nothing means this column has had no where parameter from the
		''' cached properties since the last reset.
		''' </summary>
		Private _NumPatEqu_DiaEqu_W As WhereParameter = Nothing
		Private _NumSeq_DiaEqu_W As WhereParameter = Nothing
		Private _DataSaida_DiaEqu_W As WhereParameter = Nothing
		Private _HorimetroSaida_DiaEqu_W As WhereParameter = Nothing
		Private _DataRetorno_DiaEqu_W As WhereParameter = Nothing
		Private _HorimetroRetorno_DiaEqu_W As WhereParameter = Nothing
		Private _Origem_DiaEqu_W As WhereParameter = Nothing
		Private _Destino_DiaEqu_W As WhereParameter = Nothing
		Private _DescServ_DiaEqu_W As WhereParameter = Nothing
		Private _CodOperador_DiaEqu_W As WhereParameter = Nothing
		Private _UsrCad_DiaEqu_W As WhereParameter = Nothing
		Private _DataCad_DiaEqu_W As WhereParameter = Nothing
		Private _UsrAlt_DiaEqu_W As WhereParameter = Nothing
		Private _DataAlt_DiaEqu_W As WhereParameter = Nothing
		Private _AprovDesap_DiaEqu_W As WhereParameter = Nothing
		Private _UsrAprov_DiaEqu_W As WhereParameter = Nothing
		Private _DataAprov_DiaEqu_W As WhereParameter = Nothing
		Private _EmpObrLotacao_DiaEqu_W As WhereParameter = Nothing
		Private _CodObrLotacao_DiaEqu_W As WhereParameter = Nothing
		''' <summary>
		''' Set in the constructor and never reassigned, so every tear-off read and every reset acts
		''' on the same entity.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	' WhereClause
#End Region	' Where clause

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates: one cached AggregateParameter per column, bound to the
	''' entity passed in and reached through the entity's Aggregate property.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
			''' <summary>
			''' Keeps the owning clause so each property can reach _entity.Query through it.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumPatEqu_DiaEqu() As AggregateParameter
				Get
					' Same pattern as the where tear-offs: each read adds another
					' AggregateParameter to the query. The cached properties of AggregateClause
					' below add each column at most once per reset.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPatEqu_DiaEqu, Parameters.NumPatEqu_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeq_DiaEqu() As AggregateParameter
				Get
					' The local is named where but holds an AggregateParameter. It is built from
					' the column constant and a newly created Parameter, with no operand argument.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_DiaEqu, Parameters.NumSeq_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSaida_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSaida_DiaEqu, Parameters.DataSaida_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorimetroSaida_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HorimetroSaida_DiaEqu, Parameters.HorimetroSaida_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno_DiaEqu, Parameters.DataRetorno_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorimetroRetorno_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HorimetroRetorno_DiaEqu, Parameters.HorimetroRetorno_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_DiaEqu, Parameters.Origem_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Destino_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Destino_DiaEqu, Parameters.Destino_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescServ_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescServ_DiaEqu, Parameters.DescServ_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOperador_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOperador_DiaEqu, Parameters.CodOperador_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_DiaEqu, Parameters.UsrCad_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_DiaEqu, Parameters.DataCad_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_DiaEqu, Parameters.UsrAlt_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_DiaEqu, Parameters.DataAlt_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AprovDesap_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AprovDesap_DiaEqu, Parameters.AprovDesap_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_DiaEqu, Parameters.UsrAprov_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_DiaEqu, Parameters.DataAprov_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpObrLotacao_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpObrLotacao_DiaEqu, Parameters.EmpObrLotacao_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObrLotacao_DiaEqu() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObrLotacao_DiaEqu, Parameters.CodObrLotacao_DiaEqu)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never replaced.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region	' AggregateParameter TearOff's

		''' <summary>
		''' One aggregate tear-off per clause, created on first use. Its properties add a parameter
		''' on every read, unlike the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The first read adds this column's aggregate parameter through TearOff. Later reads
		''' return the same object until AggregateClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property NumPatEqu_DiaEqu() As AggregateParameter
			Get
				If _NumPatEqu_DiaEqu_W Is Nothing Then
					_NumPatEqu_DiaEqu_W = TearOff.NumPatEqu_DiaEqu
				End If
				Return _NumPatEqu_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property NumSeq_DiaEqu() As AggregateParameter
			Get
				If _NumSeq_DiaEqu_W Is Nothing Then
					_NumSeq_DiaEqu_W = TearOff.NumSeq_DiaEqu
				End If
				Return _NumSeq_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DataSaida_DiaEqu() As AggregateParameter
			Get
				If _DataSaida_DiaEqu_W Is Nothing Then
					_DataSaida_DiaEqu_W = TearOff.DataSaida_DiaEqu
				End If
				Return _DataSaida_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property HorimetroSaida_DiaEqu() As AggregateParameter
			Get
				If _HorimetroSaida_DiaEqu_W Is Nothing Then
					_HorimetroSaida_DiaEqu_W = TearOff.HorimetroSaida_DiaEqu
				End If
				Return _HorimetroSaida_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno_DiaEqu() As AggregateParameter
			Get
				If _DataRetorno_DiaEqu_W Is Nothing Then
					_DataRetorno_DiaEqu_W = TearOff.DataRetorno_DiaEqu
				End If
				Return _DataRetorno_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property HorimetroRetorno_DiaEqu() As AggregateParameter
			Get
				If _HorimetroRetorno_DiaEqu_W Is Nothing Then
					_HorimetroRetorno_DiaEqu_W = TearOff.HorimetroRetorno_DiaEqu
				End If
				Return _HorimetroRetorno_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property Origem_DiaEqu() As AggregateParameter
			Get
				If _Origem_DiaEqu_W Is Nothing Then
					_Origem_DiaEqu_W = TearOff.Origem_DiaEqu
				End If
				Return _Origem_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property Destino_DiaEqu() As AggregateParameter
			Get
				If _Destino_DiaEqu_W Is Nothing Then
					_Destino_DiaEqu_W = TearOff.Destino_DiaEqu
				End If
				Return _Destino_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DescServ_DiaEqu() As AggregateParameter
			Get
				If _DescServ_DiaEqu_W Is Nothing Then
					_DescServ_DiaEqu_W = TearOff.DescServ_DiaEqu
				End If
				Return _DescServ_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property CodOperador_DiaEqu() As AggregateParameter
			Get
				If _CodOperador_DiaEqu_W Is Nothing Then
					_CodOperador_DiaEqu_W = TearOff.CodOperador_DiaEqu
				End If
				Return _CodOperador_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_DiaEqu() As AggregateParameter
			Get
				If _UsrCad_DiaEqu_W Is Nothing Then
					_UsrCad_DiaEqu_W = TearOff.UsrCad_DiaEqu
				End If
				Return _UsrCad_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DataCad_DiaEqu() As AggregateParameter
			Get
				If _DataCad_DiaEqu_W Is Nothing Then
					_DataCad_DiaEqu_W = TearOff.DataCad_DiaEqu
				End If
				Return _DataCad_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_DiaEqu() As AggregateParameter
			Get
				If _UsrAlt_DiaEqu_W Is Nothing Then
					_UsrAlt_DiaEqu_W = TearOff.UsrAlt_DiaEqu
				End If
				Return _UsrAlt_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_DiaEqu() As AggregateParameter
			Get
				If _DataAlt_DiaEqu_W Is Nothing Then
					_DataAlt_DiaEqu_W = TearOff.DataAlt_DiaEqu
				End If
				Return _DataAlt_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property AprovDesap_DiaEqu() As AggregateParameter
			Get
				If _AprovDesap_DiaEqu_W Is Nothing Then
					_AprovDesap_DiaEqu_W = TearOff.AprovDesap_DiaEqu
				End If
				Return _AprovDesap_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_DiaEqu() As AggregateParameter
			Get
				If _UsrAprov_DiaEqu_W Is Nothing Then
					_UsrAprov_DiaEqu_W = TearOff.UsrAprov_DiaEqu
				End If
				Return _UsrAprov_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_DiaEqu() As AggregateParameter
			Get
				If _DataAprov_DiaEqu_W Is Nothing Then
					_DataAprov_DiaEqu_W = TearOff.DataAprov_DiaEqu
				End If
				Return _DataAprov_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property EmpObrLotacao_DiaEqu() As AggregateParameter
			Get
				If _EmpObrLotacao_DiaEqu_W Is Nothing Then
					_EmpObrLotacao_DiaEqu_W = TearOff.EmpObrLotacao_DiaEqu
				End If
				Return _EmpObrLotacao_DiaEqu_W
			End Get
		End Property

		Public ReadOnly Property CodObrLotacao_DiaEqu() As AggregateParameter
			Get
				If _CodObrLotacao_DiaEqu_W Is Nothing Then
					_CodObrLotacao_DiaEqu_W = TearOff.CodObrLotacao_DiaEqu
				End If
				Return _CodObrLotacao_DiaEqu_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing a field lets the next read of that property add a new aggregate parameter
			' through the tear-off.
			_NumPatEqu_DiaEqu_W = Nothing
			_NumSeq_DiaEqu_W = Nothing
			_DataSaida_DiaEqu_W = Nothing
			_HorimetroSaida_DiaEqu_W = Nothing
			_DataRetorno_DiaEqu_W = Nothing
			_HorimetroRetorno_DiaEqu_W = Nothing
			_Origem_DiaEqu_W = Nothing
			_Destino_DiaEqu_W = Nothing
			_DescServ_DiaEqu_W = Nothing
			_CodOperador_DiaEqu_W = Nothing
			_UsrCad_DiaEqu_W = Nothing
			_DataCad_DiaEqu_W = Nothing
			_UsrAlt_DiaEqu_W = Nothing
			_DataAlt_DiaEqu_W = Nothing
			_AprovDesap_DiaEqu_W = Nothing
			_UsrAprov_DiaEqu_W = Nothing
			_DataAprov_DiaEqu_W = Nothing
			_EmpObrLotacao_DiaEqu_W = Nothing
			_CodObrLotacao_DiaEqu_W = Nothing
			' Aggregate parameters added straight through TearOff are held by no field here, so
			' this flush is the only part of the reset that reaches them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' One slot per column, with the same layout as the where clause fields but holding
		''' AggregateParameter objects.
		''' </summary>
		Private _NumPatEqu_DiaEqu_W As AggregateParameter = Nothing
		Private _NumSeq_DiaEqu_W As AggregateParameter = Nothing
		Private _DataSaida_DiaEqu_W As AggregateParameter = Nothing
		Private _HorimetroSaida_DiaEqu_W As AggregateParameter = Nothing
		Private _DataRetorno_DiaEqu_W As AggregateParameter = Nothing
		Private _HorimetroRetorno_DiaEqu_W As AggregateParameter = Nothing
		Private _Origem_DiaEqu_W As AggregateParameter = Nothing
		Private _Destino_DiaEqu_W As AggregateParameter = Nothing
		Private _DescServ_DiaEqu_W As AggregateParameter = Nothing
		Private _CodOperador_DiaEqu_W As AggregateParameter = Nothing
		Private _UsrCad_DiaEqu_W As AggregateParameter = Nothing
		Private _DataCad_DiaEqu_W As AggregateParameter = Nothing
		Private _UsrAlt_DiaEqu_W As AggregateParameter = Nothing
		Private _DataAlt_DiaEqu_W As AggregateParameter = Nothing
		Private _AprovDesap_DiaEqu_W As AggregateParameter = Nothing
		Private _UsrAprov_DiaEqu_W As AggregateParameter = Nothing
		Private _DataAprov_DiaEqu_W As AggregateParameter = Nothing
		Private _EmpObrLotacao_DiaEqu_W As AggregateParameter = Nothing
		Private _CodObrLotacao_DiaEqu_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity

	End Class
#End Region	' Aggregate Clause

	''' <summary>
	''' A new command is built on each call. Its parameters come from CreateParameters and its
	''' column list from their names, so the INSERT always covers exactly the columns
	''' CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' The command is created here without a connection, and this method does not set one.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim sqlCamposInsert As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim sqlParamInsert As System.Text.StringBuilder = New System.Text.StringBuilder

		' All three commands are plain text with positional parameters and no stored procedure.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The loop visits parameters in append order, which is the order set by CreateParameters.
		For Each param As UAUADODB.Parameter In cmd.Parameters

			' Example: the parameter "@DataSaida_DiaEqu" adds "[DataSaida_DiaEqu]," to the column
			' list and "?," to the placeholder list in the same pass.
			sqlCamposInsert.Append("[")
			' Each inserted column name is the parameter name with "@" removed. Renaming a
			' parameter in Parameters therefore renames the column written by the INSERT.
			sqlCamposInsert.Append(param.Name.Replace("@", ""))
			sqlCamposInsert.Append("],")

			' Placeholders are a plain "?" with no name, so values bind by their position in the
			' parameter collection.
			sqlParamInsert.Append("?,")

		Next

		' The column list and the "?" list come from the same loop over the same collection, so
		' column N always lines up with placeholder N. ToString(0, Length - 1) drops the trailing
		' comma from each. With only the two key parameters this would give
		' "([NumPatEqu_DiaEqu],[NumSeq_DiaEqu]) VALUES (?,?)". CreateParameters always appends
		' nineteen parameters, so neither builder is ever empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCamposInsert.ToString(0, sqlCamposInsert.Length - 1), _
		sqlParamInsert.ToString(0, sqlParamInsert.Length - 1))

		' The command is returned with its parameters appended, but this method assigns no
		' parameter values.
		Return cmd

	End Function

	''' <summary>
	''' Shares CreateParameters with the insert builder, so adding a column there changes both
	''' commands at once.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The parameter collection is filled before GetSQLUpdate is called because the update text
		' is generated from it.
		Me.CreateParameters(cmd)

		' The update text is built by the base class from the same parameter collection, so it
		' follows the order set by CreateParameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Unlike the insert and update builders, this one does not call CreateParameters. The command
	''' holds only the two key parameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlDelete As System.Text.StringBuilder = New System.Text.StringBuilder

		' Command and CommandClass resolve through the UAUADODB import to the same types that the
		' other builders name in full.
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		' NumPatEqu_DiaEqu must come before NumSeq_DiaEqu to match the order of
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.NumPatEqu_DiaEqu)
		cmd.Parameters.Append(Parameters.NumSeq_DiaEqu)

		' The declaration text from CriaDeclaracaoParametros goes first, then the DELETE statement
		' with the key condition. Only the two key parameters are appended, in key order, so the
		' other columns of the info object are not needed to delete a row.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' With the constructor's query source, the statement reads as the declarations, then
		' "DELETE FROM [DiarioEquipamento] WHERE ", then the key condition from
		' GetWherePrimaryKey.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The append order here sets the order of the positional "?" placeholders in the INSERT and of
	''' the collection passed to GetSQLUpdate. Values are bound by position, so a column must be
	''' added or moved here in step with its value. Every column is appended, including the nullable
	''' ones.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Key columns come first, in the same order as GetPrimaryKeyFields. The rest follow the
		' order of ColumnNames, for nineteen parameters in all.
		cmd.Parameters.Append(Parameters.NumPatEqu_DiaEqu)
		cmd.Parameters.Append(Parameters.NumSeq_DiaEqu)
		cmd.Parameters.Append(Parameters.DataSaida_DiaEqu)
		cmd.Parameters.Append(Parameters.HorimetroSaida_DiaEqu)
		cmd.Parameters.Append(Parameters.DataRetorno_DiaEqu)
		cmd.Parameters.Append(Parameters.HorimetroRetorno_DiaEqu)
		cmd.Parameters.Append(Parameters.Origem_DiaEqu)
		cmd.Parameters.Append(Parameters.Destino_DiaEqu)
		cmd.Parameters.Append(Parameters.DescServ_DiaEqu)
		cmd.Parameters.Append(Parameters.CodOperador_DiaEqu)
		cmd.Parameters.Append(Parameters.UsrCad_DiaEqu)
		cmd.Parameters.Append(Parameters.DataCad_DiaEqu)
		cmd.Parameters.Append(Parameters.UsrAlt_DiaEqu)
		cmd.Parameters.Append(Parameters.DataAlt_DiaEqu)
		cmd.Parameters.Append(Parameters.AprovDesap_DiaEqu)
		cmd.Parameters.Append(Parameters.UsrAprov_DiaEqu)
		cmd.Parameters.Append(Parameters.DataAprov_DiaEqu)
		cmd.Parameters.Append(Parameters.EmpObrLotacao_DiaEqu)
		cmd.Parameters.Append(Parameters.CodObrLotacao_DiaEqu)

	End Sub

	''' <summary>
	''' A new array is returned on each call, so a caller that changes it does not affect later
	''' calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' In Visual Basic the bound is the upper index, so this array holds two elements, indexes
		' 0 and 1. The key columns are listed in the same order as the key parameters in
		' GetDeleteCommand and LoadByPrimaryKey.
		Dim retorno As String() = New String(1) {}

		retorno(0) = ColumnNames.NumPatEqu_DiaEqu
		retorno(1) = ColumnNames.NumSeq_DiaEqu

		' Example: the result is {"NumPatEqu_DiaEqu", "NumSeq_DiaEqu"}, with length 2.
		Return retorno

	End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 3
	''' rewinds and calls MoveNext three times, landing on the fourth row. Any Index at or above
	''' RowCount steps RowCount - 1 times, leaving the cursor on the last row. Zero or a
	''' negative Index leaves it on the first row. Cost grows linearly with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Shared by both loops below. Its value after either loop is not used.
		Dim Counter As Integer

		' Handles the out-of-range case before the general loop, so the loop below never steps
		' further than RowCount.
		If Index >= Me.RowCount Then

			' Example: RowCount 5 and Index 9 loop Counter from 0 to 3, which is four MoveNext
			' calls, ending on the fifth and last row. With RowCount 0 even Index 0 enters this
			' branch; the loop from 0 to -2 does not run, so only Rewind happens.
			Me.Rewind()

			For Counter = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub

		End If

		' Negative values take the same path as zero, and no exception is raised for them.
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()

		' The bound Index - 1 gives exactly Index steps. Index 1 runs Counter 0 only and lands on
		' the second row.
		For Counter = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

#Region "Parameters"
	''' <summary>
	''' Each property creates a new UAUADODB.Parameter named with the column name prefixed by "@".
	''' The properties are Shared so the builders, where helpers and key lookups can call them
	''' without an entity.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each read calls CriaADODBAParameter again rather than returning a stored object.
		''' Appending the same property to several commands builds a separate parameter for each.
		''' </summary>
		Public Shared ReadOnly Property NumPatEqu_DiaEqu() As UAUADODB.Parameter
			Get
				' The text after "@" must equal the column name, because the INSERT builder and
				' AddJoinCondition derive column names by removing the "@". Fixed-width types such
				' as Int, DateTime, Bit and SmallInt are given size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumPatEqu_DiaEqu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumSeq_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_DiaEqu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataSaida_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataSaida_DiaEqu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HorimetroSaida_DiaEqu() As UAUADODB.Parameter
			Get
				' The two hour-meter parameters are built from an ADO data type with 18 and 6,
				' unlike the others, which use a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@HorimetroSaida_DiaEqu", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property DataRetorno_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno_DiaEqu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HorimetroRetorno_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HorimetroRetorno_DiaEqu", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Origem_DiaEqu() As UAUADODB.Parameter
			Get
				' The VarChar widths here are the only length information in this class. The typed
				' and string properties do not compare text against them.
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_DiaEqu", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property
		Public Shared ReadOnly Property Destino_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Destino_DiaEqu", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property
		Public Shared ReadOnly Property DescServ_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescServ_DiaEqu", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property CodOperador_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodOperador_DiaEqu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_DiaEqu() As UAUADODB.Parameter
			Get
				' The three user-code parameters, UsrCad, UsrAlt and UsrAprov, share the width of
				' 8; keep them in step with one another.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_DiaEqu", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_DiaEqu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_DiaEqu", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_DiaEqu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property AprovDesap_DiaEqu() As UAUADODB.Parameter
			Get
				' Bit matches the Boolean property, and no width is given.
				Return UAUADODBUtil.CriaADODBAParameter("@AprovDesap_DiaEqu", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAprov_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_DiaEqu", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAprov_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_DiaEqu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpObrLotacao_DiaEqu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpObrLotacao_DiaEqu", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodObrLotacao_DiaEqu() As UAUADODB.Parameter
			Get
				' This code is at most 5 characters wide, and the company code beside it is a
				' SmallInt, matching the Short property.
				Return UAUADODBUtil.CriaADODBAParameter("@CodObrLotacao_DiaEqu", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. The conditions live in that JoinParameter; this
	''' wrapper only caches condition objects and a tear-off for it.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause


		''' <summary>
		''' The wrapper keeps no other state, so two wrappers over the same JoinParameter see the
		''' same conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Forwarded unchanged to the JoinParameter. The column name is not checked against
		''' ColumnNames here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes result columns only; join conditions stay in place.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary in the JoinParameter and sets the cached condition fields of this
		''' JoinClause instance back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' After the clear, the next read of a cached property goes through the tear-off again,
			' finds no key and creates a new condition.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumPatEqu_DiaEqu_J = Nothing
			Me._NumSeq_DiaEqu_J = Nothing
			Me._DataSaida_DiaEqu_J = Nothing
			Me._HorimetroSaida_DiaEqu_J = Nothing
			Me._DataRetorno_DiaEqu_J = Nothing
			Me._HorimetroRetorno_DiaEqu_J = Nothing
			Me._Origem_DiaEqu_J = Nothing
			Me._Destino_DiaEqu_J = Nothing
			Me._DescServ_DiaEqu_J = Nothing
			Me._CodOperador_DiaEqu_J = Nothing
			Me._UsrCad_DiaEqu_J = Nothing
			Me._DataCad_DiaEqu_J = Nothing
			Me._UsrAlt_DiaEqu_J = Nothing
			Me._DataAlt_DiaEqu_J = Nothing
			Me._AprovDesap_DiaEqu_J = Nothing
			Me._UsrAprov_DiaEqu_J = Nothing
			Me._DataAprov_DiaEqu_J = Nothing
			Me._EmpObrLotacao_DiaEqu_J = Nothing
			Me._CodObrLotacao_DiaEqu_J = Nothing
		End Sub

		''' <summary>
		''' Keys built here carry brackets and the other clause's alias, so they never equal the
		''' bare column names the tear-off looks up. The same column added both ways therefore gives
		''' two separate entries.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim localcondition As JoinCondition
			' The key joins the other clause's alias with the parameter name minus "@". Alias "E"
			' with Parameters.NumPatEqu_DiaEqu gives "[E].[NumPatEqu_DiaEqu]".
			Dim columnName As String = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

			' A key already present returns the existing condition unchanged, so the Operand
			' passed on a repeated call has no effect. Only the first call for a given alias and
			' column sets the operand.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then

				localcondition = Me._joinparameter.JoinConditions(columnName)

			Else

				' The new condition is built with the caller's operand and the same remaining
				' fixed arguments that the tear-off uses.
				localcondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

				Me._joinparameter.AddJoinCondition(localcondition)

			End If

			Return localcondition

		End Function

		''' <summary>
		''' The tear-off wraps this clause's JoinParameter, so its conditions land in the same
		''' dictionary as AddJoinCondition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter

			Get

				' The tear-off is given this clause's JoinParameter, not the clause itself, so it
				' holds no reference back to the wrapper.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff

			End Get

		End Property

		''' <summary>
		''' Created on first use for each wrapper. A new wrapper from JoinsProxy starts without one.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The cache saves the dictionary lookup on repeated reads through the same wrapper.
		''' Results do not depend on it, since the tear-off returns the registered condition anyway.
		''' </summary>
		Public ReadOnly Property NumPatEqu_DiaEqu() As JoinCondition

			Get

				If _NumPatEqu_DiaEqu_J Is Nothing Then
					_NumPatEqu_DiaEqu_J = TearOff.NumPatEqu_DiaEqu
				End If

				Return _NumPatEqu_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property NumSeq_DiaEqu() As JoinCondition

			Get

				If _NumSeq_DiaEqu_J Is Nothing Then
					_NumSeq_DiaEqu_J = TearOff.NumSeq_DiaEqu
				End If

				Return _NumSeq_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DataSaida_DiaEqu() As JoinCondition

			Get

				If _DataSaida_DiaEqu_J Is Nothing Then
					_DataSaida_DiaEqu_J = TearOff.DataSaida_DiaEqu
				End If

				Return _DataSaida_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property HorimetroSaida_DiaEqu() As JoinCondition

			Get

				If _HorimetroSaida_DiaEqu_J Is Nothing Then
					_HorimetroSaida_DiaEqu_J = TearOff.HorimetroSaida_DiaEqu
				End If

				Return _HorimetroSaida_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DataRetorno_DiaEqu() As JoinCondition

			Get

				If _DataRetorno_DiaEqu_J Is Nothing Then
					_DataRetorno_DiaEqu_J = TearOff.DataRetorno_DiaEqu
				End If

				Return _DataRetorno_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property HorimetroRetorno_DiaEqu() As JoinCondition

			Get

				If _HorimetroRetorno_DiaEqu_J Is Nothing Then
					_HorimetroRetorno_DiaEqu_J = TearOff.HorimetroRetorno_DiaEqu
				End If

				Return _HorimetroRetorno_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property Origem_DiaEqu() As JoinCondition

			Get

				If _Origem_DiaEqu_J Is Nothing Then
					_Origem_DiaEqu_J = TearOff.Origem_DiaEqu
				End If

				Return _Origem_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property Destino_DiaEqu() As JoinCondition

			Get

				If _Destino_DiaEqu_J Is Nothing Then
					_Destino_DiaEqu_J = TearOff.Destino_DiaEqu
				End If

				Return _Destino_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DescServ_DiaEqu() As JoinCondition

			Get

				If _DescServ_DiaEqu_J Is Nothing Then
					_DescServ_DiaEqu_J = TearOff.DescServ_DiaEqu
				End If

				Return _DescServ_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property CodOperador_DiaEqu() As JoinCondition

			Get

				If _CodOperador_DiaEqu_J Is Nothing Then
					_CodOperador_DiaEqu_J = TearOff.CodOperador_DiaEqu
				End If

				Return _CodOperador_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property UsrCad_DiaEqu() As JoinCondition

			Get

				If _UsrCad_DiaEqu_J Is Nothing Then
					_UsrCad_DiaEqu_J = TearOff.UsrCad_DiaEqu
				End If

				Return _UsrCad_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DataCad_DiaEqu() As JoinCondition

			Get

				If _DataCad_DiaEqu_J Is Nothing Then
					_DataCad_DiaEqu_J = TearOff.DataCad_DiaEqu
				End If

				Return _DataCad_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property UsrAlt_DiaEqu() As JoinCondition

			Get

				If _UsrAlt_DiaEqu_J Is Nothing Then
					_UsrAlt_DiaEqu_J = TearOff.UsrAlt_DiaEqu
				End If

				Return _UsrAlt_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DataAlt_DiaEqu() As JoinCondition

			Get

				If _DataAlt_DiaEqu_J Is Nothing Then
					_DataAlt_DiaEqu_J = TearOff.DataAlt_DiaEqu
				End If

				Return _DataAlt_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property AprovDesap_DiaEqu() As JoinCondition

			Get

				If _AprovDesap_DiaEqu_J Is Nothing Then
					_AprovDesap_DiaEqu_J = TearOff.AprovDesap_DiaEqu
				End If

				Return _AprovDesap_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property UsrAprov_DiaEqu() As JoinCondition

			Get

				If _UsrAprov_DiaEqu_J Is Nothing Then
					_UsrAprov_DiaEqu_J = TearOff.UsrAprov_DiaEqu
				End If

				Return _UsrAprov_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property DataAprov_DiaEqu() As JoinCondition

			Get

				If _DataAprov_DiaEqu_J Is Nothing Then
					_DataAprov_DiaEqu_J = TearOff.DataAprov_DiaEqu
				End If

				Return _DataAprov_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property EmpObrLotacao_DiaEqu() As JoinCondition

			Get

				If _EmpObrLotacao_DiaEqu_J Is Nothing Then
					_EmpObrLotacao_DiaEqu_J = TearOff.EmpObrLotacao_DiaEqu
				End If

				Return _EmpObrLotacao_DiaEqu_J

			End Get

		End Property

		Public ReadOnly Property CodObrLotacao_DiaEqu() As JoinCondition

			Get

				If _CodObrLotacao_DiaEqu_J Is Nothing Then
					_CodObrLotacao_DiaEqu_J = TearOff.CodObrLotacao_DiaEqu
				End If

				Return _CodObrLotacao_DiaEqu_J

			End Get

		End Property

		''' <summary>
		''' Unlike the where and aggregate tear-offs, this one checks for an existing entry before
		''' adding, so repeated reads add nothing new to the same JoinParameter.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter


			''' <summary>
			''' The field is named _clause but holds the JoinParameter itself.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumPatEqu_DiaEqu() As JoinCondition
				Get
					' Conditions are keyed by the bare column name within this JoinParameter. A
					' second read returns the condition already registered instead of adding a
					' duplicate, even through a different JoinClause wrapper.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPatEqu_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.NumPatEqu_DiaEqu)
					Else
						' A new condition uses the bare column name as its key text, the column's
						' parameter and the Equal operand.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.NumPatEqu_DiaEqu, Parameters.NumPatEqu_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumSeq_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.NumSeq_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.NumSeq_DiaEqu, Parameters.NumSeq_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataSaida_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataSaida_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DataSaida_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataSaida_DiaEqu, Parameters.DataSaida_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property HorimetroSaida_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HorimetroSaida_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.HorimetroSaida_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.HorimetroSaida_DiaEqu, Parameters.HorimetroSaida_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataRetorno_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataRetorno_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DataRetorno_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataRetorno_DiaEqu, Parameters.DataRetorno_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property HorimetroRetorno_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HorimetroRetorno_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.HorimetroRetorno_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.HorimetroRetorno_DiaEqu, Parameters.HorimetroRetorno_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Origem_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.Origem_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Origem_DiaEqu, Parameters.Origem_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Destino_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Destino_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.Destino_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Destino_DiaEqu, Parameters.Destino_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DescServ_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescServ_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DescServ_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DescServ_DiaEqu, Parameters.DescServ_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodOperador_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodOperador_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.CodOperador_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.CodOperador_DiaEqu, Parameters.CodOperador_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrCad_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.UsrCad_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_DiaEqu, Parameters.UsrCad_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataCad_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DataCad_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_DiaEqu, Parameters.DataCad_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAlt_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.UsrAlt_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_DiaEqu, Parameters.UsrAlt_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataAlt_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DataAlt_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_DiaEqu, Parameters.DataAlt_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property AprovDesap_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AprovDesap_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.AprovDesap_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.AprovDesap_DiaEqu, Parameters.AprovDesap_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAprov_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.UsrAprov_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAprov_DiaEqu, Parameters.UsrAprov_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataAprov_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.DataAprov_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAprov_DiaEqu, Parameters.DataAprov_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EmpObrLotacao_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpObrLotacao_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.EmpObrLotacao_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.EmpObrLotacao_DiaEqu, Parameters.EmpObrLotacao_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodObrLotacao_DiaEqu() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodObrLotacao_DiaEqu) Then
						Return Me._clause.JoinConditions(ColumnNames.CodObrLotacao_DiaEqu)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.CodObrLotacao_DiaEqu, Parameters.CodObrLotacao_DiaEqu, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Private _clause As JoinParameter
		End Class


		''' <summary>
		''' One slot per column, cleared only by ClearJoinConditions.
		''' </summary>
		Private _NumPatEqu_DiaEqu_J As JoinCondition = Nothing
		Private _NumSeq_DiaEqu_J As JoinCondition = Nothing
		Private _DataSaida_DiaEqu_J As JoinCondition = Nothing
		Private _HorimetroSaida_DiaEqu_J As JoinCondition = Nothing
		Private _DataRetorno_DiaEqu_J As JoinCondition = Nothing
		Private _HorimetroRetorno_DiaEqu_J As JoinCondition = Nothing
		Private _Origem_DiaEqu_J As JoinCondition = Nothing
		Private _Destino_DiaEqu_J As JoinCondition = Nothing
		Private _DescServ_DiaEqu_J As JoinCondition = Nothing
		Private _CodOperador_DiaEqu_J As JoinCondition = Nothing
		Private _UsrCad_DiaEqu_J As JoinCondition = Nothing
		Private _DataCad_DiaEqu_J As JoinCondition = Nothing
		Private _UsrAlt_DiaEqu_J As JoinCondition = Nothing
		Private _DataAlt_DiaEqu_J As JoinCondition = Nothing
		Private _AprovDesap_DiaEqu_J As JoinCondition = Nothing
		Private _UsrAprov_DiaEqu_J As JoinCondition = Nothing
		Private _DataAprov_DiaEqu_J As JoinCondition = Nothing
		Private _EmpObrLotacao_DiaEqu_J As JoinCondition = Nothing
		Private _CodObrLotacao_DiaEqu_J As JoinCondition = Nothing
		''' <summary>
		''' Set in the constructor and never reassigned.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class	' JoinClause
#End Region	' Join Clause

#Region "Joins"
	''' <summary>
	''' Shadows the base indexer so that a lookup by alias returns a JoinClause wrapper instead of
	''' the raw list item.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get

				' Contains is checked first, so an unknown alias never reaches MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every lookup, so its cached condition
					' fields start empty each time. The conditions themselves live in the
					' underlying JoinParameter and are found again through its dictionary. An
					' alias not in the list returns Nothing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				' A caller that chains a column property onto an unknown alias therefore gets a
				' NullReferenceException.
				Return Nothing

			End Get

		End Property

	End Class	' JoinsProxy
#End Region	' Joins

#Region "Joins Property"

	''' <summary>
	''' At class level, Dim declares a private field. It stays Nothing until Joins is first read.
	''' </summary>
	Dim _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins As JoinsProxy

		Get

			' Created on first access and registered with the query once. Later reads return the
			' same list, so joins added through it stay attached to this entity's query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registration happens only inside this If, so the query is handed exactly one
				' JoinsProxy over the entity's lifetime.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins

		End Get

	End Property

#End Region	' Joins Property

#Region "Metodos de Inclusao, Alteracao, Delecao, Obtencao de Infos e Validadores de Dados"


	''' <summary>
	''' Rethrows with Throw alone, so the caller sees the original exception and stack unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)

		' The Try only rethrows, so ValidaDados behaves exactly like a direct call to
		' ValidaDadosNotNull.
		Try

			ValidaDadosNotNull(objDiarioEquipamentoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' There is no delete rule, so every delete passes this check.
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumPatEqu_DiaEqu As Integer, _
			 ByVal NumSeq_DiaEqu As Integer)

		''''''''' Nao existe regra de validacao ''''''''''''''

	End Sub

	''' <summary>
	''' Only these five fields are required. Value-type fields such as the two key integers, the
	''' departure hour meter, the operator code and the approval flag cannot be Nothing and are not
	''' checked; a zero passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)

		' Collects the names of the failed fields, each followed by a comma, so one exception can
		' report them all.
		Dim camposInvalidos As String = ""

		Try


			' An unset date is recognised by being equal to a time-only midnight value, the value
			' a DateTime holds when never assigned. A real date equal to that value is also
			' reported as missing.
			If objDiarioEquipamentoInfo.DataSaida_DiaEqu = CDate("#12:00:00 AM#") Then

				camposInvalidos += "DataSaida_DiaEqu" + ","

			End If
			' String fields are only checked for Nothing, so an empty string passes this
			' validation.
			If objDiarioEquipamentoInfo.Origem_DiaEqu Is Nothing Then

				camposInvalidos += "Origem_DiaEqu" + ","

			End If
			If objDiarioEquipamentoInfo.DescServ_DiaEqu Is Nothing Then

				camposInvalidos += "DescServ_DiaEqu" + ","

			End If
			If objDiarioEquipamentoInfo.UsrCad_DiaEqu Is Nothing Then

				camposInvalidos += "UsrCad_DiaEqu" + ","

			End If
			' The checks run in a fixed order: DataSaida, Origem, DescServ, UsrCad, DataCad. The
			' names appear in the message in that order.
			If objDiarioEquipamentoInfo.DataCad_DiaEqu = CDate("#12:00:00 AM#") Then

				camposInvalidos += "DataCad_DiaEqu" + ","

			End If

			' All missing fields are gathered before one exception is thrown. The list keeps its
			' trailing comma; a record missing both text fields reports
			' "Origem_DiaEqu,DescServ_DiaEqu,".
			If camposInvalidos <> "" Then

				' Example: an info with DataSaida unset and UsrCad as Nothing reports
				' "DataSaida_DiaEqu,UsrCad_DiaEqu,".
				Throw New ExceptionValoresInvalidos("", camposInvalidos)

			End If

		Catch ex As Exception

			' The ExceptionValoresInvalidos thrown above passes through this Catch and reaches the
			' caller unchanged.
			Throw

		End Try

	End Sub

	''' <summary>
	''' Fills a row of the loaded set from the info object without going to the database. If the
	''' loaded rows already hold a row with the same key, that row is overwritten. Otherwise a new
	''' row is added. Validation runs first, so a rejected info never creates or changes a row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)

		Try

			' A Nothing info fails here when validation reads its first field, before any row is
			' touched.
			ValidaDados(objDiarioEquipamentoInfo)

			' With no rows loaded there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then

				' Unlike Delete, this method does not save the position and filter around the
				' search, so the written row is left current when it returns.
				Me.FindByPrimaryKey(objDiarioEquipamentoInfo)

				' When the key is found, no row is added and the assignments below overwrite the
				' row the search left current. A duplicate key therefore updates in memory instead
				' of producing a second row.
				If Me.DefaultView.EOF Then

					' MyBase.AddNew is called directly, bypassing this class's parameterless
					' AddNew override.
					MyBase.AddNew()

				End If

			Else

				' Example: on an entity with no rows, a first call with key 7,1 adds a row. A
				' second call with the same key then searches, finds that row and overwrites it
				' instead of adding another.
				MyBase.AddNew()

			End If

			' Required columns and value-type columns are copied directly. Nullable columns below
			' follow the info object's null state.
			Me.NumPatEqu_DiaEqu = objDiarioEquipamentoInfo.NumPatEqu_DiaEqu
			Me.NumSeq_DiaEqu = objDiarioEquipamentoInfo.NumSeq_DiaEqu
			Me.DataSaida_DiaEqu = objDiarioEquipamentoInfo.DataSaida_DiaEqu
			Me.HorimetroSaida_DiaEqu = objDiarioEquipamentoInfo.HorimetroSaida_DiaEqu
			' Mirrors a null in the info object as a null in this row, so a missing return date
			' stays null instead of being written through the typed property.
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataRetorno_DiaEqu) Then
				' The column name comes from the info object's ColumnNames and is passed to this
				' entity's SetColumnNull, so both classes must use the same column text.
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataRetorno_DiaEqu)
			Else
				Me.DataRetorno_DiaEqu = objDiarioEquipamentoInfo.DataRetorno_DiaEqu
			End If
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.HorimetroRetorno_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.HorimetroRetorno_DiaEqu)
			Else
				Me.HorimetroRetorno_DiaEqu = objDiarioEquipamentoInfo.HorimetroRetorno_DiaEqu
			End If
			' Origem has no null check because validation already requires it. DescServ, UsrCad
			' and DataCad below are copied the same way.
			Me.Origem_DiaEqu = objDiarioEquipamentoInfo.Origem_DiaEqu
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.Destino_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.Destino_DiaEqu)
			Else
				Me.Destino_DiaEqu = objDiarioEquipamentoInfo.Destino_DiaEqu
			End If
			Me.DescServ_DiaEqu = objDiarioEquipamentoInfo.DescServ_DiaEqu
			' CodOperador and AprovDesap are value types in the info, so a zero or False there is
			' written as a real value, never as null.
			Me.CodOperador_DiaEqu = objDiarioEquipamentoInfo.CodOperador_DiaEqu
			Me.UsrCad_DiaEqu = objDiarioEquipamentoInfo.UsrCad_DiaEqu
			Me.DataCad_DiaEqu = objDiarioEquipamentoInfo.DataCad_DiaEqu
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.UsrAlt_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.UsrAlt_DiaEqu)
			Else
				Me.UsrAlt_DiaEqu = objDiarioEquipamentoInfo.UsrAlt_DiaEqu
			End If
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataAlt_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataAlt_DiaEqu)
			Else
				Me.DataAlt_DiaEqu = objDiarioEquipamentoInfo.DataAlt_DiaEqu
			End If
			Me.AprovDesap_DiaEqu = objDiarioEquipamentoInfo.AprovDesap_DiaEqu
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.UsrAprov_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.UsrAprov_DiaEqu)
			Else
				Me.UsrAprov_DiaEqu = objDiarioEquipamentoInfo.UsrAprov_DiaEqu
			End If
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataAprov_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.DataAprov_DiaEqu)
			Else
				Me.DataAprov_DiaEqu = objDiarioEquipamentoInfo.DataAprov_DiaEqu
			End If
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.EmpObrLotacao_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.EmpObrLotacao_DiaEqu)
			Else
				Me.EmpObrLotacao_DiaEqu = objDiarioEquipamentoInfo.EmpObrLotacao_DiaEqu
			End If
			If objDiarioEquipamentoInfo.IsColumnNull(objDiarioEquipamentoInfo.ColumnNames.CodObrLotacao_DiaEqu) Then
				Me.SetColumnNull(objDiarioEquipamentoInfo.ColumnNames.CodObrLotacao_DiaEqu)
			Else
				Me.CodObrLotacao_DiaEqu = objDiarioEquipamentoInfo.CodObrLotacao_DiaEqu
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an info missing a required field throws without
	''' reaching the database.
	''' </summary>
	Public Sub Insert(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)

		Try

			ValidaDados(objDiarioEquipamentoInfo)

			' Any exception from the base insert reaches the caller through the bare Throw with
			' its stack intact.
			MyBase.Insert(objDiarioEquipamentoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: the required fields are checked before the base update runs.
	''' </summary>
	Public Sub Alter(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)

		Try

			ValidaDados(objDiarioEquipamentoInfo)

			' Unlike Delete, this method does no local search or removal in the loaded rows after
			' the base call.
			MyBase.Alter(objDiarioEquipamentoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the two key values, which is all the delete needs. The work is
	''' then passed to the overload below.
	''' </summary>
	Public Sub Delete(ByVal NumPatEqu_DiaEqu As Integer, _
		 ByVal NumSeq_DiaEqu As Integer)

		Try

			' ValidaDELETE runs again inside the info overload. With its empty body, both calls
			' pass.
			ValidaDELETE(NumPatEqu_DiaEqu, NumSeq_DiaEqu)

			' The other fields keep the defaults of a new info. That is enough, because the delete
			' command and the local search use only the key.
			Dim objDiarioEquipamentoInfo As DiarioEquipamentoInfo = New DiarioEquipamentoInfo

			objDiarioEquipamentoInfo.NumPatEqu_DiaEqu = NumPatEqu_DiaEqu
			objDiarioEquipamentoInfo.NumSeq_DiaEqu = NumSeq_DiaEqu

			Delete(objDiarioEquipamentoInfo)

		Catch ex As Exception

			' Exceptions from the info overload, including those from the base delete, pass up
			' unchanged.
			Throw

		End Try

	End Sub

	''' <summary>
	''' After the base delete, the same row is also removed from the rows already loaded in this
	''' entity, if it is there. The step is skipped when no rows are loaded.
	''' </summary>
	Public Sub Delete(ByVal objDiarioEquipamentoInfo As DiarioEquipamentoInfo)
		Dim objDiarioEquipamento As DiarioEquipamento = New DiarioEquipamento
		Try

			ValidaDELETE(objDiarioEquipamentoInfo.NumPatEqu_DiaEqu, _
				 objDiarioEquipamentoInfo.NumSeq_DiaEqu)

			' The base delete runs first. If it throws, the loaded rows and the cursor are left as
			' they were.
			MyBase.Delete(objDiarioEquipamentoInfo)

			If Me.RowCount <> 0 Then

				' Position and filter are saved before FindByPrimaryKey because the search moves
				' the cursor. They are restored afterwards so the caller's view is left where it
				' was.
				Me.ArmazenarPosicaoEFiltro()

				' A separate info carrying only the key is used for the search, so only the key
				' fields matter in the lookup.
				Dim objDiarioEquipamentoInfo1 As DiarioEquipamentoInfo = New DiarioEquipamentoInfo
				objDiarioEquipamentoInfo1.NumPatEqu_DiaEqu = objDiarioEquipamentoInfo.NumPatEqu_DiaEqu
				objDiarioEquipamentoInfo1.NumSeq_DiaEqu = objDiarioEquipamentoInfo.NumSeq_DiaEqu

				Me.FindByPrimaryKey(objDiarioEquipamentoInfo1)

				' If the row was not among the loaded rows, nothing is removed locally; the base
				' delete has already run.
				If Not Me.DefaultView.EOF Then
					' Removes just the current row found by the search, then commits that single
					' removal in the local set.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' The AcceptChanges call is limited to the current row, so it does not commit
					' other pending changes in the loaded set.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs after both outcomes of the search, whether the row was found or not.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object. Nullable columns that are null leave the
	''' matching info field unassigned.
	''' </summary>
	Public Function GetInfoData() As DiarioEquipamentoInfo

		' A new info is created on every call. Changing it does not affect the loaded row until it
		' is passed back to Alter or AddNew.
		Dim objDiarioEquipamentoInfo As DiarioEquipamentoInfo = New DiarioEquipamentoInfo

		' This is false when BOF or EOF is true, which means the view has no current row. In that
		' case a fresh, unfilled info is returned instead of an exception.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Required and value-type columns are copied without a null check, so their values are
			' whatever the typed properties return after the base class converts them.
			objDiarioEquipamentoInfo.NumPatEqu_DiaEqu = Me.NumPatEqu_DiaEqu
			objDiarioEquipamentoInfo.NumSeq_DiaEqu = Me.NumSeq_DiaEqu
			objDiarioEquipamentoInfo.DataSaida_DiaEqu = Me.DataSaida_DiaEqu
			objDiarioEquipamentoInfo.HorimetroSaida_DiaEqu = Me.HorimetroSaida_DiaEqu
			' Each nullable column is copied only when it is not null. A null column leaves the
			' info field at the value a new DiarioEquipamentoInfo starts with.
			If Not Me.IsColumnNull(ColumnNames.DataRetorno_DiaEqu) Then
				objDiarioEquipamentoInfo.DataRetorno_DiaEqu = Me.DataRetorno_DiaEqu
			End If
			If Not Me.IsColumnNull(ColumnNames.HorimetroRetorno_DiaEqu) Then
				objDiarioEquipamentoInfo.HorimetroRetorno_DiaEqu = Me.HorimetroRetorno_DiaEqu
			End If
			objDiarioEquipamentoInfo.Origem_DiaEqu = Me.Origem_DiaEqu
			If Not Me.IsColumnNull(ColumnNames.Destino_DiaEqu) Then
				objDiarioEquipamentoInfo.Destino_DiaEqu = Me.Destino_DiaEqu
			End If
			objDiarioEquipamentoInfo.DescServ_DiaEqu = Me.DescServ_DiaEqu
			objDiarioEquipamentoInfo.CodOperador_DiaEqu = Me.CodOperador_DiaEqu
			objDiarioEquipamentoInfo.UsrCad_DiaEqu = Me.UsrCad_DiaEqu
			objDiarioEquipamentoInfo.DataCad_DiaEqu = Me.DataCad_DiaEqu
			If Not Me.IsColumnNull(ColumnNames.UsrAlt_DiaEqu) Then
				objDiarioEquipamentoInfo.UsrAlt_DiaEqu = Me.UsrAlt_DiaEqu
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAlt_DiaEqu) Then
				objDiarioEquipamentoInfo.DataAlt_DiaEqu = Me.DataAlt_DiaEqu
			End If
			objDiarioEquipamentoInfo.AprovDesap_DiaEqu = Me.AprovDesap_DiaEqu
			If Not Me.IsColumnNull(ColumnNames.UsrAprov_DiaEqu) Then
				objDiarioEquipamentoInfo.UsrAprov_DiaEqu = Me.UsrAprov_DiaEqu
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAprov_DiaEqu) Then
				objDiarioEquipamentoInfo.DataAprov_DiaEqu = Me.DataAprov_DiaEqu
			End If
			If Not Me.IsColumnNull(ColumnNames.EmpObrLotacao_DiaEqu) Then
				objDiarioEquipamentoInfo.EmpObrLotacao_DiaEqu = Me.EmpObrLotacao_DiaEqu
			End If
			If Not Me.IsColumnNull(ColumnNames.CodObrLotacao_DiaEqu) Then
				objDiarioEquipamentoInfo.CodObrLotacao_DiaEqu = Me.CodObrLotacao_DiaEqu
			End If

		End If

		' When the view has no current row, this method has set none of the returned info's
		' fields.
		Return objDiarioEquipamentoInfo

	End Function


#End Region


End Class
