' Maps the Parcelas table onto a SqlClientEntity subclass. Typed properties read and write the
' columns of whichever row the recordset cursor is on, and s_ properties expose the same columns
' as text, with NULL shown as an empty string. Insert, update and delete commands are built from
' the Parameters class, whose names double as column names. LoadAll and LoadByPrimaryKey fill the
' recordset through the base LoadFromSql. The Where, Aggregate and Joins members register filter,
' aggregate and join parameters on the base Query object, and each caches per-column objects until
' its reset call. The info-object methods validate a ParcelasInfo and then either copy it into the
' current row, pass it to the base insert, update or delete, or copy the current row back out, so
' a row must be loaded and positioned before its columns mean anything.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Text

''' <summary>
''' Base entity for the Parcelas table. It holds the current-row accessors, the command builders and
''' the where, aggregate and join helpers. Derived classes supply the concrete type.
''' </summary>
Public MustInherit Class _Parcelas
	Inherits SqlClientEntity

		''' <summary>
		''' Each entity instance has its own Field slots, so two instances never share cached
		''' fields.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' The constructor does nothing except fix QuerySource. Every SQL builder and every where
		''' registration in this class reads that value. VB runs this base constructor before the
		''' body of a derived constructor, so the name is in place before any derived code can load,
		''' insert, delete or filter.
		''' </summary>
		Public Sub New() 
			' This table name is spliced into the SQL text in brackets for key loads, inserts and
			' deletes, and without brackets in LoadAll.
			Me.QuerySource = "Parcelas"
		End Sub

	#Region "Default Functions"
		''' <summary>
		''' Forwards to the base AddNew unchanged. The AddNew overload that takes a ParcelasInfo
		''' calls MyBase.AddNew directly, not this override. Anything added here would therefore not
		''' run when rows are added from an info object, only when callers use this parameterless
		''' form.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Returns the Boolean that LoadFromSql reports. adCmdText tells ADO to treat the string as
		''' a SQL statement rather than as a table or stored procedure name. Every command and load
		''' in this class uses that same flag, so none of them depends on a stored procedure
		''' existing on the server.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim listParameters As ListDictionary = Nothing
					
			' No parameters are passed because the statement has no placeholders, and every row of
			' the table is loaded without a filter.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Tipo_par is the single-column key and is sent as VarChar(3). The return value is
		''' whatever LoadFromSql reports.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Tipo_par As String) As Boolean

			' The dictionary is keyed by a newly built Parameter object and holds the key value as
			' its entry. The same dictionary feeds both CriaDeclaracaoParametros, which produces
			' the declaration text, and LoadFromSql, which receives the value when the statement
			' runs.
			Dim listParameters As ListDictionary = New ListDictionary()
			Dim sqlGetCabBO As String = String.Empty
			listParameters.Add(_Parcelas.Parameters.Tipo_par, Tipo_par)
			' The declaration text goes before the SELECT so the key parameter is declared before
			' the WHERE condition from GetWherePrimaryKey uses it.
			sqlGetCabBO = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
			' The bracketed table name lets a QuerySource with spaces or a reserved word still
			' parse. For QuerySource "Parcelas" this line adds SELECT * FROM [Parcelas] WHERE,
			' with a trailing space, and the key condition is appended after it.
			sqlGetCabBO = sqlGetCabBO & "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
			sqlGetCabBO = sqlGetCabBO & MyBase.GetWherePrimaryKey()
			' The dictionary that produced the declaration text is the one passed here. This keeps
			' the declared parameter and the value sent with it in step. Building a second
			' dictionary for this call would risk declaring one value and sending another.
			Return MyBase.LoadFromSql(sqlGetCabBO, listParameters, CommandTypeEnum.adCmdText)

		End Function

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs, and nothing in this class resets it
	''' afterwards.
	''' </summary>
	Private miColumnNames As ParcelasColumnNames
	''' <summary>
	''' One instance is created and reused. ColumnNames is hidden from COM, so COM callers read
	''' column names through this object.
	''' </summary>
	Public Function ColumnNamesCOM() As ParcelasColumnNames
		If miColumnNames Is Nothing Then
			' Built with no arguments. The object keeps no state of its own and only returns
			' ColumnNames constants, so sharing one instance among callers has no side effects.
			miColumnNames = New ParcelasColumnNames
		End If
		Return miColumnNames
	End Function

#End Region	

#Region "Properties"
		''' <summary>
		''' Every typed property below has this shape. GetField receives this instance's MyFields
		''' slot together with the ColumnNames constant, and the typed helper reads or writes that
		''' column of the current row. Which row that is depends on the cursor, so a load, Item or
		''' FindByPrimaryKey changes what the same getter returns without any change to this
		''' property.
		''' </summary>
		Public Overridable Property Tipo_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Tipo_par, ColumnNames.Tipo_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Tipo_par, ColumnNames.Tipo_par), Value)
			End Set
		End Property

		''' <summary>
		''' Descricao_par is one of the two columns that ValidaDadosNotNull requires, alongside
		''' Tipo_par. Insert, Alter and AddNew(info) therefore reject an info object whose
		''' Descricao_par is Nothing.
		''' </summary>
		Public Overridable Property Descricao_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Descricao_par, ColumnNames.Descricao_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Descricao_par, ColumnNames.Descricao_par), Value)
			End Set
		End Property

		''' <summary>
		''' A VB Byte holds 0 to 255, which is the range of the TinyInt parameter declared for this
		''' column in Parameters. A value outside that range cannot reach this setter as a Byte.
		''' </summary>
		Public Overridable Property AtInat_par() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.AtInat_par, ColumnNames.AtInat_par))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.AtInat_par, ColumnNames.AtInat_par), Value)
			End Set
		End Property

		''' <summary>
		''' The typed DateTime here pairs with the DateTime parameter in Parameters. The text form,
		''' s_DataCad_par, goes through SetDateTimeAsString and GetDateTimeAsString instead, so date
		''' parsing never happens in this property.
		''' </summary>
		Public Overridable Property DataCad_par() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_par, ColumnNames.DataCad_par))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_par, ColumnNames.DataCad_par), Value)
			End Set
		End Property

		Public Overridable Property TipoPara_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TipoPara_par, ColumnNames.TipoPara_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TipoPara_par, ColumnNames.TipoPara_par), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_par, ColumnNames.UsrCad_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_par, ColumnNames.UsrCad_par), Value)
			End Set
		End Property

		Public Overridable Property CategParc_par() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.CategParc_par, ColumnNames.CategParc_par))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.CategParc_par, ColumnNames.CategParc_par), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean properties pair with Bit parameters. ForaIRPF_par is the one Boolean that
		''' AddNew(info) and GetInfoData copy with a null check. Every other flag is copied as a
		''' plain value.
		''' </summary>
		Public Overridable Property ForaIRPF_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.ForaIRPF_par, ColumnNames.ForaIRPF_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.ForaIRPF_par, ColumnNames.ForaIRPF_par), Value)
			End Set
		End Property

		''' <summary>
		''' This flag and the two after it are copied by AddNew(info) and GetInfoData without a null
		''' check, unlike ForaIRPF_par. A NULL in the source therefore reaches them only as whatever
		''' the typed getter yields.
		''' </summary>
		Public Overridable Property DesconsiderarNoDescQuitacao_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DesconsiderarNoDescQuitacao_par, ColumnNames.DesconsiderarNoDescQuitacao_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DesconsiderarNoDescQuitacao_par, ColumnNames.DesconsiderarNoDescQuitacao_par), Value)
			End Set
		End Property

		Public Overridable Property DesconsiderarNoEnvioPorEmail_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DesconsiderarNoEnvioPorEmail_par, ColumnNames.DesconsiderarNoEnvioPorEmail_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DesconsiderarNoEnvioPorEmail_par, ColumnNames.DesconsiderarNoEnvioPorEmail_par), Value)
			End Set
		End Property

		Public Overridable Property DesconsiderarNoRateioCobranca_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DesconsiderarNoRateioCobranca_par, ColumnNames.DesconsiderarNoRateioCobranca_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DesconsiderarNoRateioCobranca_par, ColumnNames.DesconsiderarNoRateioCobranca_par), Value)
			End Set
		End Property

		Public Overridable Property CategMovFin_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CategMovFin_par, ColumnNames.CategMovFin_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CategMovFin_par, ColumnNames.CategMovFin_par), Value)
			End Set
		End Property

		Public Overridable Property Financiamento_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Financiamento_par, ColumnNames.Financiamento_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Financiamento_par, ColumnNames.Financiamento_par), Value)
			End Set
		End Property

		Public Overridable Property Cap_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Cap_par, ColumnNames.Cap_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Cap_par, ColumnNames.Cap_par), Value)
			End Set
		End Property

		Public Overridable Property TipoSerie_par() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoSerie_par, ColumnNames.TipoSerie_par))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoSerie_par, ColumnNames.TipoSerie_par), Value)
			End Set
		End Property

		Public Overridable Property AplicarCurvaObra_par() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.AplicarCurvaObra_par, ColumnNames.AplicarCurvaObra_par))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.AplicarCurvaObra_par, ColumnNames.AplicarCurvaObra_par), Value)
			End Set
		End Property

		''' <summary>
		''' Sent as VarChar(3), the same declared size as Tipo_par and TipoPara_par.
		''' </summary>
		Public Overridable Property TipoNovaParcelaParcial_par() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TipoNovaParcelaParcial_par, ColumnNames.TipoNovaParcelaParcial_par))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TipoNovaParcelaParcial_par, ColumnNames.TipoNovaParcelaParcial_par), Value)
			End Set
		End Property
#End Region

#Region "String Properties"
		''' <summary>
		''' The s_ properties map a NULL column to "" and map "" back to NULL. An empty string
		''' therefore cannot be stored through them. The same rule holds for every s_ property
		''' below.
		''' </summary>
		Public Overridable Property s_Tipo_par() As String
			Get
				' The null check must come first. The text getter is reached only when the column
				' holds a value, and that ordering is what turns a NULL into an empty string
				' instead of passing it through GetStringAsString.
				If MyBase.IsColumnNull(ColumnNames.Tipo_par) Then
					Return String.Empty
				Else
					' GetField receives the same slot and column name that the typed getter uses,
					' so the text form and the typed form read one and the same field.
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_par, ColumnNames.Tipo_par))
				End If
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as "", so both Nothing and an empty string set
				' the column to NULL.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Tipo_par)
				Else
					' The assignment goes through the Overridable Tipo_par property rather than
					' straight to the field. A derived class that overrides Tipo_par therefore
					' also sees every write made through s_Tipo_par.
					Tipo_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descricao_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Descricao_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_par, ColumnNames.Descricao_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Descricao_par)
				Else
					Descricao_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.AtInat_par) Then
					Return String.Empty
				Else
					' For Byte columns, GetByteAsString returns the stored number as text. How
					' text that is not a valid Byte is handled on the way in is decided by
					' SetByteAsString, not by this property.
					Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_par, ColumnNames.AtInat_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.AtInat_par)
				Else
					' The text is converted to Byte before it is assigned through the typed
					' property, so both forms write through the same field.
					AtInat_par = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_par) Then
					Return String.Empty
				Else
					' Date formatting on read and parsing on write are both left to the base
					' helpers, so this property fixes no date format of its own.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_par, ColumnNames.DataCad_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_par)
				Else
					DataCad_par = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoPara_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoPara_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPara_par, ColumnNames.TipoPara_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.TipoPara_par)
				Else
					TipoPara_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_par, ColumnNames.UsrCad_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_par)
				Else
					UsrCad_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CategParc_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CategParc_par) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.CategParc_par, ColumnNames.CategParc_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CategParc_par)
				Else
					CategParc_par = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ForaIRPF_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ForaIRPF_par) Then
					Return String.Empty
				Else
					' Boolean columns use GetBooleanAsString on read and SetBooleanAsString on
					' write. The other flag s_ properties below follow the same pairing, so the
					' text they return is whatever that helper produces.
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ForaIRPF_par, ColumnNames.ForaIRPF_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.ForaIRPF_par)
				Else
					ForaIRPF_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DesconsiderarNoDescQuitacao_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DesconsiderarNoDescQuitacao_par) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DesconsiderarNoDescQuitacao_par, ColumnNames.DesconsiderarNoDescQuitacao_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DesconsiderarNoDescQuitacao_par)
				Else
					DesconsiderarNoDescQuitacao_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DesconsiderarNoEnvioPorEmail_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DesconsiderarNoEnvioPorEmail_par) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DesconsiderarNoEnvioPorEmail_par, ColumnNames.DesconsiderarNoEnvioPorEmail_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DesconsiderarNoEnvioPorEmail_par)
				Else
					DesconsiderarNoEnvioPorEmail_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DesconsiderarNoRateioCobranca_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DesconsiderarNoRateioCobranca_par) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DesconsiderarNoRateioCobranca_par, ColumnNames.DesconsiderarNoRateioCobranca_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DesconsiderarNoRateioCobranca_par)
				Else
					DesconsiderarNoRateioCobranca_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CategMovFin_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CategMovFin_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CategMovFin_par, ColumnNames.CategMovFin_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CategMovFin_par)
				Else
					CategMovFin_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Financiamento_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Financiamento_par) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Financiamento_par, ColumnNames.Financiamento_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Financiamento_par)
				Else
					Financiamento_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Cap_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Cap_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_par, ColumnNames.Cap_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Cap_par)
				Else
					Cap_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoSerie_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoSerie_par) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoSerie_par, ColumnNames.TipoSerie_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.TipoSerie_par)
				Else
					TipoSerie_par = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AplicarCurvaObra_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.AplicarCurvaObra_par) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AplicarCurvaObra_par, ColumnNames.AplicarCurvaObra_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.AplicarCurvaObra_par)
				Else
					AplicarCurvaObra_par = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoNovaParcelaParcial_par() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoNovaParcelaParcial_par) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoNovaParcelaParcial_par, ColumnNames.TipoNovaParcelaParcial_par))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.TipoNovaParcelaParcial_par)
				Else
					TipoNovaParcelaParcial_par = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' The clause is built on first read and kept for the lifetime of the entity. The per-column
	''' parameters cached inside it stay there across later reads until WhereClauseReset is called
	''' on that same clause object.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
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
	''' Built lazily like Where but with separate caches. An aggregate reset leaves the where caches
	''' untouched, and a where reset leaves the aggregate caches untouched.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' A fresh command is built on each call. CreateParameters must fill it before the loop,
	''' because the loop derives the whole column list and the whole placeholder list from those
	''' parameters and has no other source of column names.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		' This is a text command with positional markers. ADO binds each '?' to the parameter at
		' the same position in cmd.Parameters.
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Each pass appends exactly one bracketed name and one marker, so the two lists always end
		' with the same count of entries.
		For Each p As Parameter In cmd.Parameters
			columns.Append("[")
			' Column names are taken from the parameter names with the "@" removed, so every name
			' in the Parameters class must equal its column name. For example, "@Cap_par" becomes
			' [Cap_par].
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' The placeholders are positional, so the Nth "?" takes the Nth parameter appended by
		' CreateParameters, and the column list is built in that same order. ToString(0, Length -
		' 1) drops the trailing comma. With the 17 parameters this gives
		' "[Tipo_par],[Descricao_par],...,[TipoNovaParcelaParcial_par]" and seventeen "?" marks.
		' An empty parameter list would make the length -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter list as the insert, but the statement text comes from the base
	''' GetSQLUpdate reading cmd.Parameters. A column added to CreateParameters therefore appears in
	''' both the insert and the update without further edits here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update text is built from the full parameter set, so every column, including the
		' key, is sent.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Unlike insert and update, this command carries one parameter and does not call
	''' CreateParameters. Changes to the column list therefore do not affect deletes.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because the WHERE condition names only the primary
		' key.
		cmd.Parameters.Append(_Parcelas.Parameters.Tipo_par)
		' The declaration text must come first and the DELETE is appended after it, so the
		' parameter is declared before the statement that uses it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Uses the same bracketed QuerySource and the same GetWherePrimaryKey condition as
		' LoadByPrimaryKey. A row that a key load finds is matched by the same condition here.
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order of these appends fixes the order of the INSERT columns and placeholders. The key
	''' is appended too, so it is sent on insert and on update alike.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		' There are seventeen appends, one per ColumnNames constant. A new column needs an append
		' here, a constant, a MyFields slot and a Parameters property. Without the append it is
		' left out of both the insert text and the update text.
		cmd.Parameters.Append(_Parcelas.Parameters.Tipo_par)
		cmd.Parameters.Append(_Parcelas.Parameters.Descricao_par)
		cmd.Parameters.Append(_Parcelas.Parameters.AtInat_par)
		cmd.Parameters.Append(_Parcelas.Parameters.DataCad_par)
		cmd.Parameters.Append(_Parcelas.Parameters.TipoPara_par)
		cmd.Parameters.Append(_Parcelas.Parameters.UsrCad_par)
		cmd.Parameters.Append(_Parcelas.Parameters.CategParc_par)
		cmd.Parameters.Append(_Parcelas.Parameters.ForaIRPF_par)
		cmd.Parameters.Append(_Parcelas.Parameters.DesconsiderarNoDescQuitacao_par)
		cmd.Parameters.Append(_Parcelas.Parameters.DesconsiderarNoEnvioPorEmail_par)
		cmd.Parameters.Append(_Parcelas.Parameters.DesconsiderarNoRateioCobranca_par)
		cmd.Parameters.Append(_Parcelas.Parameters.CategMovFin_par)
		cmd.Parameters.Append(_Parcelas.Parameters.Financiamento_par)
		cmd.Parameters.Append(_Parcelas.Parameters.Cap_par)
		cmd.Parameters.Append(_Parcelas.Parameters.TipoSerie_par)
		cmd.Parameters.Append(_Parcelas.Parameters.AplicarCurvaObra_par)
		cmd.Parameters.Append(_Parcelas.Parameters.TipoNovaParcelaParcial_par)
	End Sub

	''' <summary>
	''' Tipo_par alone identifies a row, and it is the only key column used on delete and in key
	''' lookups.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The array element is the ColumnNames constant. It equals the Parameters.Tipo_par name
		' with its '@' removed, so the key column and the key parameter stay matched.
		Return New String() {_Parcelas.ColumnNames.Tipo_par}
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. An Index
	''' of RowCount or more leaves the cursor on the last row. Zero or a negative Index selects the
	''' first row. With RowCount 5, Index 3 makes three MoveNext calls and lands on the fourth row.
	''' Index 9 makes four calls and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 0, any Index of 0 or more lands in this branch. The loop below then runs
		' zero times because its upper bound becomes -2, so the call only rewinds.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Starting from the first row, it takes RowCount - 1 moves to reach the last row. The
			' bound RowCount - 2 on a loop that starts at zero gives exactly that many moves.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Using Index - 1 as the bound gives Index moves, so positions are counted from zero.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Nothing in this class clears or replaces the proxy once it exists, so joins added through it
	''' stay attached to this entity.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created on first access and handed to Query.SetJoins only then. The query and
	''' this property then share one list, and later reads never call SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' SetJoins runs in the same block that creates the proxy, and the null check
				' guards both lines. The query is therefore handed the proxy once per entity.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Validation and Maintenance"
	''' <summary>
	''' Insert, Alter and AddNew(info) call this first, and it only forwards to ValidaDadosNotNull,
	''' so a rule added here applies to all three. The Delete overloads do not call it.
	''' </summary>
	Private Sub ValidaDados(ByVal objParcelasInfo As ParcelasInfo)
		' A Throw with no operand rethrows the same exception with its stack intact. The same
		' pattern in the methods below leaves errors exactly as they were raised.
		Try
			ValidaDadosNotNull(objParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Tipo_par As String)
	End Sub

	''' <summary>
	''' Only Tipo_par and Descricao_par are required. Empty strings pass, and only Nothing is
	''' rejected. All missing names are collected before one exception is thrown, so a caller sees
	''' every gap at once, for example "Tipo_par,Descricao_par," with its trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParcelasInfo As ParcelasInfo)
		Dim camposInvalidos As String = ""
		Try
			If objParcelasInfo.Tipo_par Is Nothing Then
				camposInvalidos &= "Tipo_par,"
			End If
			If objParcelasInfo.Descricao_par Is Nothing Then
				camposInvalidos &= "Descricao_par,"
			End If
			If camposInvalidos <> "" Then
				' Thrown inside the Try, so the Catch below rethrows it. Callers receive
				' ExceptionValoresInvalidos itself, not a wrapping exception.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Edits only the loaded recordset and sends no command itself. If a row with the same key is
	''' already loaded it is overwritten; otherwise a row is added. In both cases the copy that
	''' follows writes into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParcelasInfo As ParcelasInfo)
		Try
			' Validation runs before any row is found or added, so a missing required field leaves
			' the loaded rows untouched.
			ValidaDados(objParcelasInfo)
			' With no rows loaded, nothing can be found, so a new row is always added.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. If it does not reach EOF, the found row stays
				' current and is overwritten below, so a key that is already loaded is updated in
				' memory instead of being added twice.
				MyBase.FindByPrimaryKey(objParcelasInfo)
				' DefaultView is cast to the ADO RecordsetClass so that EOF can be read. CType
				' throws InvalidCastException if DefaultView holds any other type. EOF after the
				' search means the key is not among the loaded rows.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Tipo_par, Descricao_par, AtInat_par and the four Boolean flags are copied without a
			' null check. Every other column copies a NULL through as SetColumnNull, so a NULL in
			' the source does not become a default value here.
			Tipo_par = objParcelasInfo.Tipo_par
			Descricao_par = objParcelasInfo.Descricao_par
			AtInat_par = objParcelasInfo.AtInat_par
			' The source's own column name is used for the null mark, and it equals the constant
			' in ColumnNames.
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().DataCad_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().DataCad_par)
			Else
				' Assigned through the typed property, so the value lands in this entity's Field
				' slot for DataCad_par, just as a caller's direct assignment would.
				DataCad_par = objParcelasInfo.DataCad_par
			End If
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().TipoPara_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().TipoPara_par)
			Else
				TipoPara_par = objParcelasInfo.TipoPara_par
			End If
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().UsrCad_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().UsrCad_par)
			Else
				UsrCad_par = objParcelasInfo.UsrCad_par
			End If
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().CategParc_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().CategParc_par)
			Else
				CategParc_par = objParcelasInfo.CategParc_par
			End If
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().ForaIRPF_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().ForaIRPF_par)
			Else
				ForaIRPF_par = objParcelasInfo.ForaIRPF_par
			End If
			DesconsiderarNoDescQuitacao_par = objParcelasInfo.DesconsiderarNoDescQuitacao_par
			DesconsiderarNoEnvioPorEmail_par = objParcelasInfo.DesconsiderarNoEnvioPorEmail_par
			DesconsiderarNoRateioCobranca_par = objParcelasInfo.DesconsiderarNoRateioCobranca_par
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().CategMovFin_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().CategMovFin_par)
			Else
				CategMovFin_par = objParcelasInfo.CategMovFin_par
			End If
			Financiamento_par = objParcelasInfo.Financiamento_par
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().Cap_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().Cap_par)
			Else
				Cap_par = objParcelasInfo.Cap_par
			End If
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().TipoSerie_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().TipoSerie_par)
			Else
				TipoSerie_par = objParcelasInfo.TipoSerie_par
			End If
			AplicarCurvaObra_par = objParcelasInfo.AplicarCurvaObra_par
			If objParcelasInfo.IsColumnNull(objParcelasInfo.ColumnNames().TipoNovaParcelaParcial_par) Then
				MyBase.SetColumnNull(objParcelasInfo.ColumnNames().TipoNovaParcelaParcial_par)
			Else
				TipoNovaParcelaParcial_par = objParcelasInfo.TipoNovaParcelaParcial_par
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After validation, passes the whole info object to the base Insert. Unlike AddNew(info), this
	''' method does not touch the loaded rows.
	''' </summary>
	Public Overloads Sub Insert(ByVal objParcelasInfo As ParcelasInfo)
		Try
			' Validation runs first, so a missing Tipo_par or Descricao_par throws before any
			' command is built.
			ValidaDados(objParcelasInfo)
			MyBase.Insert(objParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Uses the same validation as Insert, so an update still needs Tipo_par and Descricao_par
	''' present even when only other columns are meant to change.
	''' </summary>
	Public Overloads Sub Alter(ByVal objParcelasInfo As ParcelasInfo)
		Try
			ValidaDados(objParcelasInfo)
			MyBase.Alter(objParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a ParcelasInfo that carries only the key and routes it through Delete(info), so the
	''' in-memory removal in that overload runs for this form as well.
	''' </summary>
	Public Overloads Sub Delete(ByVal Tipo_par As String)
		Try
			ValidaDELETE(Tipo_par)
			' Only the key is set on this object, and the other members keep the values they had
			' when constructed, which is enough for a delete by key.
			Dim objParcelasInfo As ParcelasInfo = New ParcelasInfo()
			objParcelasInfo.Tipo_par = Tipo_par
			' The argument is a ParcelasInfo, so overload resolution picks the other Delete rather
			' than this one, and there is no recursion.
			Delete(objParcelasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objParcelasInfo As ParcelasInfo)
		Try
			ValidaDELETE(objParcelasInfo.Tipo_par)
			' After the base delete, the loaded rows are searched for the same key so the
			' in-memory recordset also loses the row.
			MyBase.Delete(objParcelasInfo)
			' When no rows are loaded there is nothing in memory to remove, and the position and
			' filter are left untouched.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before the search because FindByPrimaryKey moves
				' the cursor. RestaurarPosicaoFiltro puts them back whether or not a row was
				' found.
				MyBase.ArmazenarPosicaoEFiltro()
				' The search uses a new object that carries only the caller's key, not the
				' caller's object itself.
				Dim objChaveInfo As ParcelasInfo = New ParcelasInfo()
				objChaveInfo.Tipo_par = objParcelasInfo.Tipo_par
				MyBase.FindByPrimaryKey(objChaveInfo)
				' Only the current row is affected, so other loaded rows stay. When the key is not
				' among the loaded rows, nothing is removed from memory.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' adAffectCurrent limits the ADO delete to the row under the cursor.
					' AcceptChanges is then applied with the same flag to that same single row.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Reads the current row into a new ParcelasInfo. Nothing here moves the cursor, so position it
	''' first with a load, Item or FindByPrimaryKey.
	''' </summary>
	Public Function GetInfoData() As ParcelasInfo
		Dim objParcelasInfo As ParcelasInfo = New ParcelasInfo()
		' The block is skipped when BOF or EOF is set, which ADO reports when there is no
		' current row. The caller then gets an info object with nothing assigned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' Tipo_par, Descricao_par, AtInat_par and every Boolean flag except ForaIRPF_par are
			' read here with no null check. These are the same columns that AddNew(info) copies
			' without one, so the two methods treat that set alike.
			objParcelasInfo.Tipo_par = Tipo_par
			objParcelasInfo.Descricao_par = Descricao_par
			objParcelasInfo.AtInat_par = AtInat_par
			' A NULL column is not copied, so the matching member of the returned info object
			' keeps the value it had when constructed.
			If Not MyBase.IsColumnNull(ColumnNames.DataCad_par) Then
				objParcelasInfo.DataCad_par = DataCad_par
			End If
			If Not MyBase.IsColumnNull(ColumnNames.TipoPara_par) Then
				objParcelasInfo.TipoPara_par = TipoPara_par
			End If
			If Not MyBase.IsColumnNull(ColumnNames.UsrCad_par) Then
				objParcelasInfo.UsrCad_par = UsrCad_par
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CategParc_par) Then
				objParcelasInfo.CategParc_par = CategParc_par
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ForaIRPF_par) Then
				objParcelasInfo.ForaIRPF_par = ForaIRPF_par
			End If
			objParcelasInfo.DesconsiderarNoDescQuitacao_par = DesconsiderarNoDescQuitacao_par
			objParcelasInfo.DesconsiderarNoEnvioPorEmail_par = DesconsiderarNoEnvioPorEmail_par
			objParcelasInfo.DesconsiderarNoRateioCobranca_par = DesconsiderarNoRateioCobranca_par
			If Not MyBase.IsColumnNull(ColumnNames.CategMovFin_par) Then
				objParcelasInfo.CategMovFin_par = CategMovFin_par
			End If
			objParcelasInfo.Financiamento_par = Financiamento_par
			If Not MyBase.IsColumnNull(ColumnNames.Cap_par) Then
				objParcelasInfo.Cap_par = Cap_par
			End If
			If Not MyBase.IsColumnNull(ColumnNames.TipoSerie_par) Then
				objParcelasInfo.TipoSerie_par = TipoSerie_par
			End If
			objParcelasInfo.AplicarCurvaObra_par = AplicarCurvaObra_par
			If Not MyBase.IsColumnNull(ColumnNames.TipoNovaParcelaParcial_par) Then
				objParcelasInfo.TipoNovaParcelaParcial_par = TipoNovaParcelaParcial_par
			End If
		End If
		Return objParcelasInfo
	End Function
#End Region

		''' <summary>
		''' Each getter builds a new parameter on every call, so commands never share a parameter
		''' object and a value set for one command does not carry into another. The VarChar sizes
		''' are 3 for Tipo_par, TipoPara_par and TipoNovaParcelaParcial_par, 15 for Descricao_par, 8
		''' for UsrCad_par, 5 for CategMovFin_par and 30 for Cap_par. Size 0 is passed for the
		''' TinyInt, Bit and DateTime types.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class Parameters 
			''' <summary>
			''' Read by LoadByPrimaryKey, GetDeleteCommand, CreateParameters and the where,
			''' aggregate and join tear-offs. Its name and size therefore govern the key value in
			''' all of those places.
			''' </summary>
			Public Shared ReadOnly Property Tipo_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_par", System.Data.SqlDbType.VarChar, 3)
				End Get
			End Property

			Public Shared ReadOnly Property Descricao_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Descricao_par", System.Data.SqlDbType.VarChar, 15)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AtInat_par", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_par", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoPara_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoPara_par", System.Data.SqlDbType.VarChar, 3)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_par", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property CategParc_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CategParc_par", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ForaIRPF_par As UAUADODB.Parameter
				Get
					' Bit parameters carry the Boolean properties. This getter and the other Bit
					' getters below differ only in name.
					Return UAUADODBUtil.CriaADODBAParameter("@ForaIRPF_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DesconsiderarNoDescQuitacao_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DesconsiderarNoDescQuitacao_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DesconsiderarNoEnvioPorEmail_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DesconsiderarNoEnvioPorEmail_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DesconsiderarNoRateioCobranca_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DesconsiderarNoRateioCobranca_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CategMovFin_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_par", System.Data.SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property Financiamento_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Financiamento_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Cap_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Cap_par", System.Data.SqlDbType.VarChar, 30)
				End Get
			End Property

			Public Shared ReadOnly Property TipoSerie_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoSerie_par", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AplicarCurvaObra_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AplicarCurvaObra_par", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoNovaParcelaParcial_par As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoNovaParcelaParcial_par", System.Data.SqlDbType.VarChar, 3)
				End Get
			End Property

		End Class

		''' <summary>
		''' Each property returns the matching constant, so names read by COM callers cannot drift
		''' from the ones used in .NET code.
		''' </summary>
		<ComClass()>
		Public Class ParcelasColumnNames 

	''' <summary>
	''' ComClass exposes these read-only instance properties to COM. A column added to ColumnNames
	''' needs a matching property here, or COM callers cannot reach its name.
	''' </summary>
	Public ReadOnly Property Tipo_par() As String
		Get
			Return ColumnNames.Tipo_par
		End Get
	End Property

	Public ReadOnly Property Descricao_par() As String
		Get
			Return ColumnNames.Descricao_par
		End Get
	End Property

	Public ReadOnly Property AtInat_par() As String
		Get
			Return ColumnNames.AtInat_par
		End Get
	End Property

	Public ReadOnly Property DataCad_par() As String
		Get
			Return ColumnNames.DataCad_par
		End Get
	End Property

	Public ReadOnly Property TipoPara_par() As String
		Get
			Return ColumnNames.TipoPara_par
		End Get
	End Property

	Public ReadOnly Property UsrCad_par() As String
		Get
			Return ColumnNames.UsrCad_par
		End Get
	End Property

	Public ReadOnly Property CategParc_par() As String
		Get
			Return ColumnNames.CategParc_par
		End Get
	End Property

	Public ReadOnly Property ForaIRPF_par() As String
		Get
			Return ColumnNames.ForaIRPF_par
		End Get
	End Property

	Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As String
		Get
			Return ColumnNames.DesconsiderarNoDescQuitacao_par
		End Get
	End Property

	Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As String
		Get
			Return ColumnNames.DesconsiderarNoEnvioPorEmail_par
		End Get
	End Property

	Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As String
		Get
			Return ColumnNames.DesconsiderarNoRateioCobranca_par
		End Get
	End Property

	Public ReadOnly Property CategMovFin_par() As String
		Get
			Return ColumnNames.CategMovFin_par
		End Get
	End Property

	Public ReadOnly Property Financiamento_par() As String
		Get
			Return ColumnNames.Financiamento_par
		End Get
	End Property

	Public ReadOnly Property Cap_par() As String
		Get
			Return ColumnNames.Cap_par
		End Get
	End Property

	Public ReadOnly Property TipoSerie_par() As String
		Get
			Return ColumnNames.TipoSerie_par
		End Get
	End Property

	Public ReadOnly Property AplicarCurvaObra_par() As String
		Get
			Return ColumnNames.AplicarCurvaObra_par
		End Get
	End Property

	Public ReadOnly Property TipoNovaParcelaParcial_par() As String
		Get
			Return ColumnNames.TipoNovaParcelaParcial_par
		End Get
	End Property

		End Class

		''' <summary>
		''' These values are the literal column names used in SQL text, in null checks and as join
		''' keys. Renaming a column means changing the constant, the "@" parameter name and the
		''' MyFields slot together.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class ColumnNames
			''' <summary>
			''' Also the name that GetPrimaryKeyFields returns as the key column, and the same text
			''' the join tear-off uses as a literal key for its Tipo_par condition.
			''' </summary>
			Public Const Tipo_par As String = "Tipo_par"
			Public Const Descricao_par As String = "Descricao_par"
			Public Const AtInat_par As String = "AtInat_par"
			Public Const DataCad_par As String = "DataCad_par"
			Public Const TipoPara_par As String = "TipoPara_par"
			Public Const UsrCad_par As String = "UsrCad_par"
			Public Const CategParc_par As String = "CategParc_par"
			Public Const ForaIRPF_par As String = "ForaIRPF_par"
			Public Const DesconsiderarNoDescQuitacao_par As String = "DesconsiderarNoDescQuitacao_par"
			Public Const DesconsiderarNoEnvioPorEmail_par As String = "DesconsiderarNoEnvioPorEmail_par"
			Public Const DesconsiderarNoRateioCobranca_par As String = "DesconsiderarNoRateioCobranca_par"
			Public Const CategMovFin_par As String = "CategMovFin_par"
			Public Const Financiamento_par As String = "Financiamento_par"
			Public Const Cap_par As String = "Cap_par"
			Public Const TipoSerie_par As String = "TipoSerie_par"
			Public Const AplicarCurvaObra_par As String = "AplicarCurvaObra_par"
			Public Const TipoNovaParcelaParcial_par As String = "TipoNovaParcelaParcial_par"

		End Class

		''' <summary>
		''' One Field slot per column. Each slot is passed to GetField together with its column name
		''' on every typed property access.
		''' </summary>
		Private Class MyFields
			''' <summary>
			''' These auto-properties have no initializer, so every slot starts as Nothing in each
			''' new entity.
			''' </summary>
			Public Property Tipo_par As Field
			Public Property Descricao_par As Field
			Public Property AtInat_par As Field
			Public Property DataCad_par As Field
			Public Property TipoPara_par As Field
			Public Property UsrCad_par As Field
			Public Property CategParc_par As Field
			Public Property ForaIRPF_par As Field
			Public Property DesconsiderarNoDescQuitacao_par As Field
			Public Property DesconsiderarNoEnvioPorEmail_par As Field
			Public Property DesconsiderarNoRateioCobranca_par As Field
			Public Property CategMovFin_par As Field
			Public Property Financiamento_par As Field
			Public Property Cap_par As Field
			Public Property TipoSerie_par As Field
			Public Property AplicarCurvaObra_par As Field
			Public Property TipoNovaParcelaParcial_par As Field
		End Class

#Region " Where Clause "
    ''' <summary>
    ''' Every read of a TearOff property adds a new WhereParameter to the query. The cached
    ''' properties of this class add at most one per column until WhereClauseReset. Use TearOff to
    ''' filter the same column more than once.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is held as BusinessEntity, so this clause uses only its Query and
        ''' QuerySource, never the Parcelas column properties.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per clause and reused. Each read of its properties still adds a new
		''' parameter to the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built on first read. The tear-off keeps a reference back to this clause so that
				' it can reach the entity.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Pairs the column name with a fresh VarChar(3) parameter, so a filter value on the
			''' key is declared with the same type and size the key has on insert and delete.
			''' </summary>
			Public ReadOnly Property Tipo_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.Tipo_par, Parameters.Tipo_par, WhereParameter.Operand.Equal)
					' The parameter is registered under QuerySource and is also returned, so the
					' caller sets its value and operand on the same object the query holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Descricao_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.Descricao_par, Parameters.Descricao_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property AtInat_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.AtInat_par, Parameters.AtInat_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DataCad_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.DataCad_par, Parameters.DataCad_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoPara_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.TipoPara_par, Parameters.TipoPara_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property UsrCad_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.UsrCad_par, Parameters.UsrCad_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property CategParc_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.CategParc_par, Parameters.CategParc_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property ForaIRPF_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.ForaIRPF_par, Parameters.ForaIRPF_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.DesconsiderarNoDescQuitacao_par, Parameters.DesconsiderarNoDescQuitacao_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.DesconsiderarNoEnvioPorEmail_par, Parameters.DesconsiderarNoEnvioPorEmail_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.DesconsiderarNoRateioCobranca_par, Parameters.DesconsiderarNoRateioCobranca_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property CategMovFin_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_par, Parameters.CategMovFin_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Financiamento_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.Financiamento_par, Parameters.Financiamento_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Cap_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.Cap_par, Parameters.Cap_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoSerie_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.TipoSerie_par, Parameters.TipoSerie_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property AplicarCurvaObra_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.AplicarCurvaObra_par, Parameters.AplicarCurvaObra_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoNovaParcelaParcial_par() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim newParameter As WhereParameter = New WhereParameter(ColumnNames.TipoNovaParcelaParcial_par, Parameters.TipoNovaParcelaParcial_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, newParameter)
					Return newParameter
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and used only to reach the entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers one parameter through TearOff and keeps it. Later reads return
		''' that object and register nothing. Reading Where.Tipo_par twice leaves one Tipo_par
		''' condition in the query, while reading Where.TearOff.Tipo_par twice leaves two.
		''' </summary>
		Public ReadOnly Property Tipo_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Tipo_par_W Is Nothing Then
					_Tipo_par_W = TearOff.Tipo_par
				End If
				Return _Tipo_par_W
			End Get
		End Property

		Public ReadOnly Property Descricao_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descricao_par_W Is Nothing Then
					_Descricao_par_W = TearOff.Descricao_par
				End If
				Return _Descricao_par_W
			End Get
		End Property

		Public ReadOnly Property AtInat_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AtInat_par_W Is Nothing Then
					_AtInat_par_W = TearOff.AtInat_par
				End If
				Return _AtInat_par_W
			End Get
		End Property

		Public ReadOnly Property DataCad_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_par_W Is Nothing Then
					_DataCad_par_W = TearOff.DataCad_par
				End If
				Return _DataCad_par_W
			End Get
		End Property

		Public ReadOnly Property TipoPara_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoPara_par_W Is Nothing Then
					_TipoPara_par_W = TearOff.TipoPara_par
				End If
				Return _TipoPara_par_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_par_W Is Nothing Then
					_UsrCad_par_W = TearOff.UsrCad_par
				End If
				Return _UsrCad_par_W
			End Get
		End Property

		Public ReadOnly Property CategParc_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CategParc_par_W Is Nothing Then
					_CategParc_par_W = TearOff.CategParc_par
				End If
				Return _CategParc_par_W
			End Get
		End Property

		Public ReadOnly Property ForaIRPF_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ForaIRPF_par_W Is Nothing Then
					_ForaIRPF_par_W = TearOff.ForaIRPF_par
				End If
				Return _ForaIRPF_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DesconsiderarNoDescQuitacao_par_W Is Nothing Then
					_DesconsiderarNoDescQuitacao_par_W = TearOff.DesconsiderarNoDescQuitacao_par
				End If
				Return _DesconsiderarNoDescQuitacao_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DesconsiderarNoEnvioPorEmail_par_W Is Nothing Then
					_DesconsiderarNoEnvioPorEmail_par_W = TearOff.DesconsiderarNoEnvioPorEmail_par
				End If
				Return _DesconsiderarNoEnvioPorEmail_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DesconsiderarNoRateioCobranca_par_W Is Nothing Then
					_DesconsiderarNoRateioCobranca_par_W = TearOff.DesconsiderarNoRateioCobranca_par
				End If
				Return _DesconsiderarNoRateioCobranca_par_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CategMovFin_par_W Is Nothing Then
					_CategMovFin_par_W = TearOff.CategMovFin_par
				End If
				Return _CategMovFin_par_W
			End Get
		End Property

		Public ReadOnly Property Financiamento_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Financiamento_par_W Is Nothing Then
					_Financiamento_par_W = TearOff.Financiamento_par
				End If
				Return _Financiamento_par_W
			End Get
		End Property

		Public ReadOnly Property Cap_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Cap_par_W Is Nothing Then
					_Cap_par_W = TearOff.Cap_par
				End If
				Return _Cap_par_W
			End Get
		End Property

		Public ReadOnly Property TipoSerie_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoSerie_par_W Is Nothing Then
					_TipoSerie_par_W = TearOff.TipoSerie_par
				End If
				Return _TipoSerie_par_W
			End Get
		End Property

		Public ReadOnly Property AplicarCurvaObra_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AplicarCurvaObra_par_W Is Nothing Then
					_AplicarCurvaObra_par_W = TearOff.AplicarCurvaObra_par
				End If
				Return _AplicarCurvaObra_par_W
			End Get
		End Property

		Public ReadOnly Property TipoNovaParcelaParcial_par() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoNovaParcelaParcial_par_W Is Nothing Then
					_TipoNovaParcelaParcial_par_W = TearOff.TipoNovaParcelaParcial_par
				End If
				Return _TipoNovaParcelaParcial_par_W
			End Get
		End Property

		''' <summary>
		''' One cache per column, all set back to Nothing together by WhereClauseReset.
		''' </summary>
		Private _Tipo_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descricao_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoPara_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CategParc_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ForaIRPF_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DesconsiderarNoDescQuitacao_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DesconsiderarNoEnvioPorEmail_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DesconsiderarNoRateioCobranca_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CategMovFin_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Financiamento_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Cap_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoSerie_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AplicarCurvaObra_par_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoNovaParcelaParcial_par_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached fields alone would leave the old conditions in the query, and
		''' flushing alone would leave the properties returning parameters the query no longer
		''' holds. Both steps are needed so the next read registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Tipo_par_W = Nothing
			_Descricao_par_W = Nothing
			_AtInat_par_W = Nothing
			_DataCad_par_W = Nothing
			_TipoPara_par_W = Nothing
			_UsrCad_par_W = Nothing
			_CategParc_par_W = Nothing
			_ForaIRPF_par_W = Nothing
			_DesconsiderarNoDescQuitacao_par_W = Nothing
			_DesconsiderarNoEnvioPorEmail_par_W = Nothing
			_DesconsiderarNoRateioCobranca_par_W = Nothing
			_CategMovFin_par_W = Nothing
			_Financiamento_par_W = Nothing
			_Cap_par_W = Nothing
			_TipoSerie_par_W = Nothing
			_AplicarCurvaObra_par_W = Nothing
			_TipoNovaParcelaParcial_par_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	
#End Region	

#Region " AggregateClause Class "
	''' <summary>
	''' Works like WhereClause: each TearOff read adds a new AggregateParameter, and the cached
	''' properties add one per column until AggregateClauseReset.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

		''' <summary>
		''' Holds the entity the same way WhereClause does, but only its Query is used here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause and reused, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Tipo_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_par, Parameters.Tipo_par)
					' Unlike the where parameters, aggregates are added without QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Descricao_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_par, Parameters.Descricao_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property AtInat_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_par, Parameters.AtInat_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DataCad_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_par, Parameters.DataCad_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoPara_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.TipoPara_par, Parameters.TipoPara_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property UsrCad_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_par, Parameters.UsrCad_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property CategParc_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.CategParc_par, Parameters.CategParc_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property ForaIRPF_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.ForaIRPF_par, Parameters.ForaIRPF_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.DesconsiderarNoDescQuitacao_par, Parameters.DesconsiderarNoDescQuitacao_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.DesconsiderarNoEnvioPorEmail_par, Parameters.DesconsiderarNoEnvioPorEmail_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.DesconsiderarNoRateioCobranca_par, Parameters.DesconsiderarNoRateioCobranca_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property CategMovFin_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_par, Parameters.CategMovFin_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Financiamento_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.Financiamento_par, Parameters.Financiamento_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property Cap_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.Cap_par, Parameters.Cap_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoSerie_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.TipoSerie_par, Parameters.TipoSerie_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property AplicarCurvaObra_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.AplicarCurvaObra_par, Parameters.AplicarCurvaObra_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property

			Public ReadOnly Property TipoNovaParcelaParcial_par() As AggregateParameter
				Get
					Dim newParameter As AggregateParameter = New AggregateParameter(ColumnNames.TipoNovaParcelaParcial_par, Parameters.TipoNovaParcelaParcial_par)
					Me._clause._entity.Query.AddAggregateParameter(newParameter)
					Return newParameter
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Caches the same way as the where properties. Reading Aggregate.Tipo_par twice adds one
		''' AggregateParameter, while reading Aggregate.TearOff.Tipo_par twice adds two.
		''' </summary>
		Public ReadOnly Property Tipo_par() As AggregateParameter 
			Get
				If _Tipo_par_W Is Nothing Then
					_Tipo_par_W = TearOff.Tipo_par
				End If
				Return _Tipo_par_W
			End Get
		End Property

		Public ReadOnly Property Descricao_par() As AggregateParameter 
			Get
				If _Descricao_par_W Is Nothing Then
					_Descricao_par_W = TearOff.Descricao_par
				End If
				Return _Descricao_par_W
			End Get
		End Property

		Public ReadOnly Property AtInat_par() As AggregateParameter 
			Get
				If _AtInat_par_W Is Nothing Then
					_AtInat_par_W = TearOff.AtInat_par
				End If
				Return _AtInat_par_W
			End Get
		End Property

		Public ReadOnly Property DataCad_par() As AggregateParameter 
			Get
				If _DataCad_par_W Is Nothing Then
					_DataCad_par_W = TearOff.DataCad_par
				End If
				Return _DataCad_par_W
			End Get
		End Property

		Public ReadOnly Property TipoPara_par() As AggregateParameter 
			Get
				If _TipoPara_par_W Is Nothing Then
					_TipoPara_par_W = TearOff.TipoPara_par
				End If
				Return _TipoPara_par_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_par() As AggregateParameter 
			Get
				If _UsrCad_par_W Is Nothing Then
					_UsrCad_par_W = TearOff.UsrCad_par
				End If
				Return _UsrCad_par_W
			End Get
		End Property

		Public ReadOnly Property CategParc_par() As AggregateParameter 
			Get
				If _CategParc_par_W Is Nothing Then
					_CategParc_par_W = TearOff.CategParc_par
				End If
				Return _CategParc_par_W
			End Get
		End Property

		Public ReadOnly Property ForaIRPF_par() As AggregateParameter 
			Get
				If _ForaIRPF_par_W Is Nothing Then
					_ForaIRPF_par_W = TearOff.ForaIRPF_par
				End If
				Return _ForaIRPF_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As AggregateParameter 
			Get
				If _DesconsiderarNoDescQuitacao_par_W Is Nothing Then
					_DesconsiderarNoDescQuitacao_par_W = TearOff.DesconsiderarNoDescQuitacao_par
				End If
				Return _DesconsiderarNoDescQuitacao_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As AggregateParameter 
			Get
				If _DesconsiderarNoEnvioPorEmail_par_W Is Nothing Then
					_DesconsiderarNoEnvioPorEmail_par_W = TearOff.DesconsiderarNoEnvioPorEmail_par
				End If
				Return _DesconsiderarNoEnvioPorEmail_par_W
			End Get
		End Property

		Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As AggregateParameter 
			Get
				If _DesconsiderarNoRateioCobranca_par_W Is Nothing Then
					_DesconsiderarNoRateioCobranca_par_W = TearOff.DesconsiderarNoRateioCobranca_par
				End If
				Return _DesconsiderarNoRateioCobranca_par_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_par() As AggregateParameter 
			Get
				If _CategMovFin_par_W Is Nothing Then
					_CategMovFin_par_W = TearOff.CategMovFin_par
				End If
				Return _CategMovFin_par_W
			End Get
		End Property

		Public ReadOnly Property Financiamento_par() As AggregateParameter 
			Get
				If _Financiamento_par_W Is Nothing Then
					_Financiamento_par_W = TearOff.Financiamento_par
				End If
				Return _Financiamento_par_W
			End Get
		End Property

		Public ReadOnly Property Cap_par() As AggregateParameter 
			Get
				If _Cap_par_W Is Nothing Then
					_Cap_par_W = TearOff.Cap_par
				End If
				Return _Cap_par_W
			End Get
		End Property

		Public ReadOnly Property TipoSerie_par() As AggregateParameter 
			Get
				If _TipoSerie_par_W Is Nothing Then
					_TipoSerie_par_W = TearOff.TipoSerie_par
				End If
				Return _TipoSerie_par_W
			End Get
		End Property

		Public ReadOnly Property AplicarCurvaObra_par() As AggregateParameter 
			Get
				If _AplicarCurvaObra_par_W Is Nothing Then
					_AplicarCurvaObra_par_W = TearOff.AplicarCurvaObra_par
				End If
				Return _AplicarCurvaObra_par_W
			End Get
		End Property

		Public ReadOnly Property TipoNovaParcelaParcial_par() As AggregateParameter 
			Get
				If _TipoNovaParcelaParcial_par_W Is Nothing Then
					_TipoNovaParcelaParcial_par_W = TearOff.TipoNovaParcelaParcial_par
				End If
				Return _TipoNovaParcelaParcial_par_W
			End Get
		End Property

		Private _Tipo_par_W As AggregateParameter = Nothing
		Private _Descricao_par_W As AggregateParameter = Nothing
		Private _AtInat_par_W As AggregateParameter = Nothing
		Private _DataCad_par_W As AggregateParameter = Nothing
		Private _TipoPara_par_W As AggregateParameter = Nothing
		Private _UsrCad_par_W As AggregateParameter = Nothing
		Private _CategParc_par_W As AggregateParameter = Nothing
		Private _ForaIRPF_par_W As AggregateParameter = Nothing
		Private _DesconsiderarNoDescQuitacao_par_W As AggregateParameter = Nothing
		Private _DesconsiderarNoEnvioPorEmail_par_W As AggregateParameter = Nothing
		Private _DesconsiderarNoRateioCobranca_par_W As AggregateParameter = Nothing
		Private _CategMovFin_par_W As AggregateParameter = Nothing
		Private _Financiamento_par_W As AggregateParameter = Nothing
		Private _Cap_par_W As AggregateParameter = Nothing
		Private _TipoSerie_par_W As AggregateParameter = Nothing
		Private _AplicarCurvaObra_par_W As AggregateParameter = Nothing
		Private _TipoNovaParcelaParcial_par_W As AggregateParameter = Nothing

		''' <summary>
		''' Caches and query are cleared together, for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Tipo_par_W = Nothing
		_Descricao_par_W = Nothing
		_AtInat_par_W = Nothing
		_DataCad_par_W = Nothing
		_TipoPara_par_W = Nothing
		_UsrCad_par_W = Nothing
		_CategParc_par_W = Nothing
		_ForaIRPF_par_W = Nothing
		_DesconsiderarNoDescQuitacao_par_W = Nothing
		_DesconsiderarNoEnvioPorEmail_par_W = Nothing
		_DesconsiderarNoRateioCobranca_par_W = Nothing
		_CategMovFin_par_W = Nothing
		_Financiamento_par_W = Nothing
		_Cap_par_W = Nothing
		_TipoSerie_par_W = Nothing
		_AplicarCurvaObra_par_W = Nothing
		_TipoNovaParcelaParcial_par_W = Nothing
			' Only the aggregate flush is called here. No where flush runs, so an aggregate reset
			' leaves the where side of the query to WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	End Class	
#End Region	

#Region "JoinClause"
		<ComVisibleAttribute(False)>
		Public Class JoinClause
			''' <summary>
			''' Wraps one JoinParameter. Conditions and result columns are stored in that object,
			''' and this wrapper adds only its own tear-off and _J caches.
			''' </summary>
			Public Sub New(JParameter as JoinParameter)
				_joinparameter = JParameter
			End Sub

			''' <summary>
			''' Created once per wrapper. Its lookups go through JoinConditions, so conditions
			''' survive even when the wrapper is replaced.
			''' </summary>
			Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
					Get
						If (_tearOff is Nothing) Then
							_tearOff = new JoinClause.TearOffJoinParameter(_joinparameter)
						End If

							Return _tearOff
					End Get
			End Property
	
			''' <summary>
			''' Forwarded to the JoinParameter, so the column stays recorded after this wrapper is
			''' discarded.
			''' </summary>
			Public Sub AddResultColumn(ColumnName as String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
	
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
	
			''' <summary>
			''' Clearing the conditions also resets the _J fields, so the properties of this
			''' wrapper register new conditions on their next read.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' Protected, so only code in a class derived from JoinClause can call it. The
				' plain JoinClause objects that JoinsProxy returns do not expose it to callers.
				_joinparameter.JoinConditions.Clear()
				_Tipo_par_J = Nothing
				_Descricao_par_J = Nothing
				_AtInat_par_J = Nothing
				_DataCad_par_J = Nothing
				_TipoPara_par_J = Nothing
				_UsrCad_par_J = Nothing
				_CategParc_par_J = Nothing
				_ForaIRPF_par_J = Nothing
				_DesconsiderarNoDescQuitacao_par_J = Nothing
				_DesconsiderarNoEnvioPorEmail_par_J = Nothing
				_DesconsiderarNoRateioCobranca_par_J = Nothing
				_CategMovFin_par_J = Nothing
				_Financiamento_par_J = Nothing
				_Cap_par_J = Nothing
				_TipoSerie_par_J = Nothing
				_AplicarCurvaObra_par_J = Nothing
				_TipoNovaParcelaParcial_par_J = Nothing
			End Sub
	
			''' <summary>
			''' Builds the condition key from the parameter name. With FromJoinClause Nothing and
			''' Parameters.Cap_par the key is "Cap_par"; with a FromJoinClause whose JoinedAlias is
			''' "P2" it is "[P2].[Cap_par]". An existing key returns the stored condition, and the
			''' Operand argument is then ignored.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
				Dim exp as JoinCondition
				Dim NewFieldNameCondition as String
				if FromJoinClause Is Nothing then
					NewFieldNameCondition = ColumnParameter.Name.Replace("@", "")
				Else
					NewFieldNameCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End if
	
				' ContainsKey keeps one condition per key, so a second call with the same column
				' and the same source clause returns the first condition unchanged.
				If _joinparameter.JoinConditions.ContainsKey(NewFieldNameCondition) Then
					exp = _joinparameter.JoinConditions(NewFieldNameCondition)
				Else
					' Unlike the tear-off properties, the last argument here is Nothing rather
					' than the literal "Parcelas".
					exp = New JoinCondition(NewFieldNameCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(exp)
				End If
					Return exp
			End Function
	
			<ComVisibleAttribute(False)>
			Public Class TearOffJoinParameter

					Public Sub New(ByVal clause As JoinParameter)
						_clause = clause
					End Sub
	
					Public ReadOnly Property Tipo_par() As JoinCondition
					Get
					' The key is the bare column name, the same key AddJoinCondition uses with no
					' FromJoinClause. So AddJoinCondition(Nothing, Parameters.Tipo_par) and this
					' property return the same condition. Repeated reads never add a second one.
					If _clause.JoinConditions.ContainsKey("Tipo_par") Then
						Return _clause.JoinConditions("Tipo_par")
					Else
							' The table is named here as the literal "Parcelas", not taken from
							' QuerySource, so it does not follow a change to QuerySource.
							Dim joinwhere As JoinCondition = New JoinCondition("Tipo_par", _Parcelas.Parameters.Tipo_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property Descricao_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("Descricao_par") Then
						Return _clause.JoinConditions("Descricao_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("Descricao_par", _Parcelas.Parameters.Descricao_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property AtInat_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("AtInat_par") Then
						Return _clause.JoinConditions("AtInat_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("AtInat_par", _Parcelas.Parameters.AtInat_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property DataCad_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("DataCad_par") Then
						Return _clause.JoinConditions("DataCad_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("DataCad_par", _Parcelas.Parameters.DataCad_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property TipoPara_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("TipoPara_par") Then
						Return _clause.JoinConditions("TipoPara_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("TipoPara_par", _Parcelas.Parameters.TipoPara_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property UsrCad_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("UsrCad_par") Then
						Return _clause.JoinConditions("UsrCad_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("UsrCad_par", _Parcelas.Parameters.UsrCad_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property CategParc_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("CategParc_par") Then
						Return _clause.JoinConditions("CategParc_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("CategParc_par", _Parcelas.Parameters.CategParc_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property ForaIRPF_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("ForaIRPF_par") Then
						Return _clause.JoinConditions("ForaIRPF_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("ForaIRPF_par", _Parcelas.Parameters.ForaIRPF_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("DesconsiderarNoDescQuitacao_par") Then
						Return _clause.JoinConditions("DesconsiderarNoDescQuitacao_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("DesconsiderarNoDescQuitacao_par", _Parcelas.Parameters.DesconsiderarNoDescQuitacao_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("DesconsiderarNoEnvioPorEmail_par") Then
						Return _clause.JoinConditions("DesconsiderarNoEnvioPorEmail_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("DesconsiderarNoEnvioPorEmail_par", _Parcelas.Parameters.DesconsiderarNoEnvioPorEmail_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("DesconsiderarNoRateioCobranca_par") Then
						Return _clause.JoinConditions("DesconsiderarNoRateioCobranca_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("DesconsiderarNoRateioCobranca_par", _Parcelas.Parameters.DesconsiderarNoRateioCobranca_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property CategMovFin_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("CategMovFin_par") Then
						Return _clause.JoinConditions("CategMovFin_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("CategMovFin_par", _Parcelas.Parameters.CategMovFin_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property Financiamento_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("Financiamento_par") Then
						Return _clause.JoinConditions("Financiamento_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("Financiamento_par", _Parcelas.Parameters.Financiamento_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property Cap_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("Cap_par") Then
						Return _clause.JoinConditions("Cap_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("Cap_par", _Parcelas.Parameters.Cap_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property TipoSerie_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("TipoSerie_par") Then
						Return _clause.JoinConditions("TipoSerie_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("TipoSerie_par", _Parcelas.Parameters.TipoSerie_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property AplicarCurvaObra_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("AplicarCurvaObra_par") Then
						Return _clause.JoinConditions("AplicarCurvaObra_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("AplicarCurvaObra_par", _Parcelas.Parameters.AplicarCurvaObra_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property

					Public ReadOnly Property TipoNovaParcelaParcial_par() As JoinCondition
					Get
					If _clause.JoinConditions.ContainsKey("TipoNovaParcelaParcial_par") Then
						Return _clause.JoinConditions("TipoNovaParcelaParcial_par")
					Else
							Dim joinwhere As JoinCondition = New JoinCondition("TipoNovaParcelaParcial_par", _Parcelas.Parameters.TipoNovaParcelaParcial_par, "", WhereParameter.Operand.Equal, False, Nothing, "Parcelas")
							_clause.AddJoinCondition(joinwhere)
					
							Return joinwhere
					End If
						End Get
					End Property


					''' <summary>
					''' Holds the JoinParameter passed in from JoinClause. Every property here
					''' searches its JoinConditions and adds to them.
					''' </summary>
					Private _clause as JoinParameter
				End Class
	
				''' <summary>
				''' The cached condition is taken from TearOff on first read, so both forms return
				''' the same object for this wrapper.
				''' </summary>
				Public ReadOnly Property Tipo_par() As JoinCondition
					Get
					If _Tipo_par_J Is Nothing Then
						_Tipo_par_J = TearOff.Tipo_par
					End If
					Return _Tipo_par_J
				End Get
			End Property

				Public ReadOnly Property Descricao_par() As JoinCondition
					Get
					If _Descricao_par_J Is Nothing Then
						_Descricao_par_J = TearOff.Descricao_par
					End If
					Return _Descricao_par_J
				End Get
			End Property

				Public ReadOnly Property AtInat_par() As JoinCondition
					Get
					If _AtInat_par_J Is Nothing Then
						_AtInat_par_J = TearOff.AtInat_par
					End If
					Return _AtInat_par_J
				End Get
			End Property

				Public ReadOnly Property DataCad_par() As JoinCondition
					Get
					If _DataCad_par_J Is Nothing Then
						_DataCad_par_J = TearOff.DataCad_par
					End If
					Return _DataCad_par_J
				End Get
			End Property

				Public ReadOnly Property TipoPara_par() As JoinCondition
					Get
					If _TipoPara_par_J Is Nothing Then
						_TipoPara_par_J = TearOff.TipoPara_par
					End If
					Return _TipoPara_par_J
				End Get
			End Property

				Public ReadOnly Property UsrCad_par() As JoinCondition
					Get
					If _UsrCad_par_J Is Nothing Then
						_UsrCad_par_J = TearOff.UsrCad_par
					End If
					Return _UsrCad_par_J
				End Get
			End Property

				Public ReadOnly Property CategParc_par() As JoinCondition
					Get
					If _CategParc_par_J Is Nothing Then
						_CategParc_par_J = TearOff.CategParc_par
					End If
					Return _CategParc_par_J
				End Get
			End Property

				Public ReadOnly Property ForaIRPF_par() As JoinCondition
					Get
					If _ForaIRPF_par_J Is Nothing Then
						_ForaIRPF_par_J = TearOff.ForaIRPF_par
					End If
					Return _ForaIRPF_par_J
				End Get
			End Property

				Public ReadOnly Property DesconsiderarNoDescQuitacao_par() As JoinCondition
					Get
					If _DesconsiderarNoDescQuitacao_par_J Is Nothing Then
						_DesconsiderarNoDescQuitacao_par_J = TearOff.DesconsiderarNoDescQuitacao_par
					End If
					Return _DesconsiderarNoDescQuitacao_par_J
				End Get
			End Property

				Public ReadOnly Property DesconsiderarNoEnvioPorEmail_par() As JoinCondition
					Get
					If _DesconsiderarNoEnvioPorEmail_par_J Is Nothing Then
						_DesconsiderarNoEnvioPorEmail_par_J = TearOff.DesconsiderarNoEnvioPorEmail_par
					End If
					Return _DesconsiderarNoEnvioPorEmail_par_J
				End Get
			End Property

				Public ReadOnly Property DesconsiderarNoRateioCobranca_par() As JoinCondition
					Get
					If _DesconsiderarNoRateioCobranca_par_J Is Nothing Then
						_DesconsiderarNoRateioCobranca_par_J = TearOff.DesconsiderarNoRateioCobranca_par
					End If
					Return _DesconsiderarNoRateioCobranca_par_J
				End Get
			End Property

				Public ReadOnly Property CategMovFin_par() As JoinCondition
					Get
					If _CategMovFin_par_J Is Nothing Then
						_CategMovFin_par_J = TearOff.CategMovFin_par
					End If
					Return _CategMovFin_par_J
				End Get
			End Property

				Public ReadOnly Property Financiamento_par() As JoinCondition
					Get
					If _Financiamento_par_J Is Nothing Then
						_Financiamento_par_J = TearOff.Financiamento_par
					End If
					Return _Financiamento_par_J
				End Get
			End Property

				Public ReadOnly Property Cap_par() As JoinCondition
					Get
					If _Cap_par_J Is Nothing Then
						_Cap_par_J = TearOff.Cap_par
					End If
					Return _Cap_par_J
				End Get
			End Property

				Public ReadOnly Property TipoSerie_par() As JoinCondition
					Get
					If _TipoSerie_par_J Is Nothing Then
						_TipoSerie_par_J = TearOff.TipoSerie_par
					End If
					Return _TipoSerie_par_J
				End Get
			End Property

				Public ReadOnly Property AplicarCurvaObra_par() As JoinCondition
					Get
					If _AplicarCurvaObra_par_J Is Nothing Then
						_AplicarCurvaObra_par_J = TearOff.AplicarCurvaObra_par
					End If
					Return _AplicarCurvaObra_par_J
				End Get
			End Property

				Public ReadOnly Property TipoNovaParcelaParcial_par() As JoinCondition
					Get
					If _TipoNovaParcelaParcial_par_J Is Nothing Then
						_TipoNovaParcelaParcial_par_J = TearOff.TipoNovaParcelaParcial_par
					End If
					Return _TipoNovaParcelaParcial_par_J
				End Get
			End Property

				''' <summary>
				''' These caches belong to one wrapper only. Because JoinsProxy.Item returns a new
				''' wrapper for each lookup, they save repeat lookups only while the caller keeps
				''' the same JoinClause.
				''' </summary>
				Private _Tipo_par_J As JoinCondition = Nothing
				Private _Descricao_par_J As JoinCondition = Nothing
				Private _AtInat_par_J As JoinCondition = Nothing
				Private _DataCad_par_J As JoinCondition = Nothing
				Private _TipoPara_par_J As JoinCondition = Nothing
				Private _UsrCad_par_J As JoinCondition = Nothing
				Private _CategParc_par_J As JoinCondition = Nothing
				Private _ForaIRPF_par_J As JoinCondition = Nothing
				Private _DesconsiderarNoDescQuitacao_par_J As JoinCondition = Nothing
				Private _DesconsiderarNoEnvioPorEmail_par_J As JoinCondition = Nothing
				Private _DesconsiderarNoRateioCobranca_par_J As JoinCondition = Nothing
				Private _CategMovFin_par_J As JoinCondition = Nothing
				Private _Financiamento_par_J As JoinCondition = Nothing
				Private _Cap_par_J As JoinCondition = Nothing
				Private _TipoSerie_par_J As JoinCondition = Nothing
				Private _AplicarCurvaObra_par_J As JoinCondition = Nothing
				Private _TipoNovaParcelaParcial_par_J As JoinCondition = Nothing


			''' <summary>
			''' Set once in the constructor. Every member of the wrapper reads and writes through
			''' it.
			''' </summary>
			Private _joinparameter as JoinParameter
			Private _tearOff As JoinClause.TearOffJoinParameter 
		End Class	
	
		<ComVisibleAttribute(False)>
		Public Class JoinsProxy
			Inherits ListJoinsParameter
	
			''' <summary>
			''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the _J caches of
			''' one wrapper are not seen by the next. The conditions still persist because they live
			''' in the JoinParameter's JoinConditions. An unknown alias returns Nothing, and any
			''' member access chained on that result throws.
			''' </summary>
			Default Public ReadOnly Property Item(JoinedAlias as String) as JoinClause
					Get
						' Contains and Item are inherited from ListJoinsParameter and look joins
						' up by their joined alias.
						If MyBase.Contains(JoinedAlias) Then
							' Each call returns a new wrapper. Reading Joins("X").Tipo_par twice
							' creates two wrappers, yet the second read finds the condition the
							' first one added, because TearOff checks JoinConditions before
							' adding.
							Return New JoinClause(MyBase.Item(JoinedAlias))
						Else
							Return Nothing
						End If
					End Get
			End Property
		End Class	
#End Region

End Class
