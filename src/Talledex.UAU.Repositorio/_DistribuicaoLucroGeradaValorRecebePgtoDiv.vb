' Maps rows of the DistribuicaoLucroGeradaValorRecebePgtoDiv table onto a recordset entity derived
' from SqlClientEntity, with typed and string accessors for its fifteen columns, where Id_dlgvr is
' the identity primary key. Rows are loaded with LoadAll, LoadByPrimaryKey or filters built
' through Where, Aggregate and Joins, and each of these registers its parameters on the Query
' object of the same entity instance. Writes go through the Info-based AddNew, Insert, Alter and
' Delete methods, which check required fields first and then pass the Info to the base class. The
' insert, update and delete commands come from overrides of the base class. The Parameters class
' is the one place that gives parameter names, types and sizes for commands, filters and joins,
' while ColumnNames and its COM-visible twin hold the column name strings.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every cache below (fields, where,
''' aggregate and join objects) belongs to one instance, and filters built on one instance never
''' reach the Query of another.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaValorRecebePgtoDiv
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed accessor passes the matching slot, together
	''' with the column name, to GetField, so the slot and the name string must stay paired when a
	''' column is added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name used by every SQL text built here. It is bracketed in
		' LoadByPrimaryKey, insert and delete, and it is also passed when where parameters are
		' registered, so it must be set before any of those run.
		Me.QuerySource = "DistribuicaoLucroGeradaValorRecebePgtoDiv"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' The query takes no parameters, so Nothing is passed as the parameter list. The Boolean
		' returned is whatever LoadFromSql reports for this plain SELECT of all columns and rows.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgvr As Integer) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim sqlWherePK As String = ""

		' The key value is stored under the @Id_dlgvr parameter built by Parameters.Id_dlgvr, so
		' the name used in the WHERE text must match that parameter name exactly.
		listaParametros.Add(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Id_dlgvr, Id_dlgvr)

		' The text that CriaDeclaracaoParametros builds from the parameter list is placed before
		' the SELECT, so the statement that follows can refer to @Id_dlgvr by name.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' sqlWherePK is still empty at this point, so this line leaves the statement ending in
		' "WHERE ". The key predicate only reaches the SQL through the concatenation in the
		' LoadFromSql call below.
		sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sqlWherePK

		' This fills the predicate after the SELECT text was built. The order only works because
		' the return line appends sqlWherePK again. If the return line read sql alone, the
		' statement would end in a bare WHERE.
		sqlWherePK = Me.GetWherePrimaryKey()

		' The final text is the parameter declaration, then SELECT * FROM [table] WHERE, then the
		' primary-key predicate. The call runs as adCmdText with the one-entry list holding the
		' requested Id_dlgvr.
		Return MyBase.LoadFromSql(sql & sqlWherePK, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames"
	Private pr As DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns the same instance afterwards.
	''' The class it returns carries ComClass, while the ColumnNames constants are marked
	''' ComVisible(False), so COM callers read column names through this object.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames
		If pr Is Nothing Then pr = New DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames
		Return pr
	End Function
#End Region

#Region "Str properties"

	''' <summary> Retorna ou define o conteúdo do campo Id_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Id_dlgvr() As Integer
		Get
			' Each typed getter in this region reads through GetField with the cached slot and the
			' literal column name, then converts with the getter for the matching type: integer,
			' string, date or double.
			Return Me.GetInteger(Me.GetField(fields.Id_dlgvr, "Id_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			' The setter writes through the same GetField slot and name pair as the getter, so a
			' read after a write on the same row goes to the same field.
			Me.SetInteger(Me.GetField(fields.Id_dlgvr, "Id_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Iddlgv_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Iddlgv_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Iddlgv_dlgvr, "Iddlgv_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Iddlgv_dlgvr, "Iddlgv_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Empresa_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Empresa_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Empresa_dlgvr, "Empresa_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Empresa_dlgvr, "Empresa_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Obra_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Obra_dlgvr() As String
		Get
			' String columns use GetString and SetString. Any limit on length comes from the
			' parameter sizes in the Parameters class, not from this property.
			Return Me.GetString(Me.GetField(fields.Obra_dlgvr, "Obra_dlgvr"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Obra_dlgvr, "Obra_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumVend_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property NumVend_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumVend_dlgvr, "NumVend_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumVend_dlgvr, "NumVend_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumParc_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property NumParc_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumParc_dlgvr, "NumParc_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumParc_dlgvr, "NumParc_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumParcGer_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property NumParcGer_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumParcGer_dlgvr, "NumParcGer_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumParcGer_dlgvr, "NumParcGer_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Tipo_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Tipo_dlgvr() As String
		Get
			Return Me.GetString(Me.GetField(fields.Tipo_dlgvr, "Tipo_dlgvr"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Tipo_dlgvr, "Tipo_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumReceb_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property NumReceb_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumReceb_dlgvr, "NumReceb_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumReceb_dlgvr, "NumReceb_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo TipoRpg_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property TipoRpg_dlgvr() As String
		Get
			Return Me.GetString(Me.GetField(fields.TipoRpg_dlgvr, "TipoRpg_dlgvr"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.TipoRpg_dlgvr, "TipoRpg_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumCont_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property NumCont_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCont_dlgvr, "NumCont_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumCont_dlgvr, "NumCont_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo DataReceita_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property DataReceita_dlgvr() As Date
		Get
			' The date column is read as a Date through GetDateTime. Its parameter is declared as
			' SqlDbType.DateTime in the Parameters class.
			Return Me.GetDateTime(Me.GetField(fields.DataReceita_dlgvr, "DataReceita_dlgvr"))
		End Get
		Set(ByVal Value As Date)
			Me.SetDateTime(Me.GetField(fields.DataReceita_dlgvr, "DataReceita_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo PercentValor_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property PercentValor_dlgvr() As Double
		Get
			' PercentValor_dlgvr is handled as Double here, and its parameter in the Parameters
			' class uses adDouble with 18 and 2 as the extra size arguments.
			Return Me.GetDouble(Me.GetField(fields.PercentValor_dlgvr, "PercentValor_dlgvr"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.PercentValor_dlgvr, "PercentValor_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Banco_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Banco_dlgvr() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Banco_dlgvr, "Banco_dlgvr"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Banco_dlgvr, "Banco_dlgvr"), Value)
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Conta_dlgvr no objeto RecordSet. </summary>
	Public Overridable Property Conta_dlgvr() As String
		Get
			Return Me.GetString(Me.GetField(fields.Conta_dlgvr, "Conta_dlgvr"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Conta_dlgvr, "Conta_dlgvr"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"

	''' <summary> Retorna ou define o conteúdo do campo Id_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Id_dlgvr() As String
		Get
			' Each s_ getter checks for NULL by the ColumnNames constant before converting, so a
			' NULL column reads as an empty string rather than going through GetIntegerAsString.
			If Me.IsColumnNull(ColumnNames.Id_dlgvr) Then
				Return String.Empty
			Else
				' For a non-null value, the text comes from GetIntegerAsString on the same field
				' slot the typed property uses.
				Return Me.GetIntegerAsString(Me.GetField(fields.Id_dlgvr, "Id_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is the NULL marker for these string properties. Assigning "" stores
			' NULL, so there is no way to store an empty but non-null value through them.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Id_dlgvr)
			Else
				' Non-empty text is converted by SetIntegerAsString and then assigned through the
				' typed property, so it takes the same field path as a direct assignment to
				' Id_dlgvr.
				Me.Id_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Iddlgv_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Iddlgv_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Iddlgv_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Iddlgv_dlgvr, "Iddlgv_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Iddlgv_dlgvr)
			Else
				Me.Iddlgv_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Empresa_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Empresa_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Empresa_dlgvr, "Empresa_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_dlgvr)
			Else
				Me.Empresa_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Obra_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Obra_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_dlgvr) Then
				Return String.Empty
			Else
				' String columns still go through GetStringAsString, so any formatting that helper
				' applies also shows in the s_ value.
				Return Me.GetStringAsString(Me.GetField(fields.Obra_dlgvr, "Obra_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_dlgvr)
			Else
				' Because of the empty-string rule above, s_Obra_dlgvr = "" makes the column NULL,
				' while Obra_dlgvr = "" assigns the value through SetString.
				Me.Obra_dlgvr = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumVend_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_NumVend_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumVend_dlgvr, "NumVend_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVend_dlgvr)
			Else
				Me.NumVend_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumParc_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_NumParc_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParc_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumParc_dlgvr, "NumParc_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParc_dlgvr)
			Else
				Me.NumParc_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumParcGer_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_NumParcGer_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParcGer_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumParcGer_dlgvr, "NumParcGer_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParcGer_dlgvr)
			Else
				Me.NumParcGer_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Tipo_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Tipo_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Tipo_dlgvr, "Tipo_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_dlgvr)
			Else
				Me.Tipo_dlgvr = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumReceb_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_NumReceb_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumReceb_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumReceb_dlgvr, "NumReceb_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumReceb_dlgvr)
			Else
				Me.NumReceb_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo TipoRpg_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_TipoRpg_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoRpg_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.TipoRpg_dlgvr, "TipoRpg_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoRpg_dlgvr)
			Else
				Me.TipoRpg_dlgvr = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo NumCont_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_NumCont_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCont_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumCont_dlgvr, "NumCont_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCont_dlgvr)
			Else
				Me.NumCont_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo DataReceita_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_DataReceita_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataReceita_dlgvr) Then
				Return String.Empty
			Else
				' The date is turned into text by GetDateTimeAsString, so the format depends on
				' that helper and not on this class.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataReceita_dlgvr, "DataReceita_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataReceita_dlgvr)
			Else
				' Text for the date is parsed by SetDateTimeAsString before it reaches the typed
				' DataReceita_dlgvr property. Text that does not parse fails in that helper, not
				' here.
				Me.DataReceita_dlgvr = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo PercentValor_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_PercentValor_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.PercentValor_dlgvr) Then
				Return String.Empty
			Else
				' The double value is formatted by GetDoubleAsString. A round trip through
				' s_PercentValor_dlgvr therefore depends on that helper's formatting and parsing
				' matching each other.
				Return Me.GetDoubleAsString(Me.GetField(fields.PercentValor_dlgvr, "PercentValor_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PercentValor_dlgvr)
			Else
				Me.PercentValor_dlgvr = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Banco_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Banco_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Banco_dlgvr, "Banco_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Banco_dlgvr)
			Else
				Me.Banco_dlgvr = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary> Retorna ou define o conteúdo do campo Conta_dlgvr no objeto RecordSet, como uma String. </summary>
	Public Overridable Property s_Conta_dlgvr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_dlgvr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Conta_dlgvr, "Conta_dlgvr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Conta_dlgvr)
			Else
				Me.Conta_dlgvr = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters for this entity. Each column property hands back a WhereParameter
	''' that is already registered on the Query of the entity, so the caller only needs to set its
	''' value.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is kept so that both the tear-off and WhereClauseReset can reach the same
			' Query and QuerySource.
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off object is created on first use and reused afterwards. It holds no
		''' per-column state, so reusing it only saves allocations.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Id_dlgvr() As WhereParameter
			Get
				' The first read of Where.Id_dlgvr creates and registers a parameter, and later
				' reads return that cached one. For example, reading Where.Id_dlgvr twice adds one
				' condition, not two.
				If Me._Id_dlgvr_W Is Nothing Then
					Me._Id_dlgvr_W = TearOff.Id_dlgvr
				End If
				Return Me._Id_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvr() As WhereParameter
			Get
				If Me._Iddlgv_dlgvr_W Is Nothing Then
					Me._Iddlgv_dlgvr_W = TearOff.Iddlgv_dlgvr
				End If
				Return Me._Iddlgv_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvr() As WhereParameter
			Get
				If Me._Empresa_dlgvr_W Is Nothing Then
					Me._Empresa_dlgvr_W = TearOff.Empresa_dlgvr
				End If
				Return Me._Empresa_dlgvr_W
			End Get
		End Property

		''' <summary>
		''' Same caching as the other columns. This is the parameter for the Obra_dlgvr string
		''' column, whose parameter is declared VarChar with size 5.
		''' </summary>
		Public ReadOnly Property Obra_dlgvr() As WhereParameter
			Get
				If Me._Obra_dlgvr_W Is Nothing Then
					Me._Obra_dlgvr_W = TearOff.Obra_dlgvr
				End If
				Return Me._Obra_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvr() As WhereParameter
			Get
				If Me._NumVend_dlgvr_W Is Nothing Then
					Me._NumVend_dlgvr_W = TearOff.NumVend_dlgvr
				End If
				Return Me._NumVend_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvr() As WhereParameter
			Get
				If Me._NumParc_dlgvr_W Is Nothing Then
					Me._NumParc_dlgvr_W = TearOff.NumParc_dlgvr
				End If
				Return Me._NumParc_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_dlgvr() As WhereParameter
			Get
				If Me._NumParcGer_dlgvr_W Is Nothing Then
					Me._NumParcGer_dlgvr_W = TearOff.NumParcGer_dlgvr
				End If
				Return Me._NumParcGer_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_dlgvr() As WhereParameter
			Get
				If Me._Tipo_dlgvr_W Is Nothing Then
					Me._Tipo_dlgvr_W = TearOff.Tipo_dlgvr
				End If
				Return Me._Tipo_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumReceb_dlgvr() As WhereParameter
			Get
				If Me._NumReceb_dlgvr_W Is Nothing Then
					Me._NumReceb_dlgvr_W = TearOff.NumReceb_dlgvr
				End If
				Return Me._NumReceb_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property TipoRpg_dlgvr() As WhereParameter
			Get
				If Me._TipoRpg_dlgvr_W Is Nothing Then
					Me._TipoRpg_dlgvr_W = TearOff.TipoRpg_dlgvr
				End If
				Return Me._TipoRpg_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumCont_dlgvr() As WhereParameter
			Get
				If Me._NumCont_dlgvr_W Is Nothing Then
					Me._NumCont_dlgvr_W = TearOff.NumCont_dlgvr
				End If
				Return Me._NumCont_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property DataReceita_dlgvr() As WhereParameter
			Get
				If Me._DataReceita_dlgvr_W Is Nothing Then
					Me._DataReceita_dlgvr_W = TearOff.DataReceita_dlgvr
				End If
				Return Me._DataReceita_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property PercentValor_dlgvr() As WhereParameter
			Get
				If Me._PercentValor_dlgvr_W Is Nothing Then
					Me._PercentValor_dlgvr_W = TearOff.PercentValor_dlgvr
				End If
				Return Me._PercentValor_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvr() As WhereParameter
			Get
				If Me._Banco_dlgvr_W Is Nothing Then
					Me._Banco_dlgvr_W = TearOff.Banco_dlgvr
				End If
				Return Me._Banco_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvr() As WhereParameter
			Get
				If Me._Conta_dlgvr_W Is Nothing Then
					Me._Conta_dlgvr_W = TearOff.Conta_dlgvr
				End If
				Return Me._Conta_dlgvr_W
			End Get
		End Property

		''' <summary>
		''' Set lazily by the TearOff property. It is not cleared by WhereClauseReset, because it
		''' holds no state of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_dlgvr() As WhereParameter
				Get
					' Every read of a tear-off property creates a new WhereParameter with the
					' Equal operand. Reading TearOff.Id_dlgvr twice directly would therefore
					' register two separate conditions, which is why WhereClause caches the first
					' one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvr, Parameters.Id_dlgvr, WhereParameter.Operand.Equal)
					' Registration passes the QuerySource along with the parameter, so the
					' condition is tied to this table in the Query of the entity.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvr, Parameters.Iddlgv_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgvr, Parameters.Empresa_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlgvr, Parameters.Obra_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_dlgvr, Parameters.NumVend_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_dlgvr, Parameters.NumParc_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_dlgvr, Parameters.NumParcGer_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_dlgvr, Parameters.Tipo_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReceb_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReceb_dlgvr, Parameters.NumReceb_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpg_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRpg_dlgvr, Parameters.TipoRpg_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCont_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_dlgvr, Parameters.NumCont_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReceita_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReceita_dlgvr, Parameters.DataReceita_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentValor_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PercentValor_dlgvr, Parameters.PercentValor_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_dlgvr, Parameters.Banco_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvr() As WhereParameter
				Get
					' The Conta_dlgvr condition uses the VarChar parameter of size 20 from the
					' Parameters class, the same definition used by insert and update commands.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_dlgvr, Parameters.Conta_dlgvr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The owning WhereClause, kept so the tear-off can reach the entity through
			''' _clause._entity.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Clears every cached parameter and flushes the where parameters of the Query. Both steps
		''' are needed: after the flush, the next column access must create and register a fresh
		''' parameter instead of handing back a cached one from before the reset.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_dlgvr_W = Nothing
			_Iddlgv_dlgvr_W = Nothing
			_Empresa_dlgvr_W = Nothing
			_Obra_dlgvr_W = Nothing
			_NumVend_dlgvr_W = Nothing
			_NumParc_dlgvr_W = Nothing
			_NumParcGer_dlgvr_W = Nothing
			_Tipo_dlgvr_W = Nothing
			_NumReceb_dlgvr_W = Nothing
			_TipoRpg_dlgvr_W = Nothing
			_NumCont_dlgvr_W = Nothing
			_DataReceita_dlgvr_W = Nothing
			_PercentValor_dlgvr_W = Nothing
			_Banco_dlgvr_W = Nothing
			_Conta_dlgvr_W = Nothing
			' The flush goes to the Query of the same entity the parameters were registered on, so
			' filters added through other paths on that Query are flushed as well.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' One cache field per column, each filled on first property access and set back to Nothing
		''' by WhereClauseReset.
		''' </summary>
		Private _Id_dlgvr_W As WhereParameter = Nothing
		Private _Iddlgv_dlgvr_W As WhereParameter = Nothing
		Private _Empresa_dlgvr_W As WhereParameter = Nothing
		Private _Obra_dlgvr_W As WhereParameter = Nothing
		Private _NumVend_dlgvr_W As WhereParameter = Nothing
		Private _NumParc_dlgvr_W As WhereParameter = Nothing
		Private _NumParcGer_dlgvr_W As WhereParameter = Nothing
		Private _Tipo_dlgvr_W As WhereParameter = Nothing
		Private _NumReceb_dlgvr_W As WhereParameter = Nothing
		Private _TipoRpg_dlgvr_W As WhereParameter = Nothing
		Private _NumCont_dlgvr_W As WhereParameter = Nothing
		Private _DataReceita_dlgvr_W As WhereParameter = Nothing
		Private _PercentValor_dlgvr_W As WhereParameter = Nothing
		Private _Banco_dlgvr_W As WhereParameter = Nothing
		Private _Conta_dlgvr_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Where is created on first access and kept for the life of the entity, so its per-column
	''' caches carry over between queries until WhereClauseReset is called.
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
	''' Mirrors WhereClause for aggregate parameters: each column property gives back an
	''' AggregateParameter that is already added to the Query of the entity.
	''' </summary>
	<ComVisible(False)>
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

		Public ReadOnly Property Id_dlgvr() As AggregateParameter
			Get
				' As with Where, the first read creates and registers the parameter and later
				' reads return the cached one, so one aggregate is added per column until
				' AggregateClauseReset.
				If Me._Id_dlgvr_W Is Nothing Then
					Me._Id_dlgvr_W = TearOff.Id_dlgvr
				End If
				Return Me._Id_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvr() As AggregateParameter
			Get
				If Me._Iddlgv_dlgvr_W Is Nothing Then
					Me._Iddlgv_dlgvr_W = TearOff.Iddlgv_dlgvr
				End If
				Return Me._Iddlgv_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvr() As AggregateParameter
			Get
				If Me._Empresa_dlgvr_W Is Nothing Then
					Me._Empresa_dlgvr_W = TearOff.Empresa_dlgvr
				End If
				Return Me._Empresa_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvr() As AggregateParameter
			Get
				If Me._Obra_dlgvr_W Is Nothing Then
					Me._Obra_dlgvr_W = TearOff.Obra_dlgvr
				End If
				Return Me._Obra_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvr() As AggregateParameter
			Get
				If Me._NumVend_dlgvr_W Is Nothing Then
					Me._NumVend_dlgvr_W = TearOff.NumVend_dlgvr
				End If
				Return Me._NumVend_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvr() As AggregateParameter
			Get
				If Me._NumParc_dlgvr_W Is Nothing Then
					Me._NumParc_dlgvr_W = TearOff.NumParc_dlgvr
				End If
				Return Me._NumParc_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_dlgvr() As AggregateParameter
			Get
				If Me._NumParcGer_dlgvr_W Is Nothing Then
					Me._NumParcGer_dlgvr_W = TearOff.NumParcGer_dlgvr
				End If
				Return Me._NumParcGer_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_dlgvr() As AggregateParameter
			Get
				If Me._Tipo_dlgvr_W Is Nothing Then
					Me._Tipo_dlgvr_W = TearOff.Tipo_dlgvr
				End If
				Return Me._Tipo_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumReceb_dlgvr() As AggregateParameter
			Get
				If Me._NumReceb_dlgvr_W Is Nothing Then
					Me._NumReceb_dlgvr_W = TearOff.NumReceb_dlgvr
				End If
				Return Me._NumReceb_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property TipoRpg_dlgvr() As AggregateParameter
			Get
				If Me._TipoRpg_dlgvr_W Is Nothing Then
					Me._TipoRpg_dlgvr_W = TearOff.TipoRpg_dlgvr
				End If
				Return Me._TipoRpg_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property NumCont_dlgvr() As AggregateParameter
			Get
				If Me._NumCont_dlgvr_W Is Nothing Then
					Me._NumCont_dlgvr_W = TearOff.NumCont_dlgvr
				End If
				Return Me._NumCont_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property DataReceita_dlgvr() As AggregateParameter
			Get
				If Me._DataReceita_dlgvr_W Is Nothing Then
					Me._DataReceita_dlgvr_W = TearOff.DataReceita_dlgvr
				End If
				Return Me._DataReceita_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property PercentValor_dlgvr() As AggregateParameter
			Get
				If Me._PercentValor_dlgvr_W Is Nothing Then
					Me._PercentValor_dlgvr_W = TearOff.PercentValor_dlgvr
				End If
				Return Me._PercentValor_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvr() As AggregateParameter
			Get
				If Me._Banco_dlgvr_W Is Nothing Then
					Me._Banco_dlgvr_W = TearOff.Banco_dlgvr
				End If
				Return Me._Banco_dlgvr_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvr() As AggregateParameter
			Get
				If Me._Conta_dlgvr_W Is Nothing Then
					Me._Conta_dlgvr_W = TearOff.Conta_dlgvr
				End If
				Return Me._Conta_dlgvr_W
			End Get
		End Property


		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_dlgvr() As AggregateParameter
				Get
					' An aggregate parameter is built from the column name and its parameter
					' definition only. Unlike the where tear-off, no operand is set here.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvr, Parameters.Id_dlgvr)
					' AddAggregateParameter receives no QuerySource, unlike where registration.
					' Every read of this tear-off property adds another aggregate parameter to the
					' Query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvr, Parameters.Iddlgv_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgvr, Parameters.Empresa_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlgvr, Parameters.Obra_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_dlgvr, Parameters.NumVend_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_dlgvr, Parameters.NumParc_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_dlgvr, Parameters.NumParcGer_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_dlgvr, Parameters.Tipo_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReceb_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReceb_dlgvr, Parameters.NumReceb_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpg_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpg_dlgvr, Parameters.TipoRpg_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCont_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_dlgvr, Parameters.NumCont_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReceita_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReceita_dlgvr, Parameters.DataReceita_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentValor_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentValor_dlgvr, Parameters.PercentValor_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_dlgvr, Parameters.Banco_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_dlgvr, Parameters.Conta_dlgvr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Sets all cached aggregate parameters to Nothing and flushes them from the Query, so the
		''' next access to a column property registers a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_dlgvr_W = Nothing
			_Iddlgv_dlgvr_W = Nothing
			_Empresa_dlgvr_W = Nothing
			_Obra_dlgvr_W = Nothing
			_NumVend_dlgvr_W = Nothing
			_NumParc_dlgvr_W = Nothing
			_NumParcGer_dlgvr_W = Nothing
			_Tipo_dlgvr_W = Nothing
			_NumReceb_dlgvr_W = Nothing
			_TipoRpg_dlgvr_W = Nothing
			_NumCont_dlgvr_W = Nothing
			_DataReceita_dlgvr_W = Nothing
			_PercentValor_dlgvr_W = Nothing
			_Banco_dlgvr_W = Nothing
			_Conta_dlgvr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Per-column caches for aggregates. The _W suffix is shared with WhereClause, but these
		''' hold AggregateParameter objects.
		''' </summary>
		Private _Id_dlgvr_W As AggregateParameter = Nothing
		Private _Iddlgv_dlgvr_W As AggregateParameter = Nothing
		Private _Empresa_dlgvr_W As AggregateParameter = Nothing
		Private _Obra_dlgvr_W As AggregateParameter = Nothing
		Private _NumVend_dlgvr_W As AggregateParameter = Nothing
		Private _NumParc_dlgvr_W As AggregateParameter = Nothing
		Private _NumParcGer_dlgvr_W As AggregateParameter = Nothing
		Private _Tipo_dlgvr_W As AggregateParameter = Nothing
		Private _NumReceb_dlgvr_W As AggregateParameter = Nothing
		Private _TipoRpg_dlgvr_W As AggregateParameter = Nothing
		Private _NumCont_dlgvr_W As AggregateParameter = Nothing
		Private _DataReceita_dlgvr_W As AggregateParameter = Nothing
		Private _PercentValor_dlgvr_W As AggregateParameter = Nothing
		Private _Banco_dlgvr_W As AggregateParameter = Nothing
		Private _Conta_dlgvr_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created once per entity on first access. Its caches last until AggregateClauseReset is
	''' called.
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
	''' Builds an INSERT that leaves out the identity column and reads the new identity back into
	''' the Id_dlgvr output parameter in the same command text.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim strInsert As New StringBuilder
		Dim strValues As New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' All fifteen parameters are appended in the fixed order of CreateParameters. That order
		' sets the column list and the positions of the ? placeholders below.
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters

			' Id_dlgvr is skipped because the database assigns it. The loop adds one column name
			' and one placeholder for each of the other fourteen parameters.
			If p.Name <> _DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Id_dlgvr.Name Then
				' The column name comes from the parameter name with the @ removed. For example,
				' @Obra_dlgvr becomes [Obra_dlgvr], followed by a comma.
				strInsert.Append("[" & p.Name.Replace("@", "") & "],")
				' Each ? is a positional placeholder, so the nth ? binds to the nth parameter in
				' cmd.Parameters. The columns and placeholders stay in step because both are
				' appended in the same loop pass.
				strValues.Append("?,")
			End If

		Next

		Dim Id_dlgvr As UAUADODB.Parameter = New UAUADODB.ParameterClass
		' The key parameter is switched to output so that the value selected from SCOPE_IDENTITY()
		' comes back on it after execution.
		cmd.Parameters(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Id_dlgvr.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both lists. The last ? in the
		' SELECT binds to Id_dlgvr only because CreateParameters appends that parameter last,
		' after the fourteen column parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
			strInsert.ToString(0, strInsert.Length - 1), _
			strValues.ToString(0, strValues.Length - 1), _
			"?")

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The update command receives the same fifteen parameters, including the key, and
		' GetSQLUpdate builds the text from that parameter collection.
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sql As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' A delete needs only the key, so only the Id_dlgvr parameter is appended.
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Id_dlgvr)

		' The declaration text from CriaDeclaracaoParametros for the command's parameters comes
		' first, so the DELETE that follows can use the key parameter by name in its WHERE.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The predicate comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
		' loading and deleting match a row by the same rule.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The append order matters. The insert maps its positional placeholders to this sequence, and
	''' Id_dlgvr must stay last so the final ? in the INSERT text is the identity output.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Iddlgv_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Empresa_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Obra_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.NumVend_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.NumParc_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.NumParcGer_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Tipo_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.NumReceb_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.TipoRpg_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.NumCont_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.DataReceita_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.PercentValor_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Banco_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Conta_dlgvr)
		cmd.Parameters.Append(_DistribuicaoLucroGeradaValorRecebePgtoDiv.Parameters.Id_dlgvr)
	End Sub

	''' <summary>
	''' The only primary-key column is Id_dlgvr. GetWherePrimaryKey and the Info-based find and
	''' delete work from this one key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_dlgvr"}
	End Function

	''' <summary>
	''' The identity column is the key column itself, which matches the insert leaving Id_dlgvr out
	''' and reading it back with SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Id_dlgvr"
	End Function

	''' <summary>
	''' Navega até uma posição dentro do RecordSet a partir de um indice.
	''' </summary>
	''' <param name="Index">Posição para onde o RecordSet será movido.</param>
	''' <remarks>
	''' A partir de um RecordSet executado, o Método System.Rewind() é acionado. 
	''' Este método é chamado para que o Elemento de RecordSet seja movido para o primeiro elemento da lista retornada. 
	'''  Uma vez que o ponteiro de RecordSet foi reinicializado, este método irá mover o RecordSet até o elemento de 
	''' a partir de um índice inicial obtido através de um int contador (Index). O elemento de RecordSet é alterado através 
	''' da aplicação do método System.Move.
	''' </remarks>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount rewinds and then moves RowCount - 1 times. This leaves
		' the cursor on the last row. Example: RowCount 3 and Index 7 make two MoveNext calls,
		' which end on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			' A zero or negative Index only rewinds, leaving the cursor on the first row.
			Me.Rewind()
		Else
			' For an Index inside the range, the loop runs Index times from the first row. For
			' example, Index 2 makes two MoveNext calls and ends on the third row, so the index
			' counts from zero.
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next i

		End If

	End Sub

	''' <summary>
	'''	Retorna o objeto que é usado para implementar joins em itens selecionados.
	''' </summary>
	''' <value>Retorna o objeto join.</value>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once. Later reads return the
			' same proxy, so joins added through it stay attached to this Query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#Region "Validações de Regras de Negócio"
	''' <summary>
	''' Only forwards to ValidaDadosNotNull. The Catch rethrows with Throw, which keeps the original
	''' stack trace, so a failure keeps the exception type of the check.
	''' </summary>
	Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo)
		Try
			ValidaDadosNotNull(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Id_dlgvr As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo)
		' Collects the names of all failing columns, each followed by a comma, so one exception
		' reports every problem at once instead of only the first.
		Dim ColumnsWithValoresInvalidos As String = ""
		Try

			' The string columns Obra_dlgvr, Tipo_dlgvr, TipoRpg_dlgvr and Conta_dlgvr fail only
			' when they are Nothing. An empty string passes this check.
			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Obra_dlgvr Is Nothing Then
				ColumnsWithValoresInvalidos += "Obra_dlgvr,"
			End If

			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Tipo_dlgvr Is Nothing Then
				ColumnsWithValoresInvalidos += "Tipo_dlgvr,"
			End If

			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.TipoRpg_dlgvr Is Nothing Then
				ColumnsWithValoresInvalidos += "TipoRpg_dlgvr,"
			End If

			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.DataReceita_dlgvr = "#12:00:00 AM#" Then
				ColumnsWithValoresInvalidos += "DataReceita_dlgvr,"
			End If

			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Conta_dlgvr Is Nothing Then
				ColumnsWithValoresInvalidos += "Conta_dlgvr,"
			End If

			' If any column failed, the collected list is thrown in an ExceptionValoresInvalidos.
			' For example, a missing Obra and Conta give "Obra_dlgvr,Conta_dlgvr," as the second
			' argument.
			If ColumnsWithValoresInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", ColumnsWithValoresInvalidos)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "Metodos Customizados"

	''' <summary>
	'''	<para>Método AddNew customizado.</para>
	''' </summary>
	''' 
	Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo)

		Try
			' Validation runs before any row is added or changed, so a rejected Info leaves the
			' recordset as it was.
			Me.ValidaDados(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)

			' RowCount is an Integer used as a condition, so any nonzero count counts as True and
			' a search for an existing row is made first.
			If (Me.RowCount) Then
				' Looks for a loaded row with the key of the Info. If one is found, the cursor
				' stays on it.
				Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)

				' EOF after the search means no loaded row has that key, so a new row is added.
				' Otherwise the matching row is overwritten in place. For example, with five rows
				' loaded and a match on the third, no row is added and the third row takes the
				' Info values.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Iddlgv_dlgvr and Empresa_dlgvr are the only columns whose NULL state is copied from
			' the Info. A NULL there becomes NULL here instead of a default number.
			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.IsColumnNull(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.ColumnNames.Iddlgv_dlgvr) Then
				Me.SetColumnNull(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.ColumnNames.Iddlgv_dlgvr)
			Else
				Me.Iddlgv_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Iddlgv_dlgvr
			End If

			If objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.IsColumnNull(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.ColumnNames.Empresa_dlgvr) Then
				Me.SetColumnNull(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.ColumnNames.Empresa_dlgvr)
			Else
				Me.Empresa_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Empresa_dlgvr
			End If

			' The remaining columns are copied straight from the Info properties. Id_dlgvr is not
			' copied, because the database assigns it on insert.
			Me.Obra_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Obra_dlgvr
			Me.NumVend_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.NumVend_dlgvr
			Me.NumParc_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.NumParc_dlgvr
			Me.NumParcGer_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.NumParcGer_dlgvr
			Me.Tipo_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Tipo_dlgvr
			Me.NumReceb_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.NumReceb_dlgvr
			Me.TipoRpg_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.TipoRpg_dlgvr
			Me.NumCont_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.NumCont_dlgvr
			Me.DataReceita_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.DataReceita_dlgvr
			Me.PercentValor_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.PercentValor_dlgvr
			Me.Banco_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Banco_dlgvr
			Me.Conta_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Conta_dlgvr
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	'''	<para>Método Insert customizado.</para>
	''' </summary>
	''' <returns></returns>
	''' 
	Public Function Insert(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo) As Integer

		Try
			' Checks required fields before the base insert, so an Info with missing strings never
			' reaches the database.
			Me.ValidaDados(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)
			MyBase.Insert(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)

			' Returns the Id_dlgvr value read from the Info after MyBase.Insert, so the caller
			' gets whatever key the base call leaves in the Info.
			Return objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Id_dlgvr
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	'''	<para>Método Update customizado.</para>
	''' </summary>
	Public Sub Alter(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo)

		Try
			' Alter uses the same required-field check as Insert and AddNew before handing the
			' Info to the base update.
			Me.ValidaDados(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)
			MyBase.Alter(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	'''	<para>Método Delete customizado.</para>
	''' </summary>
	Public Sub Delete(ByVal Id_dlgvr As Integer)

		Try
			Me.ValidaDELETE(Id_dlgvr)
			' Only the key is needed to delete, so a new Info is filled with just Id_dlgvr and
			' passed to the Info overload.
			Dim objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As New DistribuicaoLucroGeradaValorRecebePgtoDivInfo()

			objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Id_dlgvr = Id_dlgvr

			Me.Delete(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	'''	<para>Método Delete customizado.</para>
	''' </summary>
	Public Sub Delete(ByVal objDistribuicaoLucroGeradaValorRecebePgtoDivInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo)

		Dim objDistribuicaoLucroGeradaValorRecebePgtoDiv As New DistribuicaoLucroGeradaValorRecebePgtoDiv()

		Try
			Me.ValidaDELETE(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Id_dlgvr)
			' The database delete happens first. The block below then removes the same row from
			' the loaded recordset so both stay in agreement.
			MyBase.Delete(objDistribuicaoLucroGeradaValorRecebePgtoDivInfo)

			' Skipped when nothing is loaded, since there is no in-memory row to remove.
			If (Me.RowCount) Then
				' The current position and filter are saved because FindByPrimaryKey moves the
				' cursor. They are put back at the end.
				Me.ArmazenarPosicaoEFiltro()
				' A separate Info with only the key is used for the search, so the row is matched
				' by Id_dlgvr alone.
				Dim finfo As New DistribuicaoLucroGeradaValorRecebePgtoDivInfo()
				finfo.Id_dlgvr = objDistribuicaoLucroGeradaValorRecebePgtoDivInfo.Id_dlgvr
				Me.FindByPrimaryKey(finfo)

				' If the key is not among the loaded rows, nothing is removed locally and only the
				' position and filter are restored.
				If (Not Me.DefaultView.EOF) Then
					' Only the current row, the one the search landed on, is deleted from the
					' DefaultView.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting changes for the current row alone keeps this local removal from
					' being sent again as a pending change, and leaves other pending edits
					' untouched.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Puts the cursor and filter back as they were before the search, so callers that
				' were iterating are not moved to another row.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	'''	<para>Método GetInfoData customizado.</para>
	''' </summary>
	''' <returns>Retorna objeto DistribuicaoLucroGeradaValorRecebePgtoDivInfo com os dados do RecordSet.</returns>
	Public Function GetInfoData() As DistribuicaoLucroGeradaValorRecebePgtoDivInfo

		Dim objInfo As DistribuicaoLucroGeradaValorRecebePgtoDivInfo = New DistribuicaoLucroGeradaValorRecebePgtoDivInfo()

		' The guard fails when the cursor is at BOF or EOF, which is the case when there is no
		' current row. Then an Info holding default values is returned instead of raising an error.
		If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then
			' Id_dlgvr is copied without a null check, since it is the identity key of every
			' loaded row.
			objInfo.Id_dlgvr = Me.Id_dlgvr

			' Iddlgv_dlgvr and Empresa_dlgvr are copied only when not NULL. A NULL column leaves
			' the Info at its default, which matches how AddNew copies these two back.
			If Not Me.IsColumnNull(ColumnNames.Iddlgv_dlgvr) Then
				objInfo.Iddlgv_dlgvr = Me.Iddlgv_dlgvr
			End If

			If Not Me.IsColumnNull(ColumnNames.Empresa_dlgvr) Then
				objInfo.Empresa_dlgvr = Me.Empresa_dlgvr
			End If

			' The other columns are read through the typed getters with no null check, so what
			' comes out of a NULL value depends on those getters.
			objInfo.Obra_dlgvr = Me.Obra_dlgvr
			objInfo.NumVend_dlgvr = Me.NumVend_dlgvr
			objInfo.NumParc_dlgvr = Me.NumParc_dlgvr
			objInfo.NumParcGer_dlgvr = Me.NumParcGer_dlgvr
			objInfo.Tipo_dlgvr = Me.Tipo_dlgvr
			objInfo.NumReceb_dlgvr = Me.NumReceb_dlgvr
			objInfo.TipoRpg_dlgvr = Me.TipoRpg_dlgvr
			objInfo.NumCont_dlgvr = Me.NumCont_dlgvr
			objInfo.DataReceita_dlgvr = Me.DataReceita_dlgvr
			objInfo.PercentValor_dlgvr = Me.PercentValor_dlgvr
			objInfo.Banco_dlgvr = Me.Banco_dlgvr
			objInfo.Conta_dlgvr = Me.Conta_dlgvr

		End If

		Return objInfo

	End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every read rather than caching a result.
	''' Commands, filters and joins all take their parameter names, types and sizes from here.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Id_dlgvr As UAUADODB.Parameter
			Get
				' Integer columns pass SqlDbType.Int with size 0. The name carries the @ prefix,
				' which the insert and join code strip to get the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Iddlgv_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_dlgvr As UAUADODB.Parameter
			Get
				' Obra_dlgvr is VarChar with size 5. Tipo_dlgvr uses 3, TipoRpg_dlgvr uses 1 and
				' Conta_dlgvr uses 20, as set in their own properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlgvr", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_dlgvr", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumReceb_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoRpg_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRpg_dlgvr", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property NumCont_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCont_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataReceita_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataReceita_dlgvr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PercentValor_dlgvr As UAUADODB.Parameter
			Get
				' This is the only parameter built from a UAUADODB.DataTypeEnum value instead of
				' SqlDbType, and it passes two size arguments, 18 and 2.
				Return UAUADODBUtil.CriaADODBAParameter("@PercentValor_dlgvr", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_dlgvr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_dlgvr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_dlgvr", SqlDbType.VarChar, 20)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Compile-time constants, used by IsColumnNull, SetColumnNull and every WhereParameter and
	''' AggregateParameter. They must stay equal to the literals passed to GetField.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Id_dlgvr As String = "Id_dlgvr"
		Public Const Iddlgv_dlgvr As String = "Iddlgv_dlgvr"
		Public Const Empresa_dlgvr As String = "Empresa_dlgvr"
		Public Const Obra_dlgvr As String = "Obra_dlgvr"
		Public Const NumVend_dlgvr As String = "NumVend_dlgvr"
		Public Const NumParc_dlgvr As String = "NumParc_dlgvr"
		Public Const NumParcGer_dlgvr As String = "NumParcGer_dlgvr"
		Public Const Tipo_dlgvr As String = "Tipo_dlgvr"
		Public Const NumReceb_dlgvr As String = "NumReceb_dlgvr"
		Public Const TipoRpg_dlgvr As String = "TipoRpg_dlgvr"
		Public Const NumCont_dlgvr As String = "NumCont_dlgvr"
		Public Const DataReceita_dlgvr As String = "DataReceita_dlgvr"
		Public Const PercentValor_dlgvr As String = "PercentValor_dlgvr"
		Public Const Banco_dlgvr As String = "Banco_dlgvr"
		Public Const Conta_dlgvr As String = "Conta_dlgvr"

	End Class

	''' <summary>
	''' COM-visible copy of ColumnNames, exposed as instance properties that return the same strings
	''' as the constants.
	''' </summary>
	<ComClass()>
	Public Class DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Id_dlgvr() As String
			Get
				Return "Id_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Iddlgv_dlgvr() As String
			Get
				Return "Iddlgv_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Empresa_dlgvr() As String
			Get
				Return "Empresa_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Obra_dlgvr() As String
			Get
				Return "Obra_dlgvr"
			End Get
		End Property
		Public ReadOnly Property NumVend_dlgvr() As String
			Get
				Return "NumVend_dlgvr"
			End Get
		End Property
		Public ReadOnly Property NumParc_dlgvr() As String
			Get
				Return "NumParc_dlgvr"
			End Get
		End Property
		Public ReadOnly Property NumParcGer_dlgvr() As String
			Get
				Return "NumParcGer_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Tipo_dlgvr() As String
			Get
				Return "Tipo_dlgvr"
			End Get
		End Property
		Public ReadOnly Property NumReceb_dlgvr() As String
			Get
				Return "NumReceb_dlgvr"
			End Get
		End Property
		Public ReadOnly Property TipoRpg_dlgvr() As String
			Get
				Return "TipoRpg_dlgvr"
			End Get
		End Property
		Public ReadOnly Property NumCont_dlgvr() As String
			Get
				Return "NumCont_dlgvr"
			End Get
		End Property
		Public ReadOnly Property DataReceita_dlgvr() As String
			Get
				Return "DataReceita_dlgvr"
			End Get
		End Property
		Public ReadOnly Property PercentValor_dlgvr() As String
			Get
				Return "PercentValor_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Banco_dlgvr() As String
			Get
				Return "Banco_dlgvr"
			End Get
		End Property
		Public ReadOnly Property Conta_dlgvr() As String
			Get
				Return "Conta_dlgvr"
			End Get
		End Property
	End Class
#End Region

#Region "MyFields"
	''' <summary>
	''' One Field slot per column, paired by name with the typed accessors of the entity, which pass
	''' each slot to GetField.
	''' </summary>
	Private Class MyFields

		Private _Id_dlgvr As UAUADODB.Field
		Private _Iddlgv_dlgvr As UAUADODB.Field
		Private _Empresa_dlgvr As UAUADODB.Field
		Private _Obra_dlgvr As UAUADODB.Field
		Private _NumVend_dlgvr As UAUADODB.Field
		Private _NumParc_dlgvr As UAUADODB.Field
		Private _NumParcGer_dlgvr As UAUADODB.Field
		Private _Tipo_dlgvr As UAUADODB.Field
		Private _NumReceb_dlgvr As UAUADODB.Field
		Private _TipoRpg_dlgvr As UAUADODB.Field
		Private _NumCont_dlgvr As UAUADODB.Field
		Private _DataReceita_dlgvr As UAUADODB.Field
		Private _PercentValor_dlgvr As UAUADODB.Field
		Private _Banco_dlgvr As UAUADODB.Field
		Private _Conta_dlgvr As UAUADODB.Field

		Public Property Id_dlgvr() As UAUADODB.Field
			Get
				Return _Id_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Id_dlgvr = Value
			End Set
		End Property

		Public Property Iddlgv_dlgvr() As UAUADODB.Field
			Get
				Return _Iddlgv_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Iddlgv_dlgvr = Value
			End Set
		End Property

		Public Property Empresa_dlgvr() As UAUADODB.Field
			Get
				Return _Empresa_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_dlgvr = Value
			End Set
		End Property

		Public Property Obra_dlgvr() As UAUADODB.Field
			Get
				Return _Obra_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_dlgvr = Value
			End Set
		End Property

		Public Property NumVend_dlgvr() As UAUADODB.Field
			Get
				Return _NumVend_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumVend_dlgvr = Value
			End Set
		End Property

		Public Property NumParc_dlgvr() As UAUADODB.Field
			Get
				Return _NumParc_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParc_dlgvr = Value
			End Set
		End Property

		Public Property NumParcGer_dlgvr() As UAUADODB.Field
			Get
				Return _NumParcGer_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParcGer_dlgvr = Value
			End Set
		End Property

		Public Property Tipo_dlgvr() As UAUADODB.Field
			Get
				Return _Tipo_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo_dlgvr = Value
			End Set
		End Property

		Public Property NumReceb_dlgvr() As UAUADODB.Field
			Get
				Return _NumReceb_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumReceb_dlgvr = Value
			End Set
		End Property

		Public Property TipoRpg_dlgvr() As UAUADODB.Field
			Get
				Return _TipoRpg_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoRpg_dlgvr = Value
			End Set
		End Property

		Public Property NumCont_dlgvr() As UAUADODB.Field
			Get
				Return _NumCont_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCont_dlgvr = Value
			End Set
		End Property

		Public Property DataReceita_dlgvr() As UAUADODB.Field
			Get
				Return _DataReceita_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataReceita_dlgvr = Value
			End Set
		End Property

		Public Property PercentValor_dlgvr() As UAUADODB.Field
			Get
				Return _PercentValor_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PercentValor_dlgvr = Value
			End Set
		End Property

		Public Property Banco_dlgvr() As UAUADODB.Field
			Get
				Return _Banco_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Banco_dlgvr = Value
			End Set
		End Property

		Public Property Conta_dlgvr() As UAUADODB.Field
			Get
				Return _Conta_dlgvr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Conta_dlgvr = Value
			End Set
		End Property

	End Class
#End Region

#Region "JoinClause"
	''' <summary>
	''' Builds join conditions for one joined alias of this table. It wraps a JoinParameter and
	''' caches one JoinCondition per column, much as WhereClause does.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is created lazily from the same JoinParameter, so conditions it adds land
		''' in the dictionary this clause reads.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns from the joined table go straight to the JoinParameter. Nothing about
		''' them is cached here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

#Region "Join Conditions"
		''' <summary>
		''' Clears the shared condition dictionary and every cached condition together. Clearing
		''' only the dictionary would let cached properties hand back conditions that are no longer
		''' in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_dlgvr_J = Nothing
			_Iddlgv_dlgvr_J = Nothing
			_Empresa_dlgvr_J = Nothing
			_Obra_dlgvr_J = Nothing
			_NumVend_dlgvr_J = Nothing
			_NumParc_dlgvr_J = Nothing
			_NumParcGer_dlgvr_J = Nothing
			_Tipo_dlgvr_J = Nothing
			_NumReceb_dlgvr_J = Nothing
			_TipoRpg_dlgvr_J = Nothing
			_NumCont_dlgvr_J = Nothing
			_DataReceita_dlgvr_J = Nothing
			_PercentValor_dlgvr_J = Nothing
			_Banco_dlgvr_J = Nothing
			_Conta_dlgvr_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a join condition keyed by its alias text, so adding the same column twice
		''' returns the existing condition instead of creating a duplicate.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim _join As JoinCondition
			Dim tableAlias As String

			If FromJoinClause Is Nothing Then
				' Without a source clause, the key is the bare column name. For example,
				' @Obra_dlgvr gives Obra_dlgvr, which is the same key the tear-off properties use,
				' so the two paths share one entry.
				tableAlias = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by its alias. For example, alias V
				' and @Obra_dlgvr give [V].[Obra_dlgvr], so the same column joined from two
				' aliases gets two separate conditions.
				tableAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If (_joinparameter.JoinConditions.ContainsKey(tableAlias)) Then
				_join = _joinparameter.JoinConditions(tableAlias)
			Else
				' New conditions here get an empty string and Nothing for the last two arguments,
				' while the tear-off passes the table name as the last one.
				_join = New JoinCondition(tableAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_join)
			End If

			Return _join
		End Function
#End Region

		Public ReadOnly Property Id_dlgvr() As JoinCondition
			Get
				' As with Where, the first read caches the condition. The tear-off also reuses
				' existing entries by key, so a new JoinClause over the same JoinParameter still
				' finds the condition already there.
				If Me._Id_dlgvr_J Is Nothing Then
					Me._Id_dlgvr_J = TearOff.Id_dlgvr
				End If
				Return Me._Id_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvr() As JoinCondition
			Get
				If Me._Iddlgv_dlgvr_J Is Nothing Then
					Me._Iddlgv_dlgvr_J = TearOff.Iddlgv_dlgvr
				End If
				Return Me._Iddlgv_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvr() As JoinCondition
			Get
				If Me._Empresa_dlgvr_J Is Nothing Then
					Me._Empresa_dlgvr_J = TearOff.Empresa_dlgvr
				End If
				Return Me._Empresa_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvr() As JoinCondition
			Get
				If Me._Obra_dlgvr_J Is Nothing Then
					Me._Obra_dlgvr_J = TearOff.Obra_dlgvr
				End If
				Return Me._Obra_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvr() As JoinCondition
			Get
				If Me._NumVend_dlgvr_J Is Nothing Then
					Me._NumVend_dlgvr_J = TearOff.NumVend_dlgvr
				End If
				Return Me._NumVend_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property NumParc_dlgvr() As JoinCondition
			Get
				If Me._NumParc_dlgvr_J Is Nothing Then
					Me._NumParc_dlgvr_J = TearOff.NumParc_dlgvr
				End If
				Return Me._NumParc_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_dlgvr() As JoinCondition
			Get
				If Me._NumParcGer_dlgvr_J Is Nothing Then
					Me._NumParcGer_dlgvr_J = TearOff.NumParcGer_dlgvr
				End If
				Return Me._NumParcGer_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Tipo_dlgvr() As JoinCondition
			Get
				If Me._Tipo_dlgvr_J Is Nothing Then
					Me._Tipo_dlgvr_J = TearOff.Tipo_dlgvr
				End If
				Return Me._Tipo_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property NumReceb_dlgvr() As JoinCondition
			Get
				If Me._NumReceb_dlgvr_J Is Nothing Then
					Me._NumReceb_dlgvr_J = TearOff.NumReceb_dlgvr
				End If
				Return Me._NumReceb_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property TipoRpg_dlgvr() As JoinCondition
			Get
				If Me._TipoRpg_dlgvr_J Is Nothing Then
					Me._TipoRpg_dlgvr_J = TearOff.TipoRpg_dlgvr
				End If
				Return Me._TipoRpg_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property NumCont_dlgvr() As JoinCondition
			Get
				If Me._NumCont_dlgvr_J Is Nothing Then
					Me._NumCont_dlgvr_J = TearOff.NumCont_dlgvr
				End If
				Return Me._NumCont_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property DataReceita_dlgvr() As JoinCondition
			Get
				If Me._DataReceita_dlgvr_J Is Nothing Then
					Me._DataReceita_dlgvr_J = TearOff.DataReceita_dlgvr
				End If
				Return Me._DataReceita_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property PercentValor_dlgvr() As JoinCondition
			Get
				If Me._PercentValor_dlgvr_J Is Nothing Then
					Me._PercentValor_dlgvr_J = TearOff.PercentValor_dlgvr
				End If
				Return Me._PercentValor_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvr() As JoinCondition
			Get
				If Me._Banco_dlgvr_J Is Nothing Then
					Me._Banco_dlgvr_J = TearOff.Banco_dlgvr
				End If
				Return Me._Banco_dlgvr_J
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvr() As JoinCondition
			Get
				If Me._Conta_dlgvr_J Is Nothing Then
					Me._Conta_dlgvr_J = TearOff.Conta_dlgvr
				End If
				Return Me._Conta_dlgvr_J
			End Get
		End Property

#Region "JoinConditions TearOff"
		''' <summary>
		''' Gives one JoinCondition per column, looked up by bare column name in the condition
		''' dictionary of the JoinParameter and added when missing.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					' The key is the column name with no alias, the same form AddJoinCondition
					' uses when no source clause is given.
					If _clause.JoinConditions.ContainsKey("Id_dlgvr") Then
						_join = _clause.JoinConditions.Item("Id_dlgvr")
					Else
						' The new condition uses the Equal operand and the table name as its last
						' argument, and is added to the JoinParameter so later lookups by key find
						' it.
						_join = New JoinCondition("Id_dlgvr", Parameters.Id_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Iddlgv_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Iddlgv_dlgvr") Then
						_join = _clause.JoinConditions.Item("Iddlgv_dlgvr")
					Else
						_join = New JoinCondition("Iddlgv_dlgvr", Parameters.Iddlgv_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Empresa_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Empresa_dlgvr") Then
						_join = _clause.JoinConditions.Item("Empresa_dlgvr")
					Else
						_join = New JoinCondition("Empresa_dlgvr", Parameters.Empresa_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Obra_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Obra_dlgvr") Then
						_join = _clause.JoinConditions.Item("Obra_dlgvr")
					Else
						_join = New JoinCondition("Obra_dlgvr", Parameters.Obra_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property NumVend_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumVend_dlgvr") Then
						_join = _clause.JoinConditions.Item("NumVend_dlgvr")
					Else
						_join = New JoinCondition("NumVend_dlgvr", Parameters.NumVend_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property NumParc_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumParc_dlgvr") Then
						_join = _clause.JoinConditions.Item("NumParc_dlgvr")
					Else
						_join = New JoinCondition("NumParc_dlgvr", Parameters.NumParc_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property NumParcGer_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumParcGer_dlgvr") Then
						_join = _clause.JoinConditions.Item("NumParcGer_dlgvr")
					Else
						_join = New JoinCondition("NumParcGer_dlgvr", Parameters.NumParcGer_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Tipo_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Tipo_dlgvr") Then
						_join = _clause.JoinConditions.Item("Tipo_dlgvr")
					Else
						_join = New JoinCondition("Tipo_dlgvr", Parameters.Tipo_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property NumReceb_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumReceb_dlgvr") Then
						_join = _clause.JoinConditions.Item("NumReceb_dlgvr")
					Else
						_join = New JoinCondition("NumReceb_dlgvr", Parameters.NumReceb_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property TipoRpg_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("TipoRpg_dlgvr") Then
						_join = _clause.JoinConditions.Item("TipoRpg_dlgvr")
					Else
						_join = New JoinCondition("TipoRpg_dlgvr", Parameters.TipoRpg_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property NumCont_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("NumCont_dlgvr") Then
						_join = _clause.JoinConditions.Item("NumCont_dlgvr")
					Else
						_join = New JoinCondition("NumCont_dlgvr", Parameters.NumCont_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property DataReceita_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("DataReceita_dlgvr") Then
						_join = _clause.JoinConditions.Item("DataReceita_dlgvr")
					Else
						_join = New JoinCondition("DataReceita_dlgvr", Parameters.DataReceita_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property PercentValor_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("PercentValor_dlgvr") Then
						_join = _clause.JoinConditions.Item("PercentValor_dlgvr")
					Else
						_join = New JoinCondition("PercentValor_dlgvr", Parameters.PercentValor_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Banco_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Banco_dlgvr") Then
						_join = _clause.JoinConditions.Item("Banco_dlgvr")
					Else
						_join = New JoinCondition("Banco_dlgvr", Parameters.Banco_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			Public ReadOnly Property Conta_dlgvr() As JoinCondition
				Get
					Dim _join As JoinCondition

					If _clause.JoinConditions.ContainsKey("Conta_dlgvr") Then
						_join = _clause.JoinConditions.Item("Conta_dlgvr")
					Else
						_join = New JoinCondition("Conta_dlgvr", Parameters.Conta_dlgvr, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorRecebePgtoDiv")
						_clause.AddJoinCondition(_join)
					End If

					Return _join
				End Get
			End Property


			''' <summary>
			''' The JoinParameter shared with the owning JoinClause, so both read and write the same
			''' condition dictionary.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Per-column caches, filled by the column properties and set back to Nothing by
		''' ClearJoinConditions.
		''' </summary>
		Private _Id_dlgvr_J As JoinCondition = Nothing
		Private _Iddlgv_dlgvr_J As JoinCondition = Nothing
		Private _Empresa_dlgvr_J As JoinCondition = Nothing
		Private _Obra_dlgvr_J As JoinCondition = Nothing
		Private _NumVend_dlgvr_J As JoinCondition = Nothing
		Private _NumParc_dlgvr_J As JoinCondition = Nothing
		Private _NumParcGer_dlgvr_J As JoinCondition = Nothing
		Private _Tipo_dlgvr_J As JoinCondition = Nothing
		Private _NumReceb_dlgvr_J As JoinCondition = Nothing
		Private _TipoRpg_dlgvr_J As JoinCondition = Nothing
		Private _NumCont_dlgvr_J As JoinCondition = Nothing
		Private _DataReceita_dlgvr_J As JoinCondition = Nothing
		Private _PercentValor_dlgvr_J As JoinCondition = Nothing
		Private _Banco_dlgvr_J As JoinCondition = Nothing
		Private _Conta_dlgvr_J As JoinCondition = Nothing
		''' <summary>
		''' The JoinParameter this clause wraps. All conditions and result columns end up on it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

#End Region

#Region "DistribuicaoLucroGeradaValorRecebePgtoDivJoinsProxy"
	''' <summary>
	''' List of joins handed to the Query by the Joins property of the entity. Its indexer wraps
	''' each stored JoinParameter in this table's JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter


		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is made on every lookup, so its per-column caches do not
					' last between calls. Duplicates are still avoided because the conditions live
					' in the shared JoinParameter and are looked up by key.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				' An unknown alias gives Nothing, not an error, so callers must check the result
				' before adding conditions.
				Return Nothing
			End Get

		End Property

	End Class

#End Region

End Class
