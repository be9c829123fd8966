' Maps one table's rows to typed properties and builds the SQL and ADO parameters used to read,
' insert, update and delete them. Column access goes through GetField, which is given a slot in
' the private MyFields holder and a constant from ColumnNames. The Where, Aggregate and Joins
' members create nested clause objects on first use. Those objects register parameters and
' conditions on the entity's Query. NumLote_loevtr is both the only primary-key column and the
' identity column. The insert command reads its new value back through an output parameter. The
' DTO methods at the end validate a LoteEventoREINFInfo before passing it to the base entity.
Option Explicit On
Option Strict Off

Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Must be inherited. A subclass named LoteEventoREINF is created in Delete(DTO), so the concrete
''' type is expected alongside this base. Every member reads the current row of the recordset the
''' base SqlClientEntity manages.
''' </summary>
Public MustInherit Class _LoteEventoREINF
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construction"
	Public Sub New()
		' QuerySource must be set before any query is built. LoadAll, LoadByPrimaryKey, the insert
		' and delete commands and every WhereParameter registration read it as the table name.
		Me.QuerySource = "LoteEventoREINF"
	End Sub
#End Region

#Region "LoadAll Methods"
	''' <summary>
	''' Only delegates to the base AddNew. The DTO overload further down calls MyBase.AddNew
	''' directly, so any change here does not affect that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	Public Function LoadAll() As Boolean


		' Loads every row with no filter and returns whatever LoadFromSql reports. The table name
		' is concatenated here without the square brackets used by LoadByPrimaryKey and the
		' command builders.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)

	End Function
#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads at most the rows whose key equals NumLote_loevtr. The key value travels as a parameter
	''' value in the dictionary, and only the column text is concatenated into the SQL.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumLote_loevtr As Long) As Boolean

		Dim parms As ListDictionary = New ListDictionary
		Dim pk As String = ""
		' The dictionary is keyed by the ADO Parameter object that Parameters.NumLote_loevtr
		' returns, with the requested key as its value. For example, a call with 42 stores that
		' parameter mapped to 42L.
		parms.Add(_LoteEventoREINF.Parameters.NumLote_loevtr, NumLote_loevtr)
		pk &= GetWherePrimaryKey()


		' The text generated from the same dictionary is placed in front of the SELECT, and the
		' dictionary is passed again so LoadFromSql can bind it. The WHERE text comes from
		' GetWherePrimaryKey in the base, which this class feeds through GetPrimaryKeyFields.
		Return MyBase.LoadFromSql(UAUADODBUtil.CriaDeclaracaoParametros(parms) & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pk, parms)

	End Function

#End Region

#Region "Column Names"

	''' <summary>
	''' Retorna nome de campos da tabela.
	''' </summary>
	Public Function ColumnNamesCOM() As LoteEventoREINFColumnNames
		' A VB Static local in an instance method lives once per entity object. Each entity
		' therefore creates one LoteEventoREINFColumnNames on the first call and returns that same
		' object on later calls.
		Static columnNamesInstance As LoteEventoREINFColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New LoteEventoREINFColumnNames
		End If
		Return columnNamesInstance
	End Function

#End Region

#Region "Properties"

	''' <summary>
	''' Every typed property follows this pattern. The MyFields slot and the matching ColumnNames
	''' constant go to GetField, and the base typed getter or setter reads or writes the result on
	''' the current row. The key column is Long, matching the BigInt parameter.
	''' </summary>
	Public Overridable Property NumLote_loevtr() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumLote_loevtr, ColumnNames.NumLote_loevtr))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.NumLote_loevtr, ColumnNames.NumLote_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' The three date columns use DateTime getters and setters. A null date column should be
	''' checked with IsColumnNull, as GetInfoData does for DataEnvio and DataRecepcao, rather than
	''' read through this getter.
	''' </summary>
	Public Overridable Property DataGeracao_loevtr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr), Value)
		End Set
	End Property

	Public Overridable Property DataEnvio_loevtr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr), Value)
		End Set
	End Property

	Public Overridable Property DataRecepcao_loevtr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' The Parameters entry declares this column as VarChar of length 20, so values longer than
	''' that do not fit the declared parameter size.
	''' </summary>
	Public Overridable Property VerAplRec_loevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.VerAplRec_loevtr, ColumnNames.VerAplRec_loevtr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.VerAplRec_loevtr, ColumnNames.VerAplRec_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' The matching parameter is VarChar 40. AddNew(DTO) writes null here when the DTO reports the
	''' column as null.
	''' </summary>
	Public Overridable Property ProtocoloEnvio_loevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ProtocoloEnvio_loevtr, ColumnNames.ProtocoloEnvio_loevtr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ProtocoloEnvio_loevtr, ColumnNames.ProtocoloEnvio_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter type, so the value range is 0 to 255.
	''' </summary>
	Public Overridable Property GrupoEvento_loevtr() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.GrupoEvento_loevtr, ColumnNames.GrupoEvento_loevtr))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.GrupoEvento_loevtr, ColumnNames.GrupoEvento_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' This Integer column and the two status columns after it are all declared as Int parameters.
	''' AddNew(DTO) and GetInfoData treat all three as nullable.
	''' </summary>
	Public Overridable Property TempoProcessamento_loevtr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.TempoProcessamento_loevtr, ColumnNames.TempoProcessamento_loevtr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.TempoProcessamento_loevtr, ColumnNames.TempoProcessamento_loevtr), Value)
		End Set
	End Property

	Public Overridable Property StatusEnvio_loevtr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.StatusEnvio_loevtr, ColumnNames.StatusEnvio_loevtr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.StatusEnvio_loevtr, ColumnNames.StatusEnvio_loevtr), Value)
		End Set
	End Property

	Public Overridable Property StatusProcessamento_loevtr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.StatusProcessamento_loevtr, ColumnNames.StatusProcessamento_loevtr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.StatusProcessamento_loevtr, ColumnNames.StatusProcessamento_loevtr), Value)
		End Set
	End Property

	''' <summary>
	''' The parameter is VarChar 8. ValidaDadosNotNull requires a non-Nothing value in the DTO
	''' before AddNew, Insert or Alter proceed.
	''' </summary>
	Public Overridable Property UsrCad_loevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_loevtr, ColumnNames.UsrCad_loevtr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_loevtr, ColumnNames.UsrCad_loevtr), Value)
		End Set
	End Property

#End Region

#Region "String Properties"


	''' <summary>
	''' The s_ properties give a text view of each column in which database null and the empty
	''' string stand for each other. Reading a null column gives String.Empty, and any other value
	''' is converted by the base GetXAsString helper.
	''' </summary>
	Public Overridable Property s_NumLote_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumLote_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumLote_loevtr, ColumnNames.NumLote_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = on strings treats Nothing as equal to "". Both an empty string and Nothing
			' therefore set the column to null, and only other text is converted and stored
			' through the typed property.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumLote_loevtr)
			Else
				Me.NumLote_loevtr = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text-to-date and date-to-text conversions are done by the base helpers. This property
	''' only adds the null-to-empty mapping in both directions.
	''' </summary>
	Public Overridable Property s_DataGeracao_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataGeracao_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataGeracao_loevtr)
			Else
				Me.DataGeracao_loevtr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataEnvio_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataEnvio_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataEnvio_loevtr)
			Else
				Me.DataEnvio_loevtr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRecepcao_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataRecepcao_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataRecepcao_loevtr)
			Else
				Me.DataRecepcao_loevtr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, an empty value always becomes null. An empty string can therefore never
	''' be stored through this s_ property; the typed VerAplRec_loevtr property has to be used for
	''' that.
	''' </summary>
	Public Overridable Property s_VerAplRec_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.VerAplRec_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.VerAplRec_loevtr, ColumnNames.VerAplRec_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.VerAplRec_loevtr)
			Else
				Me.VerAplRec_loevtr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ProtocoloEnvio_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.ProtocoloEnvio_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ProtocoloEnvio_loevtr, ColumnNames.ProtocoloEnvio_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProtocoloEnvio_loevtr)
			Else
				Me.ProtocoloEnvio_loevtr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is turned into a Byte by SetByteAsString and then goes through the typed setter, so
	''' the 0 to 255 range of Byte applies to what gets stored.
	''' </summary>
	Public Overridable Property s_GrupoEvento_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoEvento_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.GrupoEvento_loevtr, ColumnNames.GrupoEvento_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.GrupoEvento_loevtr)
			Else
				Me.GrupoEvento_loevtr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TempoProcessamento_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.TempoProcessamento_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TempoProcessamento_loevtr, ColumnNames.TempoProcessamento_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TempoProcessamento_loevtr)
			Else
				Me.TempoProcessamento_loevtr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusEnvio_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusEnvio_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.StatusEnvio_loevtr, ColumnNames.StatusEnvio_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.StatusEnvio_loevtr)
			Else
				Me.StatusEnvio_loevtr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusProcessamento_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusProcessamento_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.StatusProcessamento_loevtr, ColumnNames.StatusProcessamento_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.StatusProcessamento_loevtr)
			Else
				Me.StatusProcessamento_loevtr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_loevtr() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_loevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_loevtr, ColumnNames.UsrCad_loevtr))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_loevtr)
			Else
				Me.UsrCad_loevtr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE filters on the owning entity's Query, one WhereParameter per column, with Equal
	''' as the initial operand. The column properties below cache what they return, and
	''' WhereClauseReset undoes both the cache and the registration.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new WhereParameter and registers it with the query under
			''' QuerySource. Reading a tear-off property twice therefore adds two filters on the
			''' same column. The cached properties on WhereClause avoid that.
			''' </summary>
			Public ReadOnly Property NumLote_loevtr() As WhereParameter
				Get
					' The column name and the parameter template both come from the same column
					' entry, so the filter and its binding refer to one column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLote_loevtr, Parameters.NumLote_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGeracao_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGeracao_loevtr, Parameters.DataGeracao_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEnvio_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvio_loevtr, Parameters.DataEnvio_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRecepcao_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRecepcao_loevtr, Parameters.DataRecepcao_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerAplRec_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VerAplRec_loevtr, Parameters.VerAplRec_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProtocoloEnvio_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProtocoloEnvio_loevtr, Parameters.ProtocoloEnvio_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoEvento_loevtr, Parameters.GrupoEvento_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TempoProcessamento_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoProcessamento_loevtr, Parameters.TempoProcessamento_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusEnvio_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusEnvio_loevtr, Parameters.StatusEnvio_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusProcessamento_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusProcessamento_loevtr, Parameters.StatusProcessamento_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_loevtr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_loevtr, Parameters.UsrCad_loevtr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query and QuerySource. It is set once in
			''' the constructor and never changes.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Returns the same WhereParameter on every read until WhereClauseReset. Code like
		''' Where.NumLote_loevtr.Value followed by Where.NumLote_loevtr.Operator therefore edits one
		''' filter rather than adding two.
		''' </summary>
		Public ReadOnly Property NumLote_loevtr() As WhereParameter
			Get
				If _NumLote_loevtr_W Is Nothing Then
					_NumLote_loevtr_W = TearOff.NumLote_loevtr
				End If
				Return _NumLote_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataGeracao_loevtr() As WhereParameter
			Get
				If _DataGeracao_loevtr_W Is Nothing Then
					_DataGeracao_loevtr_W = TearOff.DataGeracao_loevtr
				End If
				Return _DataGeracao_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataEnvio_loevtr() As WhereParameter
			Get
				If _DataEnvio_loevtr_W Is Nothing Then
					_DataEnvio_loevtr_W = TearOff.DataEnvio_loevtr
				End If
				Return _DataEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataRecepcao_loevtr() As WhereParameter
			Get
				If _DataRecepcao_loevtr_W Is Nothing Then
					_DataRecepcao_loevtr_W = TearOff.DataRecepcao_loevtr
				End If
				Return _DataRecepcao_loevtr_W
			End Get
		End Property

		Public ReadOnly Property VerAplRec_loevtr() As WhereParameter
			Get
				If _VerAplRec_loevtr_W Is Nothing Then
					_VerAplRec_loevtr_W = TearOff.VerAplRec_loevtr
				End If
				Return _VerAplRec_loevtr_W
			End Get
		End Property

		Public ReadOnly Property ProtocoloEnvio_loevtr() As WhereParameter
			Get
				If _ProtocoloEnvio_loevtr_W Is Nothing Then
					_ProtocoloEnvio_loevtr_W = TearOff.ProtocoloEnvio_loevtr
				End If
				Return _ProtocoloEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_loevtr() As WhereParameter
			Get
				If _GrupoEvento_loevtr_W Is Nothing Then
					_GrupoEvento_loevtr_W = TearOff.GrupoEvento_loevtr
				End If
				Return _GrupoEvento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property TempoProcessamento_loevtr() As WhereParameter
			Get
				If _TempoProcessamento_loevtr_W Is Nothing Then
					_TempoProcessamento_loevtr_W = TearOff.TempoProcessamento_loevtr
				End If
				Return _TempoProcessamento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_loevtr() As WhereParameter
			Get
				If _StatusEnvio_loevtr_W Is Nothing Then
					_StatusEnvio_loevtr_W = TearOff.StatusEnvio_loevtr
				End If
				Return _StatusEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property StatusProcessamento_loevtr() As WhereParameter
			Get
				If _StatusProcessamento_loevtr_W Is Nothing Then
					_StatusProcessamento_loevtr_W = TearOff.StatusProcessamento_loevtr
				End If
				Return _StatusProcessamento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_loevtr() As WhereParameter
			Get
				If _UsrCad_loevtr_W Is Nothing Then
					_UsrCad_loevtr_W = TearOff.UsrCad_loevtr
				End If
				Return _UsrCad_loevtr_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the column has no filter registered through
		''' this clause since the last reset.
		''' </summary>
		Private _NumLote_loevtr_W As WhereParameter = Nothing
		Private _DataGeracao_loevtr_W As WhereParameter = Nothing
		Private _DataEnvio_loevtr_W As WhereParameter = Nothing
		Private _DataRecepcao_loevtr_W As WhereParameter = Nothing
		Private _VerAplRec_loevtr_W As WhereParameter = Nothing
		Private _ProtocoloEnvio_loevtr_W As WhereParameter = Nothing
		Private _GrupoEvento_loevtr_W As WhereParameter = Nothing
		Private _TempoProcessamento_loevtr_W As WhereParameter = Nothing
		Private _StatusEnvio_loevtr_W As WhereParameter = Nothing
		Private _StatusProcessamento_loevtr_W As WhereParameter = Nothing
		Private _UsrCad_loevtr_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache and then flushes the query's where parameters. Both steps are needed.
		''' Clearing only the caches would leave old filters in the query, and flushing only would
		''' leave cached parameters that later reads return without re-registering them.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumLote_loevtr_W = Nothing
			_DataGeracao_loevtr_W = Nothing
			_DataEnvio_loevtr_W = Nothing
			_DataRecepcao_loevtr_W = Nothing
			_VerAplRec_loevtr_W = Nothing
			_ProtocoloEnvio_loevtr_W = Nothing
			_GrupoEvento_loevtr_W = Nothing
			_TempoProcessamento_loevtr_W = Nothing
			_StatusEnvio_loevtr_W = Nothing
			_StatusProcessamento_loevtr_W = Nothing
			_UsrCad_loevtr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives the parameters. It is passed in by the Where property as
		''' the owning entity.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' The tear-off is created once per clause and shared by all column properties, so its
		''' back-reference to this clause stays fixed.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same shape as WhereClause, but for aggregate parameters. These are registered with
	''' AddAggregateParameter, which is called without QuerySource, and are cleared by
	''' AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read builds and registers a new AggregateParameter. Repeated reads of a
			''' tear-off property therefore add repeated aggregates, which the cached properties
			''' below prevent.
			''' </summary>
			Public ReadOnly Property NumLote_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_loevtr, Parameters.NumLote_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGeracao_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGeracao_loevtr, Parameters.DataGeracao_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEnvio_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEnvio_loevtr, Parameters.DataEnvio_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRecepcao_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRecepcao_loevtr, Parameters.DataRecepcao_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerAplRec_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VerAplRec_loevtr, Parameters.VerAplRec_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProtocoloEnvio_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProtocoloEnvio_loevtr, Parameters.ProtocoloEnvio_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoEvento_loevtr, Parameters.GrupoEvento_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TempoProcessamento_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TempoProcessamento_loevtr, Parameters.TempoProcessamento_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusEnvio_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusEnvio_loevtr, Parameters.StatusEnvio_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusProcessamento_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusProcessamento_loevtr, Parameters.StatusProcessamento_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_loevtr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_loevtr, Parameters.UsrCad_loevtr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached per column until AggregateClauseReset, so settings applied to
		''' Aggregate.NumLote_loevtr over several statements all land on one registered parameter.
		''' </summary>
		Public ReadOnly Property NumLote_loevtr() As AggregateParameter
			Get
				If _NumLote_loevtr_W Is Nothing Then
					_NumLote_loevtr_W = TearOff.NumLote_loevtr
				End If
				Return _NumLote_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataGeracao_loevtr() As AggregateParameter
			Get
				If _DataGeracao_loevtr_W Is Nothing Then
					_DataGeracao_loevtr_W = TearOff.DataGeracao_loevtr
				End If
				Return _DataGeracao_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataEnvio_loevtr() As AggregateParameter
			Get
				If _DataEnvio_loevtr_W Is Nothing Then
					_DataEnvio_loevtr_W = TearOff.DataEnvio_loevtr
				End If
				Return _DataEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property DataRecepcao_loevtr() As AggregateParameter
			Get
				If _DataRecepcao_loevtr_W Is Nothing Then
					_DataRecepcao_loevtr_W = TearOff.DataRecepcao_loevtr
				End If
				Return _DataRecepcao_loevtr_W
			End Get
		End Property

		Public ReadOnly Property VerAplRec_loevtr() As AggregateParameter
			Get
				If _VerAplRec_loevtr_W Is Nothing Then
					_VerAplRec_loevtr_W = TearOff.VerAplRec_loevtr
				End If
				Return _VerAplRec_loevtr_W
			End Get
		End Property

		Public ReadOnly Property ProtocoloEnvio_loevtr() As AggregateParameter
			Get
				If _ProtocoloEnvio_loevtr_W Is Nothing Then
					_ProtocoloEnvio_loevtr_W = TearOff.ProtocoloEnvio_loevtr
				End If
				Return _ProtocoloEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_loevtr() As AggregateParameter
			Get
				If _GrupoEvento_loevtr_W Is Nothing Then
					_GrupoEvento_loevtr_W = TearOff.GrupoEvento_loevtr
				End If
				Return _GrupoEvento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property TempoProcessamento_loevtr() As AggregateParameter
			Get
				If _TempoProcessamento_loevtr_W Is Nothing Then
					_TempoProcessamento_loevtr_W = TearOff.TempoProcessamento_loevtr
				End If
				Return _TempoProcessamento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_loevtr() As AggregateParameter
			Get
				If _StatusEnvio_loevtr_W Is Nothing Then
					_StatusEnvio_loevtr_W = TearOff.StatusEnvio_loevtr
				End If
				Return _StatusEnvio_loevtr_W
			End Get
		End Property

		Public ReadOnly Property StatusProcessamento_loevtr() As AggregateParameter
			Get
				If _StatusProcessamento_loevtr_W Is Nothing Then
					_StatusProcessamento_loevtr_W = TearOff.StatusProcessamento_loevtr
				End If
				Return _StatusProcessamento_loevtr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_loevtr() As AggregateParameter
			Get
				If _UsrCad_loevtr_W Is Nothing Then
					_UsrCad_loevtr_W = TearOff.UsrCad_loevtr
				End If
				Return _UsrCad_loevtr_W
			End Get
		End Property

		Private _NumLote_loevtr_W As AggregateParameter = Nothing
		Private _DataGeracao_loevtr_W As AggregateParameter = Nothing
		Private _DataEnvio_loevtr_W As AggregateParameter = Nothing
		Private _DataRecepcao_loevtr_W As AggregateParameter = Nothing
		Private _VerAplRec_loevtr_W As AggregateParameter = Nothing
		Private _ProtocoloEnvio_loevtr_W As AggregateParameter = Nothing
		Private _GrupoEvento_loevtr_W As AggregateParameter = Nothing
		Private _TempoProcessamento_loevtr_W As AggregateParameter = Nothing
		Private _StatusEnvio_loevtr_W As AggregateParameter = Nothing
		Private _StatusProcessamento_loevtr_W As AggregateParameter = Nothing
		Private _UsrCad_loevtr_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and flushes the query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: keeping the cache and the query in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumLote_loevtr_W = Nothing
			_DataGeracao_loevtr_W = Nothing
			_DataEnvio_loevtr_W = Nothing
			_DataRecepcao_loevtr_W = Nothing
			_VerAplRec_loevtr_W = Nothing
			_ProtocoloEnvio_loevtr_W = Nothing
			_GrupoEvento_loevtr_W = Nothing
			_TempoProcessamento_loevtr_W = Nothing
			_StatusEnvio_loevtr_W = Nothing
			_StatusProcessamento_loevtr_W = Nothing
			_UsrCad_loevtr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region

#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter, the joined table under a given alias, and exposes its columns as
	''' JoinCondition objects. Conditions live in the JoinParameter's JoinConditions dictionary, so
	''' any wrapper over the same JoinParameter sees them.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' The wrapper keeps only this reference. Its per-column caches start empty for every new
		''' JoinClause, even when the JoinParameter already holds conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _NumLote_loevtr_J As JoinCondition = Nothing
		Private _DataGeracao_loevtr_J As JoinCondition = Nothing
		Private _DataEnvio_loevtr_J As JoinCondition = Nothing
		Private _DataRecepcao_loevtr_J As JoinCondition = Nothing
		Private _VerAplRec_loevtr_J As JoinCondition = Nothing
		Private _ProtocoloEnvio_loevtr_J As JoinCondition = Nothing
		Private _GrupoEvento_loevtr_J As JoinCondition = Nothing
		Private _TempoProcessamento_loevtr_J As JoinCondition = Nothing
		Private _StatusEnvio_loevtr_J As JoinCondition = Nothing
		Private _StatusProcessamento_loevtr_J As JoinCondition = Nothing
		Private _UsrCad_loevtr_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off is bound to the JoinParameter, not to this wrapper, so its lookups go
		''' straight to the shared JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are handed to the JoinParameter's own list. This class keeps no copy, so
		''' clearing has to go through ClearResultColumn.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and every local cache together. Clearing only the
		''' dictionary would leave cached conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumLote_loevtr_J = Nothing
			_DataGeracao_loevtr_J = Nothing
			_DataEnvio_loevtr_J = Nothing
			_DataRecepcao_loevtr_J = Nothing
			_VerAplRec_loevtr_J = Nothing
			_ProtocoloEnvio_loevtr_J = Nothing
			_GrupoEvento_loevtr_J = Nothing
			_TempoProcessamento_loevtr_J = Nothing
			_StatusEnvio_loevtr_J = Nothing
			_StatusProcessamento_loevtr_J = Nothing
			_UsrCad_loevtr_J = Nothing
		End Sub

		''' <summary>
		''' Reads through the cache first and then the tear-off. The tear-off itself returns an
		''' existing dictionary entry for this column, so repeated reads never add duplicates.
		''' </summary>
		Public ReadOnly Property NumLote_loevtr() As JoinCondition
			Get
				If _NumLote_loevtr_J Is Nothing Then
					_NumLote_loevtr_J = TearOff.NumLote_loevtr
				End If
				Return _NumLote_loevtr_J
			End Get
		End Property

		Public ReadOnly Property DataGeracao_loevtr() As JoinCondition
			Get
				If _DataGeracao_loevtr_J Is Nothing Then
					_DataGeracao_loevtr_J = TearOff.DataGeracao_loevtr
				End If
				Return _DataGeracao_loevtr_J
			End Get
		End Property

		Public ReadOnly Property DataEnvio_loevtr() As JoinCondition
			Get
				If _DataEnvio_loevtr_J Is Nothing Then
					_DataEnvio_loevtr_J = TearOff.DataEnvio_loevtr
				End If
				Return _DataEnvio_loevtr_J
			End Get
		End Property

		Public ReadOnly Property DataRecepcao_loevtr() As JoinCondition
			Get
				If _DataRecepcao_loevtr_J Is Nothing Then
					_DataRecepcao_loevtr_J = TearOff.DataRecepcao_loevtr
				End If
				Return _DataRecepcao_loevtr_J
			End Get
		End Property

		Public ReadOnly Property VerAplRec_loevtr() As JoinCondition
			Get
				If _VerAplRec_loevtr_J Is Nothing Then
					_VerAplRec_loevtr_J = TearOff.VerAplRec_loevtr
				End If
				Return _VerAplRec_loevtr_J
			End Get
		End Property

		Public ReadOnly Property ProtocoloEnvio_loevtr() As JoinCondition
			Get
				If _ProtocoloEnvio_loevtr_J Is Nothing Then
					_ProtocoloEnvio_loevtr_J = TearOff.ProtocoloEnvio_loevtr
				End If
				Return _ProtocoloEnvio_loevtr_J
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_loevtr() As JoinCondition
			Get
				If _GrupoEvento_loevtr_J Is Nothing Then
					_GrupoEvento_loevtr_J = TearOff.GrupoEvento_loevtr
				End If
				Return _GrupoEvento_loevtr_J
			End Get
		End Property

		Public ReadOnly Property TempoProcessamento_loevtr() As JoinCondition
			Get
				If _TempoProcessamento_loevtr_J Is Nothing Then
					_TempoProcessamento_loevtr_J = TearOff.TempoProcessamento_loevtr
				End If
				Return _TempoProcessamento_loevtr_J
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_loevtr() As JoinCondition
			Get
				If _StatusEnvio_loevtr_J Is Nothing Then
					_StatusEnvio_loevtr_J = TearOff.StatusEnvio_loevtr
				End If
				Return _StatusEnvio_loevtr_J
			End Get
		End Property

		Public ReadOnly Property StatusProcessamento_loevtr() As JoinCondition
			Get
				If _StatusProcessamento_loevtr_J Is Nothing Then
					_StatusProcessamento_loevtr_J = TearOff.StatusProcessamento_loevtr
				End If
				Return _StatusProcessamento_loevtr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_loevtr() As JoinCondition
			Get
				If _UsrCad_loevtr_J Is Nothing Then
					_UsrCad_loevtr_J = TearOff.UsrCad_loevtr
				End If
				Return _UsrCad_loevtr_J
			End Get
		End Property

		''' <summary>
		''' Adds or reuses a join condition tied to a column parameter. When a condition with the
		''' same key already exists, that condition is returned as it is, and the Operand argument
		''' is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim conditioname As String

			' Without a source clause the key is the bare column name. For example,
			' "@NumLote_loevtr" becomes "NumLote_loevtr", the same key the tear-off uses, so both
			' paths share one dictionary entry.
			If FromJoinClause Is Nothing Then
				conditioname = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias. For alias "L"
				' and parameter "@DataEnvio_loevtr" the key is "[L].[DataEnvio_loevtr]", which
				' stays separate from the bare-name entry.
				conditioname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim condition As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(conditioname) Then
				condition = _joinparameter.JoinConditions(conditioname)
			Else

				' A new condition gets the computed key, the given operand and Nothing in the last
				' argument. The tear-off passes the table name "LoteEventoREINF" in that position
				' instead.
				condition = New JoinCondition(conditioname, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

		''' <summary>
		''' Looks up or creates one condition per column in the JoinParameter's dictionary. Each
		''' column name is used both as the key and as the condition's name.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumLote_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					' Check-then-add keeps at most one entry per column key, so reading this
					' property any number of times yields the same condition object.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumLote_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.NumLote_loevtr)
					Else
						' The table name is passed as a fixed string rather than through
						' QuerySource, because this nested class has no reference to the entity.
						where = New JoinCondition(ColumnNames.NumLote_loevtr, Parameters.NumLote_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataGeracao_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataGeracao_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.DataGeracao_loevtr)
					Else
						where = New JoinCondition(ColumnNames.DataGeracao_loevtr, Parameters.DataGeracao_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataEnvio_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataEnvio_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.DataEnvio_loevtr)
					Else
						where = New JoinCondition(ColumnNames.DataEnvio_loevtr, Parameters.DataEnvio_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataRecepcao_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataRecepcao_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.DataRecepcao_loevtr)
					Else
						where = New JoinCondition(ColumnNames.DataRecepcao_loevtr, Parameters.DataRecepcao_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property VerAplRec_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.VerAplRec_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.VerAplRec_loevtr)
					Else
						where = New JoinCondition(ColumnNames.VerAplRec_loevtr, Parameters.VerAplRec_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ProtocoloEnvio_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ProtocoloEnvio_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.ProtocoloEnvio_loevtr)
					Else
						where = New JoinCondition(ColumnNames.ProtocoloEnvio_loevtr, Parameters.ProtocoloEnvio_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.GrupoEvento_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.GrupoEvento_loevtr)
					Else
						where = New JoinCondition(ColumnNames.GrupoEvento_loevtr, Parameters.GrupoEvento_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TempoProcessamento_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TempoProcessamento_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.TempoProcessamento_loevtr)
					Else
						where = New JoinCondition(ColumnNames.TempoProcessamento_loevtr, Parameters.TempoProcessamento_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusEnvio_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusEnvio_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.StatusEnvio_loevtr)
					Else
						where = New JoinCondition(ColumnNames.StatusEnvio_loevtr, Parameters.StatusEnvio_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusProcessamento_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusProcessamento_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.StatusProcessamento_loevtr)
					Else
						where = New JoinCondition(ColumnNames.StatusProcessamento_loevtr, Parameters.StatusProcessamento_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_loevtr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_loevtr) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_loevtr)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_loevtr, Parameters.UsrCad_loevtr, "", WhereParameter.Operand.Equal, False, Nothing, "LoteEventoREINF")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

	End Class 'JoinClause

	''' <summary>
	''' List of joins handed to the query by the Joins property. The indexer shadows the base one so
	''' callers get a typed JoinClause instead of the raw JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A fresh JoinClause is built on every indexer read, so its local caches do
					' not persist between reads. Conditions persist anyway because they are stored
					' in the JoinParameter. An unknown alias gives Nothing rather than an
					' exception.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

#Region "Fields Methods"

	''' <summary>
	''' Holds one Field slot per column for GetField. All slots start as Nothing, and only the code
	''' that calls GetField with them sets or reads them.
	''' </summary>
	Private Class MyFields

		Public Property NumLote_loevtr() As Field
			Get
				Return _NumLote_loevtr
			End Get
			Set(ByVal Value As Field)
				_NumLote_loevtr = Value
			End Set
		End Property
		Private _NumLote_loevtr As Field

		Public Property DataGeracao_loevtr() As Field
			Get
				Return _DataGeracao_loevtr
			End Get
			Set(ByVal Value As Field)
				_DataGeracao_loevtr = Value
			End Set
		End Property
		Private _DataGeracao_loevtr As Field

		Public Property DataEnvio_loevtr() As Field
			Get
				Return _DataEnvio_loevtr
			End Get
			Set(ByVal Value As Field)
				_DataEnvio_loevtr = Value
			End Set
		End Property
		Private _DataEnvio_loevtr As Field

		Public Property DataRecepcao_loevtr() As Field
			Get
				Return _DataRecepcao_loevtr
			End Get
			Set(ByVal Value As Field)
				_DataRecepcao_loevtr = Value
			End Set
		End Property
		Private _DataRecepcao_loevtr As Field

		Public Property VerAplRec_loevtr() As Field
			Get
				Return _VerAplRec_loevtr
			End Get
			Set(ByVal Value As Field)
				_VerAplRec_loevtr = Value
			End Set
		End Property
		Private _VerAplRec_loevtr As Field

		Public Property ProtocoloEnvio_loevtr() As Field
			Get
				Return _ProtocoloEnvio_loevtr
			End Get
			Set(ByVal Value As Field)
				_ProtocoloEnvio_loevtr = Value
			End Set
		End Property
		Private _ProtocoloEnvio_loevtr As Field

		Public Property GrupoEvento_loevtr() As Field
			Get
				Return _GrupoEvento_loevtr
			End Get
			Set(ByVal Value As Field)
				_GrupoEvento_loevtr = Value
			End Set
		End Property
		Private _GrupoEvento_loevtr As Field

		Public Property TempoProcessamento_loevtr() As Field
			Get
				Return _TempoProcessamento_loevtr
			End Get
			Set(ByVal Value As Field)
				_TempoProcessamento_loevtr = Value
			End Set
		End Property
		Private _TempoProcessamento_loevtr As Field

		Public Property StatusEnvio_loevtr() As Field
			Get
				Return _StatusEnvio_loevtr
			End Get
			Set(ByVal Value As Field)
				_StatusEnvio_loevtr = Value
			End Set
		End Property
		Private _StatusEnvio_loevtr As Field

		Public Property StatusProcessamento_loevtr() As Field
			Get
				Return _StatusProcessamento_loevtr
			End Get
			Set(ByVal Value As Field)
				_StatusProcessamento_loevtr = Value
			End Set
		End Property
		Private _StatusProcessamento_loevtr As Field

		Public Property UsrCad_loevtr() As Field
			Get
				Return _UsrCad_loevtr
			End Get
			Set(ByVal Value As Field)
				_UsrCad_loevtr = Value
			End Set
		End Property
		Private _UsrCad_loevtr As Field

	End Class

	''' <summary>
	''' One MyFields per entity, created with the entity. Every typed property passes its slot from
	''' here.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' The three clause holders stay Nothing until first use through Where, Aggregate or Joins.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#End Region

#Region "Where"
	''' <summary>
	''' Lazily creates the WhereClause bound to this entity. Later reads return the same clause and
	''' therefore the same cached parameters.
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
	''' 	Used to query the other tables related to this one and that are loaded in query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and given to Query.SetJoins only once. Later reads return the
			' same list, so joins added through it stay attached to the query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


#End Region


#Region "Aggregate Clause"
	''' <summary>
	''' Created on first read and reused after that, like Where. AggregateClauseReset is the way to
	''' start over without discarding the entity.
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

#Region "Insert Method"

	''' <summary>
	''' Builds an INSERT that lists every column except the identity key and then assigns
	''' SCOPE_IDENTITY() to the key's output parameter. This is how the generated NumLote_loevtr
	''' comes back from the database.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command

		Dim sFields As StringBuilder = New StringBuilder
		Dim sValues As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends the ten data parameters and then the key. The placeholders are
		' positional "?" marks, so this append order is the binding order of the command text.
		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' The key is skipped here, so ten columns produce
			' "[DataGeracao_loevtr],...,[UsrCad_loevtr]," and ten "?," entries. The key parameter
			' stays in the collection to fill the final placeholder.
			If (p.Name <> Parameters.NumLote_loevtr.Name) Then
				sFields.Append("[")
				sFields.Append(p.Name.Replace("@", ""))
				sFields.Append("],")
				sValues.Append("?,")
			End If
		Next

		Dim p_NumLote_loevtr As Parameter = New Parameter
		' Looked up by name in this command's collection, so the direction change below applies to
		' the parameter the command actually binds.
		p_NumLote_loevtr = cmd.Parameters(Parameters.NumLote_loevtr.Name)
		' Marked as output so that after execution it carries the value assigned by SELECT ? =
		' SCOPE_IDENTITY().
		p_NumLote_loevtr.Direction = ParameterDirectionEnum.adParamOutput


		' ToString(0, Length - 1) drops the trailing comma from each list. The last "?" is the key
		' parameter, which is last in the collection, so the positional order lines up.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
										New Object() {Me.QuerySource, sFields.ToString(0, sFields.Length - 1), _
											  sValues.ToString(0, sValues.Length - 1), "?"})


		Return cmd

	End Function
#End Region

#Region "Update Method"

	''' <summary>
	''' Uses the same CreateParameters order as the insert command, including the key as the final
	''' parameter. The SQL text itself comes from the base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command


		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)


		' GetSQLUpdate receives the whole parameter collection. Any change to the append order in
		' CreateParameters affects this text as well.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
#End Region

#Region "Delete Method"
	''' <summary>
	''' A delete needs only the key, so the command gets that single parameter. The generated
	''' declaration text comes before the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sWhere As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Appended before CriaDeclaracaoParametros reads the collection, so the generated text
		' covers this parameter.
		cmd.Parameters.Append(Parameters.NumLote_loevtr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
		' both match on NumLote_loevtr.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd

	End Function
#End Region

#Region " CreateParameters "

	''' <summary>
	''' Shared by the insert and update builders. The key must stay last, because the insert relies
	''' on it filling the final "?" after all column placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.DataGeracao_loevtr)
		cmd.Parameters.Append(Parameters.DataEnvio_loevtr)
		cmd.Parameters.Append(Parameters.DataRecepcao_loevtr)
		cmd.Parameters.Append(Parameters.VerAplRec_loevtr)
		cmd.Parameters.Append(Parameters.ProtocoloEnvio_loevtr)
		cmd.Parameters.Append(Parameters.GrupoEvento_loevtr)
		cmd.Parameters.Append(Parameters.TempoProcessamento_loevtr)
		cmd.Parameters.Append(Parameters.StatusEnvio_loevtr)
		cmd.Parameters.Append(Parameters.StatusProcessamento_loevtr)
		cmd.Parameters.Append(Parameters.UsrCad_loevtr)
		cmd.Parameters.Append(Parameters.NumLote_loevtr)

	End Sub

#End Region

#Region "GetPrimaryKeyFields"
	''' <summary>
	''' Esse metodo serve para informar quais colunas compoem a chave primaria
	''' da tabela.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		' Dim pk(0) creates a one-element array, matching the single key column.
		Dim pk(0) As String
		pk(0) = ColumnNames.NumLote_loevtr

		Return pk

	End Function
#End Region

#Region "GetIdentityField"
	Protected Overrides Function GetIdentityField() As String
		' The identity column is the same as the key column, which is why the insert leaves it out
		' of the column list and reads it back instead.
		Return ColumnNames.NumLote_loevtr
	End Function
#End Region

#Region "Where Parameters"

	''' <summary>
	''' Parameter templates, one per column. Each read calls CriaADODBAParameter again with the
	''' name, SQL type and size, so nothing is stored in this class.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumLote_loevtr As Parameter
			Get
				' The name carries the "@" prefix. The insert builder and AddJoinCondition strip
				' it with Replace to obtain the bare column name.
				Return UAUADODBUtil.CriaADODBAParameter("@NumLote_loevtr", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataGeracao_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataGeracao_loevtr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataEnvio_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEnvio_loevtr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRecepcao_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRecepcao_loevtr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VerAplRec_loevtr As Parameter
			Get
				' Only the character columns give a non-zero size: 20 here, 40 for
				' ProtocoloEnvio_loevtr and 8 for UsrCad_loevtr. The numeric and date columns pass
				' 0.
				Return UAUADODBUtil.CriaADODBAParameter("@VerAplRec_loevtr", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property ProtocoloEnvio_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProtocoloEnvio_loevtr", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoEvento_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoEvento_loevtr", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TempoProcessamento_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TempoProcessamento_loevtr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusEnvio_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusEnvio_loevtr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusProcessamento_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusProcessamento_loevtr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_loevtr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_loevtr", SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class

#End Region

#Region "Column Names"

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties because the ComClass attribute
	''' makes this class visible to COM. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> _
	Public Class LoteEventoREINFColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property NumLote_loevtr() As String
			Get
				Return ColumnNames.NumLote_loevtr
			End Get
		End Property

		Public ReadOnly Property DataGeracao_loevtr() As String
			Get
				Return ColumnNames.DataGeracao_loevtr
			End Get
		End Property

		Public ReadOnly Property DataEnvio_loevtr() As String
			Get
				Return ColumnNames.DataEnvio_loevtr
			End Get
		End Property

		Public ReadOnly Property DataRecepcao_loevtr() As String
			Get
				Return ColumnNames.DataRecepcao_loevtr
			End Get
		End Property

		Public ReadOnly Property VerAplRec_loevtr() As String
			Get
				Return ColumnNames.VerAplRec_loevtr
			End Get
		End Property

		Public ReadOnly Property ProtocoloEnvio_loevtr() As String
			Get
				Return ColumnNames.ProtocoloEnvio_loevtr
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_loevtr() As String
			Get
				Return ColumnNames.GrupoEvento_loevtr
			End Get
		End Property

		Public ReadOnly Property TempoProcessamento_loevtr() As String
			Get
				Return ColumnNames.TempoProcessamento_loevtr
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_loevtr() As String
			Get
				Return ColumnNames.StatusEnvio_loevtr
			End Get
		End Property

		Public ReadOnly Property StatusProcessamento_loevtr() As String
			Get
				Return ColumnNames.StatusProcessamento_loevtr
			End Get
		End Property

		Public ReadOnly Property UsrCad_loevtr() As String
			Get
				Return ColumnNames.UsrCad_loevtr
			End Get
		End Property

	End Class

	''' <summary>
	''' Column names used as keys for GetField, IsColumnNull, SetColumnNull, the join dictionaries
	''' and the where and aggregate parameters. Each constant's value is spelled the same as its
	''' name.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const NumLote_loevtr As String = "NumLote_loevtr"
		Public Const DataGeracao_loevtr As String = "DataGeracao_loevtr"
		Public Const DataEnvio_loevtr As String = "DataEnvio_loevtr"
		Public Const DataRecepcao_loevtr As String = "DataRecepcao_loevtr"
		Public Const VerAplRec_loevtr As String = "VerAplRec_loevtr"
		Public Const ProtocoloEnvio_loevtr As String = "ProtocoloEnvio_loevtr"
		Public Const GrupoEvento_loevtr As String = "GrupoEvento_loevtr"
		Public Const TempoProcessamento_loevtr As String = "TempoProcessamento_loevtr"
		Public Const StatusEnvio_loevtr As String = "StatusEnvio_loevtr"
		Public Const StatusProcessamento_loevtr As String = "StatusProcessamento_loevtr"
		Public Const UsrCad_loevtr As String = "UsrCad_loevtr"

	End Class
#End Region

#Region "Item Method"
	''' <summary>
	''' Movimenta o RecordSet para o registro de posição especificada
	''' e mostra as informações do mesmo.
	''' </summary>
	''' <param name="Index">Número do registro a ser mostrado.</param>
	Public Sub Item(ByVal Index As Integer)

		' Index is zero-based. Example with RowCount 3: Index 0 or a negative value gives the
		' first row. Index 2 gives the third row after two MoveNext calls. Index 3 or more
		' moves twice, to the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0, any Index of 0 or more enters this branch, and the loop 0 To -2
			' runs no times, so only Rewind happens.
			For x As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For x As Integer = 0 To (Index - 1)
				Me.MoveNext()
			Next x
		End If

	End Sub

#End Region

#Region "GERADOR DE FUNCOES"

#Region "1 - ValidaDados Privada"

	''' <summary>
	''' Single entry point for validation before AddNew, Insert and Alter. The current check is only
	''' the not-null check below.
	''' </summary>
	Private Sub ValidaDados(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo)

		Try

			Me.ValidaDadosNotNull(objLoteEventoREINFInfo)

		Catch ex As Exception
			' Throw without an argument rethrows the caught exception with its stack trace intact.
			Throw
		End Try

	End Sub

#End Region

#Region "2 - ValidaDELETE"

	Private Sub ValidaDELETE(ByVal NumLote_loevtr As Int64)

	End Sub


#End Region

#Region "4 - ValidaDadosNotNull Privada"

	''' <summary>
	''' Collects the names of required fields that are missing and throws once for all of them,
	''' rather than stopping at the first one.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo)

		Dim sLinhaCampos As String = ""
		Try
			' A DataGeracao equal to the value CDate gives for this midnight text counts as
			' missing. A non-Nothing but empty string in the checks below still passes, because Is
			' Nothing tests only the reference.
			If objLoteEventoREINFInfo.DataGeracao_loevtr = CDate("#12:00:00 AM#") Then sLinhaCampos += "DataGeracao_loevtr,"
			If objLoteEventoREINFInfo.VerAplRec_loevtr Is Nothing Then sLinhaCampos += "VerAplRec_loevtr,"
			If objLoteEventoREINFInfo.UsrCad_loevtr Is Nothing Then sLinhaCampos += "UsrCad_loevtr,"

			' For example, with VerAplRec and UsrCad both Nothing, the list is
			' "VerAplRec_loevtr,UsrCad_loevtr," including the trailing comma. That list is passed
			' as the second argument of ExceptionValoresInvalidos.
			If sLinhaCampos <> "" Then Throw New ExceptionValoresInvalidos("", sLinhaCampos)

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#End Region


#Region "GERADOR DE FUNCOES - Com DTO"

#Region "1 - AddNew DTO"

	''' <summary>
	''' Writes a DTO's values into the loaded recordset. When rows are loaded and the DTO's key is
	''' found, that row is overwritten; otherwise a new row is added. The DTO's NumLote_loevtr is
	''' only used for the lookup and is never copied.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo)

		Try
			'---------------------------------------
			'---- CHAMA A VALIDAÇÃO DO BUSINESS
			ValidaDados(objLoteEventoREINFInfo)

			' With no rows loaded there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objLoteEventoREINFInfo)
				' FindByPrimaryKey leaves the view at EOF when the key is missing. Only then is a
				' new row appended; otherwise the assignments below change the found row.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If


			' DataGeracao, VerAplRec, GrupoEvento and UsrCad are copied directly. The other
			' columns copy null when the DTO reports null, so a null in the DTO clears any value
			' the found row held.
			DataGeracao_loevtr = objLoteEventoREINFInfo.DataGeracao_loevtr
			' Uses the DTO's own ColumnNames() for both the null test and SetColumnNull on this
			' entity, so the two classes must agree on column names.
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().DataEnvio_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().DataEnvio_loevtr)
			Else
				DataEnvio_loevtr = objLoteEventoREINFInfo.DataEnvio_loevtr
			End If
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().DataRecepcao_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().DataRecepcao_loevtr)
			Else
				DataRecepcao_loevtr = objLoteEventoREINFInfo.DataRecepcao_loevtr
			End If
			VerAplRec_loevtr = objLoteEventoREINFInfo.VerAplRec_loevtr
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().ProtocoloEnvio_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().ProtocoloEnvio_loevtr)
			Else
				ProtocoloEnvio_loevtr = objLoteEventoREINFInfo.ProtocoloEnvio_loevtr
			End If
			GrupoEvento_loevtr = objLoteEventoREINFInfo.GrupoEvento_loevtr
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().TempoProcessamento_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().TempoProcessamento_loevtr)
			Else
				TempoProcessamento_loevtr = objLoteEventoREINFInfo.TempoProcessamento_loevtr
			End If
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().StatusEnvio_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().StatusEnvio_loevtr)
			Else
				StatusEnvio_loevtr = objLoteEventoREINFInfo.StatusEnvio_loevtr
			End If
			If objLoteEventoREINFInfo.IsColumnNull(objLoteEventoREINFInfo.ColumnNames().StatusProcessamento_loevtr) Then
				Me.SetColumnNull(objLoteEventoREINFInfo.ColumnNames().StatusProcessamento_loevtr)
			Else
				StatusProcessamento_loevtr = objLoteEventoREINFInfo.StatusProcessamento_loevtr
			End If
			UsrCad_loevtr = objLoteEventoREINFInfo.UsrCad_loevtr

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "2 - Insert DTO"

	''' <summary>
	''' Validates, then lets the base insert handle the DTO. The value returned is the
	''' NumLote_loevtr the DTO holds once MyBase.Insert returns.
	''' </summary>
	Public Function Insert(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo) As Integer

		Try
			'-----------------------------------
			'---- CHAMA A VALIDAÇÃO DO BUSINESS
			Me.ValidaDados(objLoteEventoREINFInfo)

			MyBase.Insert(objLoteEventoREINFInfo)


			' The return type is Integer while the key is Long. Under Option Strict Off the
			' conversion is implicit, and a key above Integer.MaxValue raises OverflowException
			' here.
			Return objLoteEventoREINFInfo.NumLote_loevtr

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

#Region "3 - Alter DTO"

	''' <summary>
	''' Same validation as Insert, followed by the base Alter with the DTO. Validation failures
	''' throw before anything is passed on.
	''' </summary>
	Public Sub Alter(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo)

		Try
			'-----------------------------------
			'---- CHAMA A VALIDAÇÃO DO BUSINESS
			Me.ValidaDados(objLoteEventoREINFInfo)

			'---------------------------------
			MyBase.Alter(objLoteEventoREINFInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "4 - Delete Primario"

	''' <summary>
	''' Builds a DTO that carries only the key and delegates to the DTO overload, so both delete
	''' paths end in the same code.
	''' </summary>
	Public Sub Delete(ByVal NumLote_loevtr As Int64)


		Try
			'-----------------------------------
			'---- CHAMA A VALIDAÇÃO DO BUSINESS
			ValidaDELETE(NumLote_loevtr)

			Dim dto As LoteEventoREINFInfo = New LoteEventoREINFInfo
			dto.NumLote_loevtr = NumLote_loevtr

			' Overload resolution picks Delete(LoteEventoREINFInfo) from the argument type, so
			' this is not a recursive call.
			Me.Delete(dto)

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "5 - Delete DTO"

	''' <summary>
	''' Calls the base delete with the DTO, then also removes the matching row from the loaded
	''' recordset, when one exists, so the in-memory rows stay in step.
	''' </summary>
	Public Sub Delete(ByVal objLoteEventoREINFInfo As LoteEventoREINFInfo)

		Dim objLoteEventoREINF As LoteEventoREINF = New LoteEventoREINF
		Try
			'-----------------------------------
			'---- CHAMA A VALIDAÇÃO DO BUSINESS
			ValidaDELETE(objLoteEventoREINFInfo.NumLote_loevtr)

			' The base delete runs first, so if it throws, the loaded recordset is left unchanged.
			MyBase.Delete(objLoteEventoREINFInfo)


			'---- EXCLUI O REGISTRO DA TABELA MÃE
			If Me.RowCount <> 0 Then
				' The Armazenar/Restaurar pair brackets the lookup, because FindByPrimaryKey
				' repositions the view between them.
				Me.ArmazenarPosicaoEFiltro()


				Dim objLoteEventoREINFInfoFind As LoteEventoREINFInfo
				objLoteEventoREINFInfoFind = New LoteEventoREINFInfo

				objLoteEventoREINFInfoFind.NumLote_loevtr = objLoteEventoREINFInfo.NumLote_loevtr

				' A separate DTO with only the key is searched, so the other fields of the
				' caller's DTO play no part in finding the row.
				Me.FindByPrimaryKey(objLoteEventoREINFInfoFind)

				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Removes only the current row, the one FindByPrimaryKey positioned on, and
					' AcceptChanges is limited to that same row.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, as long as ArmazenarPosicaoEFiltro ran
				' above.
				Me.RestaurarPosicaoFiltro()
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "6 - GetInfoData DTO - Pegando as informações do componente e jogando no DTO"

	''' <summary>
	''' Copies the current row into a new DTO, the reverse of AddNew(DTO). The key is copied here,
	''' and nullable columns are copied only when they hold a value.
	''' </summary>
	Public Function GetInfoData() As LoteEventoREINFInfo

		Dim objDTO As LoteEventoREINFInfo

		objDTO = New LoteEventoREINFInfo
		' The fields are filled only when there is a current row, that is, when the view is
		' at neither BOF nor EOF. Otherwise the DTO is returned with only its defaults.
		If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF = False Then 'O último registro nunca vai ser o EOF
			objDTO.NumLote_loevtr = Me.NumLote_loevtr
			objDTO.DataGeracao_loevtr = Me.DataGeracao_loevtr
			' The literal names match the ColumnNames constants. A null column is skipped, so the
			' DTO keeps its own default for that field.
			If Not Me.IsColumnNull("DataEnvio_loevtr") Then
				objDTO.DataEnvio_loevtr = Me.DataEnvio_loevtr
			End If
			If Not Me.IsColumnNull("DataRecepcao_loevtr") Then
				objDTO.DataRecepcao_loevtr = Me.DataRecepcao_loevtr
			End If
			objDTO.VerAplRec_loevtr = Me.VerAplRec_loevtr
			If Not Me.IsColumnNull("ProtocoloEnvio_loevtr") Then
				objDTO.ProtocoloEnvio_loevtr = Me.ProtocoloEnvio_loevtr
			End If
			objDTO.GrupoEvento_loevtr = Me.GrupoEvento_loevtr
			If Not Me.IsColumnNull("TempoProcessamento_loevtr") Then
				objDTO.TempoProcessamento_loevtr = Me.TempoProcessamento_loevtr
			End If
			If Not Me.IsColumnNull("StatusEnvio_loevtr") Then
				objDTO.StatusEnvio_loevtr = Me.StatusEnvio_loevtr
			End If
			If Not Me.IsColumnNull("StatusProcessamento_loevtr") Then
				objDTO.StatusProcessamento_loevtr = Me.StatusProcessamento_loevtr
			End If
			objDTO.UsrCad_loevtr = Me.UsrCad_loevtr
		End If

		Return objDTO

	End Function

#End Region

#End Region


End Class
