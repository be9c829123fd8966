' Maps the TarifaAuditoriaCategoriaCap table onto an abstract entity built on SqlClientEntity and
' an ADO recordset. The table has fifteen columns, and the identity column Num_tac is its only
' key. Typed properties and their s_ text twins read and write the current row. Where, Aggregate
' and Joins build conditions on the shared Query object and cache one parameter per column until
' reset. Parameters supplies the ADO parameter definitions that CreateParameters appends, Num_tac
' last, for insert and update. The info-based AddNew, Insert, Alter, Delete and GetInfoData
' validate and copy values between a TarifaAuditoriaCategoriaCapInfo and this entity.
Imports System
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is only instantiated through a derived class. Every SQL statement
''' and query condition built below takes its table name from the QuerySource set in the
''' constructor.
''' </summary>
Public MustInherit Class _TarifaAuditoriaCategoriaCap
	Inherits SqlClientEntity
		''' <summary>
		''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together
		''' with the matching ColumnNames constant, to the base GetField when it reads or writes the
		''' current row.
		''' </summary>
		Private fields As New MyFields()
		''' <summary>
		''' Created on first read of Where, so an entity that never filters builds no WhereClause or
		''' cached where parameters.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on first read of Aggregate; stays Nothing for entities that never aggregate.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Created on first read of Joins, which also registers it with Query exactly once.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

		Public Sub New()
			' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and
			' delete statements, and the source under which each where parameter is added to
			' Query.
			Me.QuerySource = "TarifaAuditoriaCategoriaCap"
		End Sub

		#Region "AddNew Method"
		''' <summary>
		''' Adds a blank row through the base class without filling any column. The overload that
		''' takes an info object calls the base AddNew itself and then copies the values in.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()

		End Sub
		#End Region

		#Region "LoadAll Methods"
		Public Function LoadAll() As Boolean

			' Loads every row and column of the table with no parameters and returns whatever
			' LoadFromSql reports. Any where, aggregate or join conditions held by Query are not
			' part of this statement.
			Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource))

		End Function

		#End Region

		#Region "LoadByPrimaryKey Method"

		''' <summary>
		''' Loads the row whose Num_tac equals the argument and returns the result of LoadFromSql,
		''' which is called with the same parameter dictionary used to build the declarations.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_tac As Int64) As Boolean

			Dim parameters As New ListDictionary()
			Dim wherePrimaryKey As String = ""

			' The @Num_tac parameter definition is the dictionary key and the Int64 argument is
			' its value. Num_tac is the only entry because GetPrimaryKeyFields names it as the
			' sole key column.
			parameters.Add(_TarifaAuditoriaCategoriaCap.Parameters.Num_tac, Num_tac)


			Dim _cmdParameters As String
			' The text produced from the dictionary is placed in front of the SELECT, so the
			' statement sent to LoadFromSql carries its own parameter preamble ahead of the query.
			_cmdParameters = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			' wherePrimaryKey is still empty here, so this line ends the text at WHERE. The key
			' condition is fetched on the next line and appended only in the LoadFromSql call,
			' which gives the full "WHERE" plus key text.
			_cmdParameters = _cmdParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(_cmdParameters + wherePrimaryKey, parameters)
		End Function

		#End Region

		#Region "Column Names"
		''' <summary>
		''' Column names as constants for .NET callers. Each equals its Parameters name without the
		''' leading @. AddJoinCondition and GetInsertCommand depend on that match when they strip @
		''' from a parameter name, and the join tear-offs key their conditions by these names.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class ColumnNames
			
			Public Const HistlancExtrato_tac As String = "HistlancExtrato_tac"
			Public Const CodigoCateg_tac As String = "CodigoCateg_tac"
			Public Const CAP_tac As String = "CAP_tac"
			Public Const DataCad_tac As String = "DataCad_tac"
			Public Const UsCad_tac As String = "UsCad_tac"
			Public Const NumCatLancExt_tac As String = "NumCatLancExt_tac"
			Public Const GeraControleFin_tac As String = "GeraControleFin_tac"
			Public Const TipoControleFinanceiro_tac As String = "TipoControleFinanceiro_tac"
			Public Const CategMovFin_tac As String = "CategMovFin_tac"
			Public Const HistLanc_tac As String = "HistLanc_tac"
			Public Const Num_tac As String = "Num_tac"
			Public Const Banco_tac As String = "Banco_tac"
			Public Const UtilizaMesLancNoMesPL_tac As String = "UtilizaMesLancNoMesPL_tac"
			Public Const ConsideraParteDescricao_tac As String = "ConsideraParteDescricao_tac"
			Public Const RecebAssociativo_tac As String = "RecebAssociativo_tac"
		End Class

		''' <summary>
		''' Exposes the same fifteen names as read-only instance properties on a ComClass, for
		''' callers that reach the entity through COM. The constant class above is marked
		''' ComVisible(False) and is hidden from them.
		''' </summary>
		<ComClass()>
		Public Class TarifaAuditoriaCategoriaCapColumnNames

			Public ReadOnly Property HistlancExtrato_tac() As String
				Get
					Return "HistlancExtrato_tac"
				End Get
			End Property
			Public ReadOnly Property CodigoCateg_tac() As String
				Get
					Return "CodigoCateg_tac"
				End Get
			End Property
			Public ReadOnly Property CAP_tac() As String
				Get
					Return "CAP_tac"
				End Get
			End Property
			Public ReadOnly Property DataCad_tac() As String
				Get
					Return "DataCad_tac"
				End Get
			End Property
			Public ReadOnly Property UsCad_tac() As String
				Get
					Return "UsCad_tac"
				End Get
			End Property
			Public ReadOnly Property NumCatLancExt_tac() As String
				Get
					Return "NumCatLancExt_tac"
				End Get
			End Property
			Public ReadOnly Property GeraControleFin_tac() As String
				Get
					Return "GeraControleFin_tac"
				End Get
			End Property
			Public ReadOnly Property TipoControleFinanceiro_tac() As String
				Get
					Return "TipoControleFinanceiro_tac"
				End Get
			End Property
			Public ReadOnly Property CategMovFin_tac() As String
				Get
					Return "CategMovFin_tac"
				End Get
			End Property
			Public ReadOnly Property HistLanc_tac() As String
				Get
					Return "HistLanc_tac"
				End Get
			End Property
			Public ReadOnly Property Num_tac() As String
				Get
					Return "Num_tac"
				End Get
			End Property
			Public ReadOnly Property Banco_tac() As String
				Get
					Return "Banco_tac"
				End Get
			End Property
			Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As String
				Get
					Return "UtilizaMesLancNoMesPL_tac"
				End Get
			End Property
			Public ReadOnly Property ConsideraParteDescricao_tac() As String
				Get
					Return "ConsideraParteDescricao_tac"
				End Get
			End Property
			Public ReadOnly Property RecebAssociativo_tac() As String
				Get
					Return "RecebAssociativo_tac"
				End Get
			End Property
		End Class

		''' <summary>
		''' Returns the COM-visible names object for callers that cannot use the ColumnNames
		''' constants.
		''' </summary>
		Public Function ColumnNamesCOM() As TarifaAuditoriaCategoriaCapColumnNames
			' A Static local in an instance method is kept per instance in VB. Each entity
			' therefore builds its names object on the first call and returns that same object on
			' every later call.
			Static ask As TarifaAuditoriaCategoriaCapColumnNames
			If ask Is Nothing Then
				ask = New TarifaAuditoriaCategoriaCapColumnNames()
			End If
			Return ask
		End Function
		#End Region	

		#Region "Fields"
		''' <summary>
		''' Per-instance cache of the resolved Field for each column. It is only read and written
		''' through the fields member, and only as the first argument of GetField.
		''' </summary>
		Private Class MyFields
			Private _HistlancExtrato_tac As UAUADODB.Field
			Private _CodigoCateg_tac As UAUADODB.Field
			Private _CAP_tac As UAUADODB.Field
			Private _DataCad_tac As UAUADODB.Field
			Private _UsCad_tac As UAUADODB.Field
			Private _NumCatLancExt_tac As UAUADODB.Field
			Private _GeraControleFin_tac As UAUADODB.Field
			Private _TipoControleFinanceiro_tac As UAUADODB.Field
			Private _CategMovFin_tac As UAUADODB.Field
			Private _HistLanc_tac As UAUADODB.Field
			Private _Num_tac As UAUADODB.Field
			Private _Banco_tac As UAUADODB.Field
			Private _UtilizaMesLancNoMesPL_tac As UAUADODB.Field
			Private _ConsideraParteDescricao_tac As UAUADODB.Field
			Private _RecebAssociativo_tac As UAUADODB.Field

			Public Property HistlancExtrato_tac() As UAUADODB.Field
				Get
					Return _HistlancExtrato_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_HistlancExtrato_tac = Value
				End Set
			End Property

			Public Property CodigoCateg_tac() As UAUADODB.Field
				Get
					Return _CodigoCateg_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodigoCateg_tac = Value
				End Set
			End Property

			Public Property CAP_tac() As UAUADODB.Field
				Get
					Return _CAP_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CAP_tac = Value
				End Set
			End Property

			Public Property DataCad_tac() As UAUADODB.Field
				Get
					Return _DataCad_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_DataCad_tac = Value
				End Set
			End Property

			Public Property UsCad_tac() As UAUADODB.Field
				Get
					Return _UsCad_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UsCad_tac = Value
				End Set
			End Property

			Public Property NumCatLancExt_tac() As UAUADODB.Field
				Get
					Return _NumCatLancExt_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_NumCatLancExt_tac = Value
				End Set
			End Property

			Public Property GeraControleFin_tac() As UAUADODB.Field
				Get
					Return _GeraControleFin_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_GeraControleFin_tac = Value
				End Set
			End Property

			Public Property TipoControleFinanceiro_tac() As UAUADODB.Field
				Get
					Return _TipoControleFinanceiro_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_TipoControleFinanceiro_tac = Value
				End Set
			End Property

			Public Property CategMovFin_tac() As UAUADODB.Field
				Get
					Return _CategMovFin_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CategMovFin_tac = Value
				End Set
			End Property

			Public Property HistLanc_tac() As UAUADODB.Field
				Get
					Return _HistLanc_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_HistLanc_tac = Value
				End Set
			End Property

			Public Property Num_tac() As UAUADODB.Field
				Get
					Return _Num_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Num_tac = Value
				End Set
			End Property

			Public Property Banco_tac() As UAUADODB.Field
				Get
					Return _Banco_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Banco_tac = Value
				End Set
			End Property

			Public Property UtilizaMesLancNoMesPL_tac() As UAUADODB.Field
				Get
					Return _UtilizaMesLancNoMesPL_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UtilizaMesLancNoMesPL_tac = Value
				End Set
			End Property

			Public Property ConsideraParteDescricao_tac() As UAUADODB.Field
				Get
					Return _ConsideraParteDescricao_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_ConsideraParteDescricao_tac = Value
				End Set
			End Property

			Public Property RecebAssociativo_tac() As UAUADODB.Field
				Get
					Return _RecebAssociativo_tac
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_RecebAssociativo_tac = Value
				End Set
			End Property
		End Class
		#End Region
	
		#Region "Properties"
			''' <summary>
			''' Each typed property resolves its column through GetField and converts it with the
			''' base helper for its type. The .NET types follow the SqlDbType in Parameters: String
			''' for VarChar, DateTime for DateTime, Int16 for SmallInt, Byte for TinyInt, Int64 for
			''' BigInt and Boolean for Bit.
			''' </summary>
			Public Overridable Property HistlancExtrato_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.HistlancExtrato_tac, ColumnNames.HistlancExtrato_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.HistlancExtrato_tac, ColumnNames.HistlancExtrato_tac), Value)
				End Set
			End Property

			Public Overridable Property CodigoCateg_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.CodigoCateg_tac, ColumnNames.CodigoCateg_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.CodigoCateg_tac, ColumnNames.CodigoCateg_tac), Value)
				End Set
			End Property

			Public Overridable Property CAP_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.CAP_tac, ColumnNames.CAP_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.CAP_tac, ColumnNames.CAP_tac), Value)
				End Set
			End Property

			''' <summary>
			''' DataCad_tac is one of the two columns ValidaDadosNotNull requires, and AddNew and
			''' GetInfoData copy it without a null check.
			''' </summary>
			Public Overridable Property DataCad_tac As DateTime
				Get
					Return Me.GetDateTime(Me.GetField(fields.DataCad_tac, ColumnNames.DataCad_tac))
				End Get
				Set(ByVal Value As DateTime)
					Me.SetDateTime(Me.GetField(fields.DataCad_tac, ColumnNames.DataCad_tac), Value)
				End Set
			End Property

			Public Overridable Property UsCad_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.UsCad_tac, ColumnNames.UsCad_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.UsCad_tac, ColumnNames.UsCad_tac), Value)
				End Set
			End Property

			''' <summary>
			''' Int16 matches the SmallInt parameter. AddNew assigns this column directly from the
			''' info without consulting IsColumnNull.
			''' </summary>
			Public Overridable Property NumCatLancExt_tac As Int16
				Get
					Return Me.GetShort(Me.GetField(fields.NumCatLancExt_tac, ColumnNames.NumCatLancExt_tac))
				End Get
				Set(ByVal Value As Int16)
					Me.SetShort(Me.GetField(fields.NumCatLancExt_tac, ColumnNames.NumCatLancExt_tac), Value)
				End Set
			End Property

			''' <summary>
			''' Byte matches TinyInt. This column is nullable in the copy rules of AddNew and
			''' GetInfoData, which check IsColumnNull before moving it.
			''' </summary>
			Public Overridable Property GeraControleFin_tac As Byte
				Get
					Return Me.GetByte(Me.GetField(fields.GeraControleFin_tac, ColumnNames.GeraControleFin_tac))
				End Get
				Set(ByVal Value As Byte)
					Me.SetByte(Me.GetField(fields.GeraControleFin_tac, ColumnNames.GeraControleFin_tac), Value)
				End Set
			End Property

			Public Overridable Property TipoControleFinanceiro_tac As Byte
				Get
					Return Me.GetByte(Me.GetField(fields.TipoControleFinanceiro_tac, ColumnNames.TipoControleFinanceiro_tac))
				End Get
				Set(ByVal Value As Byte)
					Me.SetByte(Me.GetField(fields.TipoControleFinanceiro_tac, ColumnNames.TipoControleFinanceiro_tac), Value)
				End Set
			End Property

			Public Overridable Property CategMovFin_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.CategMovFin_tac, ColumnNames.CategMovFin_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.CategMovFin_tac, ColumnNames.CategMovFin_tac), Value)
				End Set
			End Property

			Public Overridable Property HistLanc_tac As String
				Get
					Return Me.GetString(Me.GetField(fields.HistLanc_tac, ColumnNames.HistLanc_tac))
				End Get
				Set(ByVal Value As String)
					Me.SetString(Me.GetField(fields.HistLanc_tac, ColumnNames.HistLanc_tac), Value)
				End Set
			End Property

			''' <summary>
			''' Num_tac is both the primary key and the identity field. GetInsertCommand leaves it
			''' out of the inserted columns and reads its value back as an output parameter;
			''' GetInfoData copies it unconditionally.
			''' </summary>
			Public Overridable Property Num_tac As Int64
				Get
					Return Me.GetLong(Me.GetField(fields.Num_tac, ColumnNames.Num_tac))
				End Get
				Set(ByVal Value As Int64)
					Me.SetLong(Me.GetField(fields.Num_tac, ColumnNames.Num_tac), Value)
				End Set
			End Property

			Public Overridable Property Banco_tac As Int16
				Get
					Return Me.GetShort(Me.GetField(fields.Banco_tac, ColumnNames.Banco_tac))
				End Get
				Set(ByVal Value As Int16)
					Me.SetShort(Me.GetField(fields.Banco_tac, ColumnNames.Banco_tac), Value)
				End Set
			End Property

			Public Overridable Property UtilizaMesLancNoMesPL_tac As Byte
				Get
					Return Me.GetByte(Me.GetField(fields.UtilizaMesLancNoMesPL_tac, ColumnNames.UtilizaMesLancNoMesPL_tac))
				End Get
				Set(ByVal Value As Byte)
					Me.SetByte(Me.GetField(fields.UtilizaMesLancNoMesPL_tac, ColumnNames.UtilizaMesLancNoMesPL_tac), Value)
				End Set
			End Property

			''' <summary>
			''' Boolean matches the Bit parameter. Neither AddNew nor GetInfoData checks this column
			''' for null.
			''' </summary>
			Public Overridable Property ConsideraParteDescricao_tac As Boolean
				Get
					Return Me.GetBoolean(Me.GetField(fields.ConsideraParteDescricao_tac, ColumnNames.ConsideraParteDescricao_tac))
				End Get
				Set(ByVal Value As Boolean)
					Me.SetBoolean(Me.GetField(fields.ConsideraParteDescricao_tac, ColumnNames.ConsideraParteDescricao_tac), Value)
				End Set
			End Property

			Public Overridable Property RecebAssociativo_tac As Boolean
				Get
					Return Me.GetBoolean(Me.GetField(fields.RecebAssociativo_tac, ColumnNames.RecebAssociativo_tac))
				End Get
				Set(ByVal Value As Boolean)
					Me.SetBoolean(Me.GetField(fields.RecebAssociativo_tac, ColumnNames.RecebAssociativo_tac), Value)
				End Set
			End Property


			''' <summary>
			''' The s_ properties exchange values as text. A null column reads as String.Empty, and
			''' assigning String.Empty stores a null rather than an empty string, so null survives a
			''' round trip through the text form. Non-empty text goes through the matching base
			''' SetXAsString helper and is then written through the typed property.
			''' </summary>
			Public Overridable Property s_HistlancExtrato_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.HistlancExtrato_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.HistlancExtrato_tac, ColumnNames.HistlancExtrato_tac))
					End If
				End Get
				Set(ByVal Value As String)
					' VB string equality treats Nothing as equal to String.Empty, so assigning
					' Nothing through an s_ property also sets the column null.
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.HistlancExtrato_tac)
					Else
						' The converted value is written through the typed HistlancExtrato_tac
						' property, so it passes through the same GetField and SetString path as a
						' direct assignment.
						Me.HistlancExtrato_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_CodigoCateg_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.CodigoCateg_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.CodigoCateg_tac, ColumnNames.CodigoCateg_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.CodigoCateg_tac)
					Else
						Me.CodigoCateg_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_CAP_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.CAP_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.CAP_tac, ColumnNames.CAP_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.CAP_tac)
					Else
						Me.CAP_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' A null date reads as String.Empty. Otherwise the text form comes from
			''' GetDateTimeAsString, and its format is decided by that base helper.
			''' </summary>
			Public Overridable Property s_DataCad_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.DataCad_tac) Then
						Return String.Empty
					Else
						Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_tac, ColumnNames.DataCad_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.DataCad_tac)
					Else
						' Non-empty text is turned into a DateTime by SetDateTimeAsString before
						' the typed property stores it. Text that helper cannot convert never
						' reaches the column.
						Me.DataCad_tac = MyBase.SetDateTimeAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_UsCad_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.UsCad_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.UsCad_tac, ColumnNames.UsCad_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.UsCad_tac)
					Else
						Me.UsCad_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' The text form of the SmallInt column. Setting non-empty text converts it through
			''' SetShortAsString into the Int16 property.
			''' </summary>
			Public Overridable Property s_NumCatLancExt_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.NumCatLancExt_tac) Then
						Return String.Empty
					Else
						Return Me.GetShortAsString(Me.GetField(fields.NumCatLancExt_tac, ColumnNames.NumCatLancExt_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.NumCatLancExt_tac)
					Else
						Me.NumCatLancExt_tac = MyBase.SetShortAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' The text form of a TinyInt column. Non-empty text converts through SetByteAsString
			''' into the Byte property.
			''' </summary>
			Public Overridable Property s_GeraControleFin_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.GeraControleFin_tac) Then
						Return String.Empty
					Else
						Return Me.GetByteAsString(Me.GetField(fields.GeraControleFin_tac, ColumnNames.GeraControleFin_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.GeraControleFin_tac)
					Else
						Me.GeraControleFin_tac = MyBase.SetByteAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_TipoControleFinanceiro_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.TipoControleFinanceiro_tac) Then
						Return String.Empty
					Else
						Return Me.GetByteAsString(Me.GetField(fields.TipoControleFinanceiro_tac, ColumnNames.TipoControleFinanceiro_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.TipoControleFinanceiro_tac)
					Else
						Me.TipoControleFinanceiro_tac = MyBase.SetByteAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_CategMovFin_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.CategMovFin_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.CategMovFin_tac, ColumnNames.CategMovFin_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.CategMovFin_tac)
					Else
						Me.CategMovFin_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_HistLanc_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.HistLanc_tac) Then
						Return String.Empty
					Else
						Return Me.GetStringAsString(Me.GetField(fields.HistLanc_tac, ColumnNames.HistLanc_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.HistLanc_tac)
					Else
						Me.HistLanc_tac = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' The text form of the key column. Assigning String.Empty sets Num_tac null on the
			''' current row, and any other text goes through SetLongAsString into the Int64
			''' property.
			''' </summary>
			Public Overridable Property s_Num_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.Num_tac) Then
						Return String.Empty
					Else
						Return Me.GetLongAsString(Me.GetField(fields.Num_tac, ColumnNames.Num_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.Num_tac)
					Else
						Me.Num_tac = MyBase.SetLongAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_Banco_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.Banco_tac) Then
						Return String.Empty
					Else
						Return Me.GetShortAsString(Me.GetField(fields.Banco_tac, ColumnNames.Banco_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.Banco_tac)
					Else
						Me.Banco_tac = MyBase.SetShortAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_UtilizaMesLancNoMesPL_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.UtilizaMesLancNoMesPL_tac) Then
						Return String.Empty
					Else
						Return Me.GetByteAsString(Me.GetField(fields.UtilizaMesLancNoMesPL_tac, ColumnNames.UtilizaMesLancNoMesPL_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.UtilizaMesLancNoMesPL_tac)
					Else
						Me.UtilizaMesLancNoMesPL_tac = MyBase.SetByteAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' The text form of the Bit column. Non-empty text is converted by SetBooleanAsString,
			''' so which strings count as true is decided by that helper.
			''' </summary>
			Public Overridable Property s_ConsideraParteDescricao_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.ConsideraParteDescricao_tac) Then
						Return String.Empty
					Else
						Return Me.GetBooleanAsString(Me.GetField(fields.ConsideraParteDescricao_tac, ColumnNames.ConsideraParteDescricao_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.ConsideraParteDescricao_tac)
					Else
						Me.ConsideraParteDescricao_tac = MyBase.SetBooleanAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_RecebAssociativo_tac As String
				Get
					If Me.IsColumnNull(ColumnNames.RecebAssociativo_tac) Then
						Return String.Empty
					Else
						Return Me.GetBooleanAsString(Me.GetField(fields.RecebAssociativo_tac, ColumnNames.RecebAssociativo_tac))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = value Then
						Me.SetColumnNull(ColumnNames.RecebAssociativo_tac)
					Else
						Me.RecebAssociativo_tac = MyBase.SetBooleanAsString(value)
					End If
				End Set
			End Property


		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Lazily creates one WhereClause bound to this entity and returns the same instance on
		''' every later read.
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
		''' Holds one cached WhereParameter per column for filtering this entity. The parameters are
		''' created through TearOff and registered with the entity's Query when first read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
		
			''' <summary>
			''' Creates the tear-off once per WhereClause. The tear-off holds no state of its own
			''' besides the back reference to this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property

			#Region "TearOffWhereParameter Class"
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property HistlancExtrato_tac() As WhereParameter
					Get
						' The Parameters definition gives the where parameter its @ name and
						' SqlDbType, so a value compared against HistlancExtrato_tac is sent as a
						' VarChar of size 30.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.HistlancExtrato_tac, Parameters.HistlancExtrato_tac)
						' Registration goes through the entity held by the clause. A
						' WhereParameter obtained here already belongs to Query before the caller
						' sets its value or operator.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodigoCateg_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCateg_tac, Parameters.CodigoCateg_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CAP_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_tac, Parameters.CAP_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tac, Parameters.DataCad_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsCad_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsCad_tac, Parameters.UsCad_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCatLancExt_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatLancExt_tac, Parameters.NumCatLancExt_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property GeraControleFin_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.GeraControleFin_tac, Parameters.GeraControleFin_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoControleFinanceiro_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControleFinanceiro_tac, Parameters.TipoControleFinanceiro_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CategMovFin_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_tac, Parameters.CategMovFin_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property HistLanc_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_tac, Parameters.HistLanc_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_tac, Parameters.Num_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Banco_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_tac, Parameters.Banco_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizaMesLancNoMesPL_tac, Parameters.UtilizaMesLancNoMesPL_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ConsideraParteDescricao_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsideraParteDescricao_tac, Parameters.ConsideraParteDescricao_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property RecebAssociativo_tac() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.RecebAssociativo_tac, Parameters.RecebAssociativo_tac)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause As WhereClause
			End Class
			#End Region	

			''' <summary>
			''' Reads the tear-off only while the cache is empty. Repeated uses of
			''' Where.HistlancExtrato_tac therefore share one WhereParameter and register it once
			''' until WhereClauseReset clears the cache.
			''' </summary>
			Public ReadOnly Property HistlancExtrato_tac() As WhereParameter 
				Get
					If _HistlancExtrato_tac_W Is Nothing Then
						_HistlancExtrato_tac_W = TearOff.HistlancExtrato_tac
					End If
					Return _HistlancExtrato_tac_W
				End Get
			End Property

			Public ReadOnly Property CodigoCateg_tac() As WhereParameter 
				Get
					If _CodigoCateg_tac_W Is Nothing Then
						_CodigoCateg_tac_W = TearOff.CodigoCateg_tac
					End If
					Return _CodigoCateg_tac_W
				End Get
			End Property

			Public ReadOnly Property CAP_tac() As WhereParameter 
				Get
					If _CAP_tac_W Is Nothing Then
						_CAP_tac_W = TearOff.CAP_tac
					End If
					Return _CAP_tac_W
				End Get
			End Property

			Public ReadOnly Property DataCad_tac() As WhereParameter 
				Get
					If _DataCad_tac_W Is Nothing Then
						_DataCad_tac_W = TearOff.DataCad_tac
					End If
					Return _DataCad_tac_W
				End Get
			End Property

			Public ReadOnly Property UsCad_tac() As WhereParameter 
				Get
					If _UsCad_tac_W Is Nothing Then
						_UsCad_tac_W = TearOff.UsCad_tac
					End If
					Return _UsCad_tac_W
				End Get
			End Property

			Public ReadOnly Property NumCatLancExt_tac() As WhereParameter 
				Get
					If _NumCatLancExt_tac_W Is Nothing Then
						_NumCatLancExt_tac_W = TearOff.NumCatLancExt_tac
					End If
					Return _NumCatLancExt_tac_W
				End Get
			End Property

			Public ReadOnly Property GeraControleFin_tac() As WhereParameter 
				Get
					If _GeraControleFin_tac_W Is Nothing Then
						_GeraControleFin_tac_W = TearOff.GeraControleFin_tac
					End If
					Return _GeraControleFin_tac_W
				End Get
			End Property

			Public ReadOnly Property TipoControleFinanceiro_tac() As WhereParameter 
				Get
					If _TipoControleFinanceiro_tac_W Is Nothing Then
						_TipoControleFinanceiro_tac_W = TearOff.TipoControleFinanceiro_tac
					End If
					Return _TipoControleFinanceiro_tac_W
				End Get
			End Property

			Public ReadOnly Property CategMovFin_tac() As WhereParameter 
				Get
					If _CategMovFin_tac_W Is Nothing Then
						_CategMovFin_tac_W = TearOff.CategMovFin_tac
					End If
					Return _CategMovFin_tac_W
				End Get
			End Property

			Public ReadOnly Property HistLanc_tac() As WhereParameter 
				Get
					If _HistLanc_tac_W Is Nothing Then
						_HistLanc_tac_W = TearOff.HistLanc_tac
					End If
					Return _HistLanc_tac_W
				End Get
			End Property

			''' <summary>
			''' Filtering on the key column goes through the same cache as the other columns. After
			''' WhereClauseReset, the next read registers a new Num_tac parameter.
			''' </summary>
			Public ReadOnly Property Num_tac() As WhereParameter 
				Get
					If _Num_tac_W Is Nothing Then
						_Num_tac_W = TearOff.Num_tac
					End If
					Return _Num_tac_W
				End Get
			End Property

			Public ReadOnly Property Banco_tac() As WhereParameter 
				Get
					If _Banco_tac_W Is Nothing Then
						_Banco_tac_W = TearOff.Banco_tac
					End If
					Return _Banco_tac_W
				End Get
			End Property

			Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As WhereParameter 
				Get
					If _UtilizaMesLancNoMesPL_tac_W Is Nothing Then
						_UtilizaMesLancNoMesPL_tac_W = TearOff.UtilizaMesLancNoMesPL_tac
					End If
					Return _UtilizaMesLancNoMesPL_tac_W
				End Get
			End Property

			Public ReadOnly Property ConsideraParteDescricao_tac() As WhereParameter 
				Get
					If _ConsideraParteDescricao_tac_W Is Nothing Then
						_ConsideraParteDescricao_tac_W = TearOff.ConsideraParteDescricao_tac
					End If
					Return _ConsideraParteDescricao_tac_W
				End Get
			End Property

			Public ReadOnly Property RecebAssociativo_tac() As WhereParameter 
				Get
					If _RecebAssociativo_tac_W Is Nothing Then
						_RecebAssociativo_tac_W = TearOff.RecebAssociativo_tac
					End If
					Return _RecebAssociativo_tac_W
				End Get
			End Property


			''' <summary>
			''' One cache slot per column, all Nothing until first read. They are cleared together
			''' by WhereClauseReset.
			''' </summary>
			Private _HistlancExtrato_tac_W As WhereParameter = Nothing
			Private _CodigoCateg_tac_W As WhereParameter = Nothing
			Private _CAP_tac_W As WhereParameter = Nothing
			Private _DataCad_tac_W As WhereParameter = Nothing
			Private _UsCad_tac_W As WhereParameter = Nothing
			Private _NumCatLancExt_tac_W As WhereParameter = Nothing
			Private _GeraControleFin_tac_W As WhereParameter = Nothing
			Private _TipoControleFinanceiro_tac_W As WhereParameter = Nothing
			Private _CategMovFin_tac_W As WhereParameter = Nothing
			Private _HistLanc_tac_W As WhereParameter = Nothing
			Private _Num_tac_W As WhereParameter = Nothing
			Private _Banco_tac_W As WhereParameter = Nothing
			Private _UtilizaMesLancNoMesPL_tac_W As WhereParameter = Nothing
			Private _ConsideraParteDescricao_tac_W As WhereParameter = Nothing
			Private _RecebAssociativo_tac_W As WhereParameter = Nothing
			''' <summary>
			''' The entity whose Query receives every where parameter built by this clause and its
			''' tear-off.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter = Nothing

			''' <summary>
			''' Clears every cached parameter and then flushes the where parameters held by Query.
			''' Both steps are needed: without the flush Query would keep conditions no property
			''' returns, and without the clears the properties would return parameters Query no
			''' longer holds.
			''' </summary>
			Public Sub WhereClauseReset()

			_HistlancExtrato_tac_W = Nothing
			_CodigoCateg_tac_W = Nothing
			_CAP_tac_W = Nothing
			_DataCad_tac_W = Nothing
			_UsCad_tac_W = Nothing
			_NumCatLancExt_tac_W = Nothing
			_GeraControleFin_tac_W = Nothing
			_TipoControleFinanceiro_tac_W = Nothing
			_CategMovFin_tac_W = Nothing
			_HistLanc_tac_W = Nothing
			_Num_tac_W = Nothing
			_Banco_tac_W = Nothing
			_UtilizaMesLancNoMesPL_tac_W = Nothing
			_ConsideraParteDescricao_tac_W = Nothing
			_RecebAssociativo_tac_W = Nothing
				' Flushing after the clears means the next property read goes through TearOff
				' again and registers a new parameter with the emptied query.
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
		End Class

		#End Region	

		#Region "Aggregate Clause"
		''' <summary>
		''' Lazily creates one AggregateClause bound to this entity, in the same way Where creates
		''' its clause.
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
		''' Holds one cached AggregateParameter per column. Each is registered with the entity's
		''' Query on first read and kept until AggregateClauseReset.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
		
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
		
			Public ReadOnly Property HistlancExtrato_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistlancExtrato_tac, Parameters.HistlancExtrato_tac)
					' The local is named where, but it holds the aggregate parameter just built.
					' The parameter is handed to Query before being returned so the caller can
					' configure it in place.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property CodigoCateg_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCateg_tac, Parameters.CodigoCateg_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property CAP_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_tac, Parameters.CAP_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataCad_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tac, Parameters.DataCad_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property UsCad_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsCad_tac, Parameters.UsCad_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumCatLancExt_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatLancExt_tac, Parameters.NumCatLancExt_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property GeraControleFin_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GeraControleFin_tac, Parameters.GeraControleFin_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property TipoControleFinanceiro_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControleFinanceiro_tac, Parameters.TipoControleFinanceiro_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property CategMovFin_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_tac, Parameters.CategMovFin_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property HistLanc_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_tac, Parameters.HistLanc_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Num_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_tac, Parameters.Num_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Banco_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_tac, Parameters.Banco_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaMesLancNoMesPL_tac, Parameters.UtilizaMesLancNoMesPL_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property ConsideraParteDescricao_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsideraParteDescricao_tac, Parameters.ConsideraParteDescricao_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property RecebAssociativo_tac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecebAssociativo_tac, Parameters.RecebAssociativo_tac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Reads the tear-off only when the cache slot is empty. Repeated
		''' Aggregate.HistlancExtrato_tac reads reuse one parameter and add it to Query once.
		''' </summary>
		Public ReadOnly Property HistlancExtrato_tac() As AggregateParameter 
			Get
				If _HistlancExtrato_tac_W Is Nothing Then
					_HistlancExtrato_tac_W = TearOff.HistlancExtrato_tac
				End If
				Return _HistlancExtrato_tac_W
			End Get
		End Property

		Public ReadOnly Property CodigoCateg_tac() As AggregateParameter 
			Get
				If _CodigoCateg_tac_W Is Nothing Then
					_CodigoCateg_tac_W = TearOff.CodigoCateg_tac
				End If
				Return _CodigoCateg_tac_W
			End Get
		End Property

		Public ReadOnly Property CAP_tac() As AggregateParameter 
			Get
				If _CAP_tac_W Is Nothing Then
					_CAP_tac_W = TearOff.CAP_tac
				End If
				Return _CAP_tac_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tac() As AggregateParameter 
			Get
				If _DataCad_tac_W Is Nothing Then
					_DataCad_tac_W = TearOff.DataCad_tac
				End If
				Return _DataCad_tac_W
			End Get
		End Property

		Public ReadOnly Property UsCad_tac() As AggregateParameter 
			Get
				If _UsCad_tac_W Is Nothing Then
					_UsCad_tac_W = TearOff.UsCad_tac
				End If
				Return _UsCad_tac_W
			End Get
		End Property

		Public ReadOnly Property NumCatLancExt_tac() As AggregateParameter 
			Get
				If _NumCatLancExt_tac_W Is Nothing Then
					_NumCatLancExt_tac_W = TearOff.NumCatLancExt_tac
				End If
				Return _NumCatLancExt_tac_W
			End Get
		End Property

		Public ReadOnly Property GeraControleFin_tac() As AggregateParameter 
			Get
				If _GeraControleFin_tac_W Is Nothing Then
					_GeraControleFin_tac_W = TearOff.GeraControleFin_tac
				End If
				Return _GeraControleFin_tac_W
			End Get
		End Property

		Public ReadOnly Property TipoControleFinanceiro_tac() As AggregateParameter 
			Get
				If _TipoControleFinanceiro_tac_W Is Nothing Then
					_TipoControleFinanceiro_tac_W = TearOff.TipoControleFinanceiro_tac
				End If
				Return _TipoControleFinanceiro_tac_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_tac() As AggregateParameter 
			Get
				If _CategMovFin_tac_W Is Nothing Then
					_CategMovFin_tac_W = TearOff.CategMovFin_tac
				End If
				Return _CategMovFin_tac_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_tac() As AggregateParameter 
			Get
				If _HistLanc_tac_W Is Nothing Then
					_HistLanc_tac_W = TearOff.HistLanc_tac
				End If
				Return _HistLanc_tac_W
			End Get
		End Property

		Public ReadOnly Property Num_tac() As AggregateParameter 
			Get
				If _Num_tac_W Is Nothing Then
					_Num_tac_W = TearOff.Num_tac
				End If
				Return _Num_tac_W
			End Get
		End Property

		Public ReadOnly Property Banco_tac() As AggregateParameter 
			Get
				If _Banco_tac_W Is Nothing Then
					_Banco_tac_W = TearOff.Banco_tac
				End If
				Return _Banco_tac_W
			End Get
		End Property

		Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As AggregateParameter 
			Get
				If _UtilizaMesLancNoMesPL_tac_W Is Nothing Then
					_UtilizaMesLancNoMesPL_tac_W = TearOff.UtilizaMesLancNoMesPL_tac
				End If
				Return _UtilizaMesLancNoMesPL_tac_W
			End Get
		End Property

		Public ReadOnly Property ConsideraParteDescricao_tac() As AggregateParameter 
			Get
				If _ConsideraParteDescricao_tac_W Is Nothing Then
					_ConsideraParteDescricao_tac_W = TearOff.ConsideraParteDescricao_tac
				End If
				Return _ConsideraParteDescricao_tac_W
			End Get
		End Property

		Public ReadOnly Property RecebAssociativo_tac() As AggregateParameter 
			Get
				If _RecebAssociativo_tac_W Is Nothing Then
					_RecebAssociativo_tac_W = TearOff.RecebAssociativo_tac
				End If
				Return _RecebAssociativo_tac_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate parameters, one per column. These belong to
		''' AggregateClause, not to the tear-off class closed above.
		''' </summary>
		Private _HistlancExtrato_tac_W As AggregateParameter = Nothing
		Private _CodigoCateg_tac_W As AggregateParameter = Nothing
		Private _CAP_tac_W As AggregateParameter = Nothing
		Private _DataCad_tac_W As AggregateParameter = Nothing
		Private _UsCad_tac_W As AggregateParameter = Nothing
		Private _NumCatLancExt_tac_W As AggregateParameter = Nothing
		Private _GeraControleFin_tac_W As AggregateParameter = Nothing
		Private _TipoControleFinanceiro_tac_W As AggregateParameter = Nothing
		Private _CategMovFin_tac_W As AggregateParameter = Nothing
		Private _HistLanc_tac_W As AggregateParameter = Nothing
		Private _Num_tac_W As AggregateParameter = Nothing
		Private _Banco_tac_W As AggregateParameter = Nothing
		Private _UtilizaMesLancNoMesPL_tac_W As AggregateParameter = Nothing
		Private _ConsideraParteDescricao_tac_W As AggregateParameter = Nothing
		Private _RecebAssociativo_tac_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on first read of TearOff; shared by all cached properties of this clause.
		''' </summary>
		Private _tearOff As AggregateClause.TearOffAggregateParameter = Nothing

		''' <summary>
		''' Clears all fifteen cached aggregate parameters and then flushes the aggregate parameters
		''' held by Query. After the reset, each first read builds and registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_HistlancExtrato_tac_W = Nothing
		_CodigoCateg_tac_W = Nothing
		_CAP_tac_W = Nothing
		_DataCad_tac_W = Nothing
		_UsCad_tac_W = Nothing
		_NumCatLancExt_tac_W = Nothing
		_GeraControleFin_tac_W = Nothing
		_TipoControleFinanceiro_tac_W = Nothing
		_CategMovFin_tac_W = Nothing
		_HistLanc_tac_W = Nothing
		_Num_tac_W = Nothing
		_Banco_tac_W = Nothing
		_UtilizaMesLancNoMesPL_tac_W = Nothing
		_ConsideraParteDescricao_tac_W = Nothing
		_RecebAssociativo_tac_W = Nothing
			' The flush comes after the clears, leaving Query and the cache both empty at the same
			' time.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		End Class
		#End Region	

		#Region "Parameters"
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read with the @-prefixed column name,
		''' the SqlDbType and a size. The size is set for the VarChar columns and is 0 for the
		''' fixed-width types.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters 
		
			Public Shared ReadOnly Property HistlancExtrato_tac() As UAUADODB.Parameter
				Get
					' HistlancExtrato_tac, CodigoCateg_tac and CAP_tac share VarChar with size 30.
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@HistlancExtrato_tac", System.Data.SqlDbType.VarChar, 30)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property CodigoCateg_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@CodigoCateg_tac", System.Data.SqlDbType.VarChar, 30)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property CAP_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@CAP_tac", System.Data.SqlDbType.VarChar, 30)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_tac() As UAUADODB.Parameter
				Get
					' DateTime is fixed width, so size 0 is passed.
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataCad_tac", System.Data.SqlDbType.DateTime, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property UsCad_tac() As UAUADODB.Parameter
				Get
					' UsCad_tac is VarChar of size 8, the second-narrowest text column after
					' CategMovFin_tac at 5.
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@UsCad_tac", System.Data.SqlDbType.VarChar, 8)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property NumCatLancExt_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@NumCatLancExt_tac", System.Data.SqlDbType.SmallInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property GeraControleFin_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@GeraControleFin_tac", System.Data.SqlDbType.TinyInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property TipoControleFinanceiro_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@TipoControleFinanceiro_tac", System.Data.SqlDbType.TinyInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property CategMovFin_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@CategMovFin_tac", System.Data.SqlDbType.VarChar, 5)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property HistLanc_tac() As UAUADODB.Parameter
				Get
					' HistLanc_tac is the widest column at VarChar 500.
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@HistLanc_tac", System.Data.SqlDbType.VarChar, 500)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property Num_tac() As UAUADODB.Parameter
				Get
					' Num_tac is BigInt, matching the Int64 typed property and the Int64 argument
					' of LoadByPrimaryKey and Delete. Its Name, "@Num_tac", is what
					' GetInsertCommand compares against to find the identity parameter.
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_tac", System.Data.SqlDbType.BigInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property Banco_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Banco_tac", System.Data.SqlDbType.SmallInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property UtilizaMesLancNoMesPL_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@UtilizaMesLancNoMesPL_tac", System.Data.SqlDbType.TinyInt, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property ConsideraParteDescricao_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@ConsideraParteDescricao_tac", System.Data.SqlDbType.Bit, 0)
					Return param
				End Get
			End Property

			Public Shared ReadOnly Property RecebAssociativo_tac() As UAUADODB.Parameter
				Get
					Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@RecebAssociativo_tac", System.Data.SqlDbType.Bit, 0)
					Return param
				End Get
			End Property

		End Class
		#End Region	

		#Region "Join Clause"
		''' <summary>
		''' Wraps one JoinParameter from the Joins list. All join state lives in that JoinParameter,
		''' so separate JoinClause wrappers for the same alias see the same conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinClause
			
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
	
			''' <summary>
			''' The tear-off is built on the JoinParameter, not on this wrapper, which is why its
			''' lookups find conditions added through any wrapper for the alias.
			''' </summary>
			Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Adds a column of the joined table to the result through the wrapped JoinParameter.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			''' <summary>
			''' Removes the result columns added through AddResultColumn for this join.
			''' </summary>
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Empties the JoinParameter's condition dictionary and all fifteen cached conditions
			''' together. The next property read then creates and adds a fresh condition rather than
			''' returning one that is no longer in the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._HistlancExtrato_tac_J = Nothing
				Me._CodigoCateg_tac_J = Nothing
				Me._CAP_tac_J = Nothing
				Me._DataCad_tac_J = Nothing
				Me._UsCad_tac_J = Nothing
				Me._NumCatLancExt_tac_J = Nothing
				Me._GeraControleFin_tac_J = Nothing
				Me._TipoControleFinanceiro_tac_J = Nothing
				Me._CategMovFin_tac_J = Nothing
				Me._HistLanc_tac_J = Nothing
				Me._Num_tac_J = Nothing
				Me._Banco_tac_J = Nothing
				Me._UtilizaMesLancNoMesPL_tac_J = Nothing
				Me._ConsideraParteDescricao_tac_J = Nothing
				Me._RecebAssociativo_tac_J = Nothing
			End Sub

			''' <summary>
			''' Returns the join condition for a column, creating it only if its key is not already
			''' in the JoinParameter. Omitting FromJoinClause keys the condition by the bare column
			''' name. Passing a clause prefixes its alias: Parameters.Num_tac with alias T1 gives
			''' the key [T1].[Num_tac], while with Nothing it gives Num_tac.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
								Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim _jc As JoinCondition
				Dim _key As String
				
				If FromJoinClause Is Nothing Then
					' With no source clause the key equals the ColumnNames constant.
					' AddJoinCondition(Nothing, Parameters.Num_tac) and TearOff.Num_tac therefore
					' share one entry.
					_key = ColumnParameter.Name.Replace("@", "")
				Else
					_key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
				
				' An existing entry is returned as is, so a second call with a different Operand
				' does not change the operator of the condition already stored.
				If Me._joinparameter.JoinConditions.ContainsKey(_key) Then
					_jc = Me._joinparameter.JoinConditions.Item(_key)
				Else
					' The third constructor argument is passed as an empty string here and in
					' every tear-off property.
					_jc = New JoinCondition(_key, ColumnParameter, "", Operand)
					Me._joinparameter.AddJoinCondition(_jc)
				End If
				
				Return _jc
			End Function
			
			#Region "TearOff's" 
			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
		
				Public ReadOnly Property HistlancExtrato_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.HistlancExtrato_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.HistlancExtrato_tac)
						Else
							' New conditions default to Equal and carry the literal table name
							' TarifaAuditoriaCategoriaCap as their last argument rather than
							' reading QuerySource.
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.HistlancExtrato_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.HistlancExtrato_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property CodigoCateg_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoCateg_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.CodigoCateg_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.CodigoCateg_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.CodigoCateg_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property CAP_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.CAP_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.CAP_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.CAP_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.CAP_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property DataCad_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.DataCad_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.DataCad_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.DataCad_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property UsCad_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsCad_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.UsCad_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.UsCad_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.UsCad_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property NumCatLancExt_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumCatLancExt_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.NumCatLancExt_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.NumCatLancExt_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.NumCatLancExt_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property GeraControleFin_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.GeraControleFin_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.GeraControleFin_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.GeraControleFin_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.GeraControleFin_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property TipoControleFinanceiro_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoControleFinanceiro_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.TipoControleFinanceiro_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.TipoControleFinanceiro_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.TipoControleFinanceiro_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property CategMovFin_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.CategMovFin_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.CategMovFin_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.CategMovFin_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property HistLanc_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.HistLanc_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.HistLanc_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.HistLanc_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				''' <summary>
				''' The key column's condition follows the same lookup-or-create rule, keyed by
				''' "Num_tac".
				''' </summary>
				Public ReadOnly Property Num_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.Num_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.Num_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.Num_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property Banco_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.Banco_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.Banco_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.Banco_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizaMesLancNoMesPL_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.UtilizaMesLancNoMesPL_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.UtilizaMesLancNoMesPL_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.UtilizaMesLancNoMesPL_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property ConsideraParteDescricao_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.ConsideraParteDescricao_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.ConsideraParteDescricao_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.ConsideraParteDescricao_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.ConsideraParteDescricao_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property

				Public ReadOnly Property RecebAssociativo_tac() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey(ColumnNames.RecebAssociativo_tac) Then
							Return _clause.JoinConditions.Item(ColumnNames.RecebAssociativo_tac)
						Else
							Dim _jc As JoinCondition = New JoinCondition(ColumnNames.RecebAssociativo_tac, _
							_TarifaAuditoriaCategoriaCap.Parameters.RecebAssociativo_tac, "", WhereParameter.Operand.Equal, False, Nothing, "TarifaAuditoriaCategoriaCap")
							Me._clause.AddJoinCondition(_jc)
							Return _jc
						End If
					End Get
				End Property


				Private _clause As JoinParameter
			End Class
			#End Region

			''' <summary>
			''' Caches the condition from the tear-off in this wrapper. JoinsProxy builds a new
			''' wrapper on every Item read, so the cache lasts only as long as the caller keeps that
			''' wrapper.
			''' </summary>
			Public ReadOnly Property HistlancExtrato_tac() As JoinCondition
				Get
					If _HistlancExtrato_tac_J Is Nothing Then
						_HistlancExtrato_tac_J = TearOff.HistlancExtrato_tac
					End If
					Return _HistlancExtrato_tac_J
				End Get
			End Property

			Public ReadOnly Property CodigoCateg_tac() As JoinCondition
				Get
					If _CodigoCateg_tac_J Is Nothing Then
						_CodigoCateg_tac_J = TearOff.CodigoCateg_tac
					End If
					Return _CodigoCateg_tac_J
				End Get
			End Property

			Public ReadOnly Property CAP_tac() As JoinCondition
				Get
					If _CAP_tac_J Is Nothing Then
						_CAP_tac_J = TearOff.CAP_tac
					End If
					Return _CAP_tac_J
				End Get
			End Property

			Public ReadOnly Property DataCad_tac() As JoinCondition
				Get
					If _DataCad_tac_J Is Nothing Then
						_DataCad_tac_J = TearOff.DataCad_tac
					End If
					Return _DataCad_tac_J
				End Get
			End Property

			Public ReadOnly Property UsCad_tac() As JoinCondition
				Get
					If _UsCad_tac_J Is Nothing Then
						_UsCad_tac_J = TearOff.UsCad_tac
					End If
					Return _UsCad_tac_J
				End Get
			End Property

			Public ReadOnly Property NumCatLancExt_tac() As JoinCondition
				Get
					If _NumCatLancExt_tac_J Is Nothing Then
						_NumCatLancExt_tac_J = TearOff.NumCatLancExt_tac
					End If
					Return _NumCatLancExt_tac_J
				End Get
			End Property

			Public ReadOnly Property GeraControleFin_tac() As JoinCondition
				Get
					If _GeraControleFin_tac_J Is Nothing Then
						_GeraControleFin_tac_J = TearOff.GeraControleFin_tac
					End If
					Return _GeraControleFin_tac_J
				End Get
			End Property

			Public ReadOnly Property TipoControleFinanceiro_tac() As JoinCondition
				Get
					If _TipoControleFinanceiro_tac_J Is Nothing Then
						_TipoControleFinanceiro_tac_J = TearOff.TipoControleFinanceiro_tac
					End If
					Return _TipoControleFinanceiro_tac_J
				End Get
			End Property

			Public ReadOnly Property CategMovFin_tac() As JoinCondition
				Get
					If _CategMovFin_tac_J Is Nothing Then
						_CategMovFin_tac_J = TearOff.CategMovFin_tac
					End If
					Return _CategMovFin_tac_J
				End Get
			End Property

			Public ReadOnly Property HistLanc_tac() As JoinCondition
				Get
					If _HistLanc_tac_J Is Nothing Then
						_HistLanc_tac_J = TearOff.HistLanc_tac
					End If
					Return _HistLanc_tac_J
				End Get
			End Property

			Public ReadOnly Property Num_tac() As JoinCondition
				Get
					If _Num_tac_J Is Nothing Then
						_Num_tac_J = TearOff.Num_tac
					End If
					Return _Num_tac_J
				End Get
			End Property

			Public ReadOnly Property Banco_tac() As JoinCondition
				Get
					If _Banco_tac_J Is Nothing Then
						_Banco_tac_J = TearOff.Banco_tac
					End If
					Return _Banco_tac_J
				End Get
			End Property

			Public ReadOnly Property UtilizaMesLancNoMesPL_tac() As JoinCondition
				Get
					If _UtilizaMesLancNoMesPL_tac_J Is Nothing Then
						_UtilizaMesLancNoMesPL_tac_J = TearOff.UtilizaMesLancNoMesPL_tac
					End If
					Return _UtilizaMesLancNoMesPL_tac_J
				End Get
			End Property

			Public ReadOnly Property ConsideraParteDescricao_tac() As JoinCondition
				Get
					If _ConsideraParteDescricao_tac_J Is Nothing Then
						_ConsideraParteDescricao_tac_J = TearOff.ConsideraParteDescricao_tac
					End If
					Return _ConsideraParteDescricao_tac_J
				End Get
			End Property

			Public ReadOnly Property RecebAssociativo_tac() As JoinCondition
				Get
					If _RecebAssociativo_tac_J Is Nothing Then
						_RecebAssociativo_tac_J = TearOff.RecebAssociativo_tac
					End If
					Return _RecebAssociativo_tac_J
				End Get
			End Property

		''' <summary>
		''' One cached condition per column, cleared by ClearJoinConditions. They belong to
		''' JoinClause.
		''' </summary>
		Private _HistlancExtrato_tac_J As JoinCondition = Nothing
		Private _CodigoCateg_tac_J As JoinCondition = Nothing
		Private _CAP_tac_J As JoinCondition = Nothing
		Private _DataCad_tac_J As JoinCondition = Nothing
		Private _UsCad_tac_J As JoinCondition = Nothing
		Private _NumCatLancExt_tac_J As JoinCondition = Nothing
		Private _GeraControleFin_tac_J As JoinCondition = Nothing
		Private _TipoControleFinanceiro_tac_J As JoinCondition = Nothing
		Private _CategMovFin_tac_J As JoinCondition = Nothing
		Private _HistLanc_tac_J As JoinCondition = Nothing
		Private _Num_tac_J As JoinCondition = Nothing
		Private _Banco_tac_J As JoinCondition = Nothing
		Private _UtilizaMesLancNoMesPL_tac_J As JoinCondition = Nothing
		Private _ConsideraParteDescricao_tac_J As JoinCondition = Nothing
		Private _RecebAssociativo_tac_J As JoinCondition = Nothing
		''' <summary>
		''' The JoinParameter this wrapper was built on, which holds the conditions and result
		''' columns.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As JoinClause.TearOffJoinParameter = Nothing
		
		End Class
		
		''' <summary>
		''' The join list given to Query by the Joins property. It indexes joins by alias and wraps
		''' each in a JoinClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits ListJoinsParameter
			''' <summary>
			''' Returns a new JoinClause over the stored JoinParameter for a known alias, and
			''' Nothing for an alias not in the list, so callers must check before use.
			''' </summary>
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
		End Class
		#End Region	

		#Region "Insert"
		''' <summary>
		''' Builds a text INSERT over every column except Num_tac and then selects SCOPE_IDENTITY
		''' into the Num_tac output parameter. The statement uses ADO positional ? markers, so its
		''' markers must follow the order CreateParameters appends the parameters.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New CommandClass()
			Dim sqlBuilderCampos As StringBuilder = New StringBuilder()
			Dim sqlBuilderValores As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			' CreateParameters appends Num_tac last. The fourteen value markers line up with the
			' first fourteen parameters, and the final ? lines up with Num_tac.
			CreateParameters(cmd)

			For Each p As Parameter In cmd.Parameters
				' Only the identity parameter is left out of the column and value lists, since SQL
				' Server assigns its value.
				If (p.Name <> _TarifaAuditoriaCategoriaCap.Parameters.Num_tac.Name) Then
					sqlBuilderCampos.Append("[")
					sqlBuilderCampos.Append(p.Name.Replace("@", ""))
					sqlBuilderCampos.Append("],")
					' Each kept parameter adds one column in brackets and one marker, both
					' followed by a comma that is trimmed below.
					sqlBuilderValores.Append("?,")
				End If
			Next

			Dim pResult As Parameter = New ParameterClass()
			' Marking Num_tac as output lets the value selected from SCOPE_IDENTITY come back
			' through the command's parameters after execution.
			cmd.Parameters(_TarifaAuditoriaCategoriaCap.Parameters.Num_tac.Name).Direction = ParameterDirectionEnum.adParamOutput

			' ToString(0, Length - 1) drops the trailing comma. The text reads INSERT INTO
			' [TarifaAuditoriaCategoriaCap] ([HistlancExtrato_tac],...,[RecebAssociativo_tac])
			' VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY(), with fourteen columns and fourteen
			' markers before the SELECT.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
				New Object() {Me.QuerySource, sqlBuilderCampos.ToString(0, (sqlBuilderCampos.Length - 1)), _
				sqlBuilderValores.ToString(0, (sqlBuilderValores.Length - 1)), "?"})
			Return cmd
		End Function
		#End Region	
		
		#Region "Update"
		''' <summary>
		''' Appends all fifteen parameters, Num_tac last, and lets the base GetSQLUpdate build the
		''' statement from that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function
		#End Region	
		
		#Region "Delete"
		''' <summary>
		''' Builds a delete keyed only by Num_tac. The parameter declarations built from the command
		''' come first, followed by the DELETE text.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
			Dim _sqlParameters As StringBuilder = New StringBuilder()
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Num_tac is the only parameter, matching the single key column reported by
			' GetPrimaryKeyFields.
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.Num_tac)

			' The declaration text becomes the start of CommandText, and the DELETE is appended to
			' it on the next line.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The key condition comes from the base GetWherePrimaryKey, which has the key columns
			' from GetPrimaryKeyFields available.
			cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			Return cmd
		End Function
		#End Region	
				
		''' <summary>
		''' Appends every column parameter in a fixed order with Num_tac last. GetInsertCommand
		''' relies on this order to match its positional markers, and the update command is built
		''' from this same collection.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.HistlancExtrato_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.CodigoCateg_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.CAP_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.DataCad_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.UsCad_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.NumCatLancExt_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.GeraControleFin_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.TipoControleFinanceiro_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.CategMovFin_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.HistLanc_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.Banco_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.UtilizaMesLancNoMesPL_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.ConsideraParteDescricao_tac)
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.RecebAssociativo_tac)
			' Num_tac must stay last. Moving it would shift the positional markers of the insert,
			' and the identity value would be bound to a different column.
			cmd.Parameters.Append(_TarifaAuditoriaCategoriaCap.Parameters.Num_tac)
		End Sub		

		Protected Overrides Function GetPrimaryKeyFields() As String()
			' Num_tac alone forms the key. LoadByPrimaryKey, GetDeleteCommand and the base
			' GetWherePrimaryKey all work from this single column.
			Return New String() {ColumnNames.Num_tac}
		End Function

		Protected Overrides Function GetIdentityField() As String
			' The identity column is also the key. GetInsertCommand treats it as the output of
			' SCOPE_IDENTITY rather than as an inserted value.
			Return ColumnNames.Num_tac
		End Function


		#Region "2005 FastForward and Current Row Movements"
		
		''' <summary>
		''' Positions the cursor on the row at a zero-based index by rewinding and stepping forward.
		''' Each call costs one MoveNext per row skipped.
		''' </summary>
		Public Sub [Item](ByVal Index As Integer)

			' An index at or past the end steps through all rows. With RowCount 3 and Index 5, the
			' cursor rewinds, makes two MoveNext calls and ends on the last row.
			If Index >= Me.RowCount Then
				Me.Rewind()
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next i
				Exit Sub
			End If

			' Zero and negative indexes both land on the first row.
			If Index <= 0 Then
				Me.Rewind()
				Exit Sub
			End If

			Me.Rewind()
			' The loop runs Index times. With RowCount 5 and Index 2, it rewinds and makes two
			' MoveNext calls, ending on the third row.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next i

		End Sub

		#End Region	

		''' <summary>
		''' Creates the join list on first access and hands it to Query once. Later reads return the
		''' same list, so joins added through it stay registered.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					' Registration happens only when the list is created, so Query holds this
					' exact instance for the life of the entity.
					Me.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property
	
		''' <summary>
		''' Runs the required-field checks used before AddNew, Insert and Alter. The Catch rethrows
		''' with Throw, which keeps the original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo)
			Try
	
			ValidaDadosNotNull(objTarifaAuditoriaCategoriaCapInfo)
	
			Catch ex As Exception
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Called by both Delete overloads with the key before anything is removed.
		''' </summary>
		Private Sub ValidaDELETE(ByVal Num_tac As Int64)
		End Sub	
		
		''' <summary>
		''' Collects the names of required columns that are not filled and raises a single
		''' ExceptionValoresInvalidos listing them all, rather than stopping at the first one.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo)
			'*********************************************************************************
			'Verifica se dados obrigatórios foram preenchidos
			'*********************************************************************************
			Dim strDadosNaoPreenchidos As String = ""
			
			Try
				If objTarifaAuditoriaCategoriaCapInfo.DataCad_tac = "#12:00:00 AM#" Then
					' Each failed check appends the column name and a comma. With both checks
					' failing, the list reads DataCad_tac,UsCad_tac, and the trailing comma is
					' kept.
					strDadosNaoPreenchidos = strDadosNaoPreenchidos & "DataCad_tac" & ","
				End If
				
				' UsCad_tac counts as not filled only when it is Nothing, so an empty string
				' passes this check.
				If objTarifaAuditoriaCategoriaCapInfo.UsCad_tac Is Nothing Then
					strDadosNaoPreenchidos = strDadosNaoPreenchidos & "UsCad_tac" & ","
				End If
				
				If strDadosNaoPreenchidos <> "" Then
					' The first argument is an empty string and the second is the comma-separated
					' list of column names.
					Throw New ExceptionValoresInvalidos("", strDadosNaoPreenchidos)
				End If
				
			Catch ex As Exception
				' Rethrowing with Throw passes both the validation exception and any failure from
				' reading the info to the caller unchanged.
				Throw
			End Try
		End Sub
	
		''' <summary>
		''' Validates the info and then writes its values into either a new row or a loaded row with
		''' the same key. Num_tac is never assigned here; it is the identity that the insert command
		''' reads back.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo)
			
			Try	
				'*********************************************************************************
				'Consiste informações passadas.
				'*********************************************************************************
				ValidaDados(objTarifaAuditoriaCategoriaCapInfo)
										
				'*********************************************************************************
				'Apenas uma linha.
				'*********************************************************************************
				If Me.RowCount <> 0 Then
					' Searching only when rows are loaded avoids a lookup on an empty set. EOF on
					' the default view afterwards means no loaded row matched the info's key.
					Me.FindByPrimaryKey(objTarifaAuditoriaCategoriaCapInfo)
					'*********************************************************************
					'Caso o registro já exista, ele não será incluído novamente.
					'*********************************************************************
					If CType(Me.DefaultView, RecordsetClass).EOF Then
						' When a matching row was found, no row is added, and the assignments
						' below overwrite the row the search left current.
						MyBase.AddNew()
					End If				
				Else
					' With no rows loaded, a new row is always added.
					MyBase.AddNew()
				End If
				
		
				' Seven columns are copied through an IsColumnNull check on the info:
				' HistlancExtrato_tac, CodigoCateg_tac, CAP_tac, GeraControleFin_tac,
				' CategMovFin_tac, HistLanc_tac and Banco_tac. A null in the info becomes a null
				' in the row rather than a default value.
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.HistlancExtrato_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.HistlancExtrato_tac)
				Else
					Me.HistlancExtrato_tac = objTarifaAuditoriaCategoriaCapInfo.HistlancExtrato_tac
				End If
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CodigoCateg_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CodigoCateg_tac)
				Else
					Me.CodigoCateg_tac = objTarifaAuditoriaCategoriaCapInfo.CodigoCateg_tac
				End If
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CAP_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CAP_tac)
				Else
					Me.CAP_tac = objTarifaAuditoriaCategoriaCapInfo.CAP_tac
				End If
		
				' DataCad_tac and UsCad_tac are copied without a null check; ValidaDados has
				' already rejected an info that lacks either of them.
				Me.DataCad_tac = objTarifaAuditoriaCategoriaCapInfo.DataCad_tac
		
				Me.UsCad_tac = objTarifaAuditoriaCategoriaCapInfo.UsCad_tac
		
				' NumCatLancExt_tac, TipoControleFinanceiro_tac and the three flag columns below
				' are also copied directly, so a null in the info is not carried over as a null
				' for them.
				Me.NumCatLancExt_tac = objTarifaAuditoriaCategoriaCapInfo.NumCatLancExt_tac
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.GeraControleFin_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.GeraControleFin_tac)
				Else
					Me.GeraControleFin_tac = objTarifaAuditoriaCategoriaCapInfo.GeraControleFin_tac
				End If
		
				Me.TipoControleFinanceiro_tac = objTarifaAuditoriaCategoriaCapInfo.TipoControleFinanceiro_tac
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CategMovFin_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.CategMovFin_tac)
				Else
					Me.CategMovFin_tac = objTarifaAuditoriaCategoriaCapInfo.CategMovFin_tac
				End If
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.HistLanc_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.HistLanc_tac)
				Else
					Me.HistLanc_tac = objTarifaAuditoriaCategoriaCapInfo.HistLanc_tac
				End If
		
				If objTarifaAuditoriaCategoriaCapInfo.IsColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.Banco_tac) Then
					Me.SetColumnNull(objTarifaAuditoriaCategoriaCapInfo.ColumnNames.Banco_tac)
				Else
					Me.Banco_tac = objTarifaAuditoriaCategoriaCapInfo.Banco_tac
				End If
		
				Me.UtilizaMesLancNoMesPL_tac = objTarifaAuditoriaCategoriaCapInfo.UtilizaMesLancNoMesPL_tac
		
				Me.ConsideraParteDescricao_tac = objTarifaAuditoriaCategoriaCapInfo.ConsideraParteDescricao_tac
		
				' This is the last column copied; every column except Num_tac has now been written
				' to the current row.
				Me.RecebAssociativo_tac = objTarifaAuditoriaCategoriaCapInfo.RecebAssociativo_tac
		
			Catch ex As Exception
				' Any failure after the base AddNew leaves the new or found row partly filled,
				' since nothing here undoes the earlier assignments.
				Throw
			End Try						
		End Sub
	
		''' <summary>
		''' Validates the info and then inserts it through the base class. The ID returned is read
		''' from the info's Num_tac after that call, not from this entity's current row.
		''' </summary>
		Public Function Insert(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo) As Integer
	
			Try
				'*********************************************************************************
				'Consiste informações passadas.
				'********************************************************************************* 
				ValidaDados(objTarifaAuditoriaCategoriaCapInfo)
	
				' The info is passed on unchanged. The base Insert works from the commands this
				' class builds, including GetInsertCommand with its SCOPE_IDENTITY output.
				MyBase.Insert(objTarifaAuditoriaCategoriaCapInfo)
				'*********************************************************************************
				'Retorna o ID gerado
				'*********************************************************************************				
				Return objTarifaAuditoriaCategoriaCapInfo.Num_tac
											
			Catch ex As Exception
				' A validation failure reaches the caller before anything is inserted.
				Throw			
			End Try
			
					
		End Function	
		
		''' <summary>
		''' Runs the same required-field checks as Insert and then lets the base Alter write the
		''' info, using the command from GetUpdateCommand.
		''' </summary>
		Public Sub Alter(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo)
			
			Try
				'*********************************************************************************
				'Consiste informações passadas.
				'********************************************************************************* 
				ValidaDados(objTarifaAuditoriaCategoriaCapInfo)
	
				' Alter is reached only when ValidaDados returns without throwing.
				MyBase.Alter(objTarifaAuditoriaCategoriaCapInfo)

			Catch ex As Exception
				Throw
			End Try

		End Sub	
		
		''' <summary>
		''' Deletes by key alone by wrapping Num_tac in a new info and delegating to the info
		''' overload. That overload then also removes the matching row from the loaded recordset.
		''' </summary>
		Public Sub Delete(ByVal Num_tac As Int64) 
			
			Try
				
				'*********************************************************************************
				'Consiste informações passadas.
				'*********************************************************************************
				ValidaDELETE(Num_tac)
				
				Dim objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo = New TarifaAuditoriaCategoriaCapInfo()
				
	
				' Only Num_tac is set on the info. The delete command binds no other column, so
				' the remaining fields keep their defaults.
				objTarifaAuditoriaCategoriaCapInfo.Num_tac = Num_tac
				Delete(objTarifaAuditoriaCategoriaCapInfo)
	
			Catch ex As Exception
				Throw
			End Try
	
		End Sub	
	
		''' <summary>
		''' Deletes the record through the base class and then removes the matching row from the
		''' rows this entity has loaded, so the loaded rows no longer include the deleted record.
		''' </summary>
		Public Sub Delete(ByVal objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo)
			Dim objTarifaAuditoriaCategoriaCap As TarifaAuditoriaCategoriaCap = New TarifaAuditoriaCategoriaCap
			
			Try
				'*********************************************************************************
				'Consiste informações passadas.
				'*********************************************************************************
				ValidaDELETE(objTarifaAuditoriaCategoriaCapInfo.Num_tac)
				
				' The database delete happens first. The in-memory removal below runs only when
				' this call returns without throwing.
				MyBase.Delete(objTarifaAuditoriaCategoriaCapInfo)
				
	        	If Me.RowCount <> 0 Then
	            	' Saving the position and filter before the search lets RestaurarPosicaoFiltro
	            	' put the cursor and filter back after the row is removed.
	            	Me.ArmazenarPosicaoEFiltro()
					Dim objTarifaAuditoriaCategoriaCapInfo1 As TarifaAuditoriaCategoriaCapInfo = New TarifaAuditoriaCategoriaCapInfo()
					objTarifaAuditoriaCategoriaCapInfo1.Num_tac = objTarifaAuditoriaCategoriaCapInfo.Num_tac
					' The search uses a fresh info carrying only the key, so the caller's info is
					' not used for the lookup.
					Me.FindByPrimaryKey(objTarifaAuditoriaCategoriaCapInfo1)
					If Not CType(Me.DefaultView, RecordsetClass).EOF Then     
						' The row is deleted from the default view and AcceptChanges is called at
						' once, so that deletion is not written to the database a second time on a
						' later save.
						CType(Me.DefaultView, RecordsetClass).Delete()   
	 					Me.AcceptChanges()
					End If
	 				' Position and filter are restored whether or not a matching row was found,
	 				' which keeps the save and restore calls paired.
	 				Me.RestaurarPosicaoFiltro()
				End If
	        
			Catch ex As Exception
				Throw
			End Try
			
	   	End Sub	
	   	
		''' <summary>
		''' Copies the current row into a new info, the reverse of AddNew. It uses the same seven
		''' null-checked columns, and Num_tac is copied as well.
		''' </summary>
		Public Function GetInfoData() As TarifaAuditoriaCategoriaCapInfo
			
				Dim objTarifaAuditoriaCategoriaCapInfo As TarifaAuditoriaCategoriaCapInfo = New TarifaAuditoriaCategoriaCapInfo()
			
				' The copy is skipped when BOF or EOF is true, which ADO reports when there is
				' no current row. In that case the info returns with its default values.
				If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			
				' A null column leaves the info field at its default.
				If Not Me.IsColumnNull("HistlancExtrato_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.HistlancExtrato_tac = Me.HistlancExtrato_tac
				End If
				If Not Me.IsColumnNull("CodigoCateg_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.CodigoCateg_tac = Me.CodigoCateg_tac
				End If
				If Not Me.IsColumnNull("CAP_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.CAP_tac = Me.CAP_tac
				End If
				' DataCad_tac, UsCad_tac, NumCatLancExt_tac, TipoControleFinanceiro_tac and the
				' last three columns are copied without a null check, matching the columns AddNew
				' assigns directly.
				objTarifaAuditoriaCategoriaCapInfo.DataCad_tac = Me.DataCad_tac
				objTarifaAuditoriaCategoriaCapInfo.UsCad_tac = Me.UsCad_tac
				objTarifaAuditoriaCategoriaCapInfo.NumCatLancExt_tac = Me.NumCatLancExt_tac
				If Not Me.IsColumnNull("GeraControleFin_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.GeraControleFin_tac = Me.GeraControleFin_tac
				End If
				objTarifaAuditoriaCategoriaCapInfo.TipoControleFinanceiro_tac = Me.TipoControleFinanceiro_tac
				If Not Me.IsColumnNull("CategMovFin_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.CategMovFin_tac = Me.CategMovFin_tac
				End If
				If Not Me.IsColumnNull("HistLanc_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.HistLanc_tac = Me.HistLanc_tac
				End If
				' Num_tac is copied unconditionally, so an info taken from a loaded row carries
				' the key needed by Alter and Delete.
				objTarifaAuditoriaCategoriaCapInfo.Num_tac = Me.Num_tac
				If Not Me.IsColumnNull("Banco_tac") Then
				objTarifaAuditoriaCategoriaCapInfo.Banco_tac = Me.Banco_tac
				End If
				objTarifaAuditoriaCategoriaCapInfo.UtilizaMesLancNoMesPL_tac = Me.UtilizaMesLancNoMesPL_tac
				objTarifaAuditoriaCategoriaCapInfo.ConsideraParteDescricao_tac = Me.ConsideraParteDescricao_tac
				objTarifaAuditoriaCategoriaCapInfo.RecebAssociativo_tac = Me.RecebAssociativo_tac
			End If
			' A new info is returned on every call, so changes made to it do not reach the entity
			' until they are passed back through AddNew or Alter.
			Return objTarifaAuditoriaCategoriaCapInfo
		End Function
	
End Class
