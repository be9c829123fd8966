' Maps the Abastecimento table onto an entity built on SqlClientEntity, whose composite key is
' NumPatEqu_Abas plus NumSeq_Abas. Typed properties read and write the current row through the
' base class's GetField and typed getters and setters. The s_ properties add a string form on top,
' in which an empty string stands for null. The nested WhereClause, AggregateClause and JoinClause
' types add conditions, aggregates and ON conditions to the entity's shared Query; each offers
' cached per-column properties and an uncached TearOff path, and a reset clears both paths
' together. Insert, update and delete commands take their parameters from the Parameters class,
' and CreateParameters fixes one column order for insert and update. The business methods validate
' an AbastecimentoInfo, then copy it into the current row, hand it to the base class, or delete by
' key and drop the matching loaded row.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

''' <summary>
''' Encapsulates the '[UAU].[dbo].[Abastecimento]' table
''' </summary>
Public MustInherit Class _Abastecimento
	Inherits SqlClientEntity

	''' <summary>
	''' One field slot per column, created with the entity and never reassigned here. Every typed
	''' property passes its own slot to GetField together with the column's literal name, so both
	''' the slot and the name must change together if a column is renamed.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Subclasses construct through this constructor, so QuerySource is set before any load,
	''' command, WHERE condition or JOIN reads it. GetInsertCommand, GetDeleteCommand, LoadAll and
	''' LoadByPrimaryKey all place this name into their SQL text.
	''' </summary>
	Public Sub New()
		' The table name is used in every SQL statement and as the query source for WHERE
		' parameters.
		Me.QuerySource = "Abastecimento"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class with no validation and no lookup by key. The
	''' overload that takes an AbastecimentoInfo is the one that validates first and may reuse a
	''' loaded row with the same key.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The result is whatever LoadFromSql returns. Because params is Nothing, no parameter
	''' declarations are placed before the SELECT, unlike LoadByPrimaryKey, which builds them from
	''' its two key values.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' Loads every row of the table with no parameters.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds a single text command made of the parameter declarations, the SELECT, and the key
	''' condition from the base class. The two values go into params, so LoadFromSql receives both
	''' the text and the values to bind. Overridable, so a subclass can change how a single record
	''' is fetched.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumPatEqu_Abas As Integer, ByVal NumSeq_Abas As Integer) As Boolean
		Dim params As New ListDictionary()
		Dim sqlWhere As String = ""
		' Both key columns are required. A row is found only when equipment number and
		' sequence match together.
		params.Add(Parameters.NumSeq_Abas, NumSeq_Abas)
		' The values are added sequence first and equipment number second. GetDeleteCommand
		' appends its two key parameters in the same order.
		params.Add(Parameters.NumPatEqu_Abas, NumPatEqu_Abas)
		' The parameter declarations are placed before the SELECT in the same command text.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' The WHERE text is still empty at this point. The key condition is appended at the
		' return, after GetWherePrimaryKey has filled sqlWhere.
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(query & sqlWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Properties"

	''' <summary>
	''' Every typed property has this shape: the column's field slot and name go to GetField, and
	''' the result goes to the getter or setter for the column's type. Integer here pairs with the
	''' Int parameter declared for this column in Parameters.
	''' </summary>
	Public Overridable Property NumSeq_Abas() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_Abas, "NumSeq_Abas"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSeq_Abas, "NumSeq_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the second half of the composite key. A row is identified by this value and
	''' NumSeq_Abas together, never by either one alone.
	''' </summary>
	Public Overridable Property NumPatEqu_Abas() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPatEqu_Abas, "NumPatEqu_Abas"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPatEqu_Abas, "NumPatEqu_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Short pairs with the SmallInt parameter. The base class's GetShort and SetShort handle the
	''' conversion to and from the row.
	''' </summary>
	Public Overridable Property EmpObr_Abas() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpObr_Abas, "EmpObr_Abas"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpObr_Abas, "EmpObr_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The value is passed through unchanged. Its parameter is VarChar of length 5. Assigning ""
	''' here stores the empty string, while s_CodObr_Abas turns "" into null.
	''' </summary>
	Public Overridable Property CodObr_Abas() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodObr_Abas, "CodObr_Abas"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodObr_Abas, "CodObr_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as Double. Its parameter is declared as adDouble with precision 18 and scale 6, like
	''' the final odometer, the quantity and the unit price.
	''' </summary>
	Public Overridable Property HodometroInicial_Abas() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.HodometroInicial_Abas, "HodometroInicial_Abas"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.HodometroInicial_Abas, "HodometroInicial_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Read and written the same way as HodometroInicial_Abas. Nothing in this class checks that
	''' the final reading is at least the initial one.
	''' </summary>
	Public Overridable Property HodometroFinal_Abas() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.HodometroFinal_Abas, "HodometroFinal_Abas"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.HodometroFinal_Abas, "HodometroFinal_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The quantity is a Double with the same parameter shape as the odometer columns. No range
	''' check is made on it here.
	''' </summary>
	Public Overridable Property Qtde_Abas() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Abas, "Qtde_Abas"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_Abas, "Qtde_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The unit price uses the same Double getter and setter as the quantity. This class never
	''' multiplies the two.
	''' </summary>
	Public Overridable Property ValorUnt_Abas() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorUnt_Abas, "ValorUnt_Abas"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorUnt_Abas, "ValorUnt_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' This column is nullable in practice: AddNew and GetInfoData check IsColumnNull before
	''' copying it, rather than trusting this getter's result.
	''' </summary>
	Public Overridable Property CodOperador_Abas() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodOperador_Abas, "CodOperador_Abas"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodOperador_Abas, "CodOperador_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Nullable like CodOperador_Abas. Both business methods guard it with IsColumnNull, because
	''' reading it through this getter cannot tell a null apart from a stored value.
	''' </summary>
	Public Overridable Property CodForn_Abas() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_Abas, "CodForn_Abas"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_Abas, "CodForn_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the creation date that ValidaDadosNotNull requires. It is copied without a null
	''' check in AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property DataCad_Abas() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Abas, "DataCad_Abas"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Abas, "DataCad_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The change date is nullable. AddNew copies a null across with SetColumnNull, and GetInfoData
	''' leaves the info field unassigned when the column is null.
	''' </summary>
	Public Overridable Property DataAlt_Abas() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Abas, "DataAlt_Abas"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Abas, "DataAlt_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The creating user code is required by validation and copied unguarded. Its parameter is
	''' VarChar of length 8.
	''' </summary>
	Public Overridable Property UsrCad_Abas() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Abas, "UsrCad_Abas"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Abas, "UsrCad_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' The changing user code is nullable and has the same length as UsrCad_Abas. It is
	''' null-guarded in both AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property UsrAlt_Abas() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Abas, "UsrAlt_Abas"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Abas, "UsrAlt_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter. The column is nullable and is guarded with IsColumnNull
	''' when copied to or from an info object.
	''' </summary>
	Public Overridable Property Anexo_Abas() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_Abas, "Anexo_Abas"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_Abas, "Anexo_Abas"), Value)
		End Set
	End Property

	''' <summary>
	''' Required by validation, it is copied directly in AddNew and GetInfoData. Its parameter is
	''' VarChar of length 5, the same as CodObr_Abas.
	''' </summary>
	Public Overridable Property CodTComb_Abas() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTComb_Abas, "CodTComb_Abas"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTComb_Abas, "CodTComb_Abas"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	Public Overridable Property s_NumSeq_Abas() As String
		Get
			' A null column reads as an empty string, which matches the setter, so values
			' round-trip.
			If MyBase.IsColumnNull("NumSeq_Abas") Then
				Return String.Empty
			Else
				' Formatting is left to GetIntegerAsString. This getter only chooses between the
				' empty string for null and the formatted value.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_Abas, "NumSeq_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is stored as null, so a string column cannot be set to ""
			' through this property.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSeq_Abas")
			Else
				' Non-empty text is converted to the typed value and stored through the typed
				' property.
				Me.NumSeq_Abas = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as s_NumSeq_Abas. Setting "" here makes a key column null, and the string
	''' getter then reports it as "".
	''' </summary>
	Public Overridable Property s_NumPatEqu_Abas() As String
		Get
			If MyBase.IsColumnNull("NumPatEqu_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPatEqu_Abas, "NumPatEqu_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPatEqu_Abas")
			Else
				Me.NumPatEqu_Abas = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text becomes a Short through SetShortAsString and is then stored through the typed
	''' EmpObr_Abas property, so both write paths end in SetShort.
	''' </summary>
	Public Overridable Property s_EmpObr_Abas() As String
		Get
			If MyBase.IsColumnNull("EmpObr_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpObr_Abas, "EmpObr_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpObr_Abas")
			Else
				Me.EmpObr_Abas = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns, SetStringAsString still runs on the value before the typed property stores
	''' it. Only an exactly empty string becomes null; a string of spaces is passed on as text.
	''' </summary>
	Public Overridable Property s_CodObr_Abas() As String
		Get
			If MyBase.IsColumnNull("CodObr_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_Abas, "CodObr_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodObr_Abas")
			Else
				Me.CodObr_Abas = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' SetDoubleAsString converts the text, and its result, not the raw text, is what
	''' HodometroInicial_Abas stores.
	''' </summary>
	Public Overridable Property s_HodometroInicial_Abas() As String
		Get
			If MyBase.IsColumnNull("HodometroInicial_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.HodometroInicial_Abas, "HodometroInicial_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("HodometroInicial_Abas")
			Else
				Me.HodometroInicial_Abas = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Mirrors s_HodometroInicial_Abas for the final reading, including "" meaning null.
	''' </summary>
	Public Overridable Property s_HodometroFinal_Abas() As String
		Get
			If MyBase.IsColumnNull("HodometroFinal_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.HodometroFinal_Abas, "HodometroFinal_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("HodometroFinal_Abas")
			Else
				Me.HodometroFinal_Abas = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Mirrors the odometer string properties. GetDoubleAsString decides how the quantity is
	''' formatted when read back.
	''' </summary>
	Public Overridable Property s_Qtde_Abas() As String
		Get
			If MyBase.IsColumnNull("Qtde_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Abas, "Qtde_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Qtde_Abas")
			Else
				Me.Qtde_Abas = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The unit price follows the same Double string pattern as the quantity.
	''' </summary>
	Public Overridable Property s_ValorUnt_Abas() As String
		Get
			If MyBase.IsColumnNull("ValorUnt_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorUnt_Abas, "ValorUnt_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorUnt_Abas")
			Else
				Me.ValorUnt_Abas = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this nullable column, "" and null map onto each other, which matches how AddNew copies a
	''' null operator code with SetColumnNull.
	''' </summary>
	Public Overridable Property s_CodOperador_Abas() As String
		Get
			If MyBase.IsColumnNull("CodOperador_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodOperador_Abas, "CodOperador_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodOperador_Abas")
			Else
				Me.CodOperador_Abas = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same round-trip as s_CodOperador_Abas, for the supplier code.
	''' </summary>
	Public Overridable Property s_CodForn_Abas() As String
		Get
			If MyBase.IsColumnNull("CodForn_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_Abas, "CodForn_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodForn_Abas")
			Else
				Me.CodForn_Abas = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' SetDateTimeAsString parses the text, and the resulting DateTime goes through DataCad_Abas.
	''' Setting "" nulls the creation date, which ValidaDadosNotNull checks on info objects, not on
	''' this row.
	''' </summary>
	Public Overridable Property s_DataCad_Abas() As String
		Get
			If MyBase.IsColumnNull("DataCad_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Abas, "DataCad_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_Abas")
			Else
				Me.DataCad_Abas = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same conversion as s_DataCad_Abas, for the nullable change date.
	''' </summary>
	Public Overridable Property s_DataAlt_Abas() As String
		Get
			If MyBase.IsColumnNull("DataAlt_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Abas, "DataAlt_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_Abas")
			Else
				Me.DataAlt_Abas = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same text pattern as s_CodObr_Abas. An empty user code becomes null instead of "".
	''' </summary>
	Public Overridable Property s_UsrCad_Abas() As String
		Get
			If MyBase.IsColumnNull("UsrCad_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Abas, "UsrCad_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_Abas")
			Else
				Me.UsrCad_Abas = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Mirrors s_UsrCad_Abas for the changing user.
	''' </summary>
	Public Overridable Property s_UsrAlt_Abas() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Abas, "UsrAlt_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_Abas")
			Else
				Me.UsrAlt_Abas = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text is converted by SetByteAsString and stored through Anexo_Abas, whose parameter is
	''' TinyInt.
	''' </summary>
	Public Overridable Property s_Anexo_Abas() As String
		Get
			If MyBase.IsColumnNull("Anexo_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_Abas, "Anexo_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexo_Abas")
			Else
				Me.Anexo_Abas = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Mirrors the other text columns. "" nulls the column, and anything else goes through
	''' SetStringAsString.
	''' </summary>
	Public Overridable Property s_CodTComb_Abas() As String
		Get
			If MyBase.IsColumnNull("CodTComb_Abas") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTComb_Abas, "CodTComb_Abas"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTComb_Abas")
			Else
				Me.CodTComb_Abas = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the owning entity's Query. The cached properties add at most one
	''' condition per column until WhereClauseReset, while TearOff adds a new one on every read.
	''' Both paths register with the same Query, so one flush clears conditions from either path.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Only the reference is kept. The entity's Query and QuerySource are read each time a
		''' condition is added, not at construction.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and kept for the life of this clause. It holds a
		''' back reference to this clause so it can reach _entity.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Each property builds a WhereParameter from the column-name constant and a fresh
		''' parameter from Parameters, registers it under the entity's QuerySource, and returns it
		''' for the caller to configure.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSeq_Abas() As WhereParameter
				Get
					' Each read builds a new parameter and adds it to the query. Reading this
					' twice adds two conditions on the same column, e.g. for a lower and an
					' upper bound.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_Abas, Parameters.NumSeq_Abas)
					' The condition is registered before it is returned, so the Query holds the
					' same instance that the caller then sets up. WhereParameter is a reference
					' type, since the cached fields compare it with Is Nothing.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPatEqu_Abas() As WhereParameter
				Get
					' The key column gets no special handling here. It is added as an ordinary
					' condition like any other column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPatEqu_Abas, Parameters.NumPatEqu_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpObr_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpObr_Abas, Parameters.EmpObr_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObr_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_Abas, Parameters.CodObr_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroInicial_Abas() As WhereParameter
				Get
					' Double columns are filtered the same way. Reading this twice gives two
					' conditions, e.g. for the lower and upper ends of a mileage range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HodometroInicial_Abas, Parameters.HodometroInicial_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroFinal_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HodometroFinal_Abas, Parameters.HodometroFinal_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Abas, Parameters.Qtde_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorUnt_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorUnt_Abas, Parameters.ValorUnt_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOperador_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOperador_Abas, Parameters.CodOperador_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_Abas, Parameters.CodForn_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Abas() As WhereParameter
				Get
					' Reading this twice gives two conditions on the creation date, which is the
					' usual way to ask for a date range through the tear-off.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Abas, Parameters.DataCad_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Abas, Parameters.DataAlt_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Abas, Parameters.UsrCad_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Abas, Parameters.UsrAlt_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_Abas, Parameters.Anexo_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTComb_Abas() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTComb_Abas, Parameters.CodTComb_Abas)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' A back reference through which the tear-off reads the enclosing clause's private
			''' _entity. It is set once in the constructor.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' This adds the condition on first read only. Later reads return the same parameter
		''' until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumSeq_Abas() As WhereParameter
			Get
				If _NumSeq_Abas_W Is Nothing Then
					' The first read goes through TearOff and registers the condition. The cached
					' reference then lets later reads change that same condition instead of adding
					' another.
					_NumSeq_Abas_W = TearOff.NumSeq_Abas
				End If
				Return _NumSeq_Abas_W
			End Get
		End Property

		Public ReadOnly Property NumPatEqu_Abas() As WhereParameter
			Get
				' The same lazy pattern as NumSeq_Abas. After WhereClauseReset the slot is Nothing
				' again, and the next read registers a new condition.
				If _NumPatEqu_Abas_W Is Nothing Then
					_NumPatEqu_Abas_W = TearOff.NumPatEqu_Abas
				End If
				Return _NumPatEqu_Abas_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_Abas() As WhereParameter
			Get
				If _EmpObr_Abas_W Is Nothing Then
					_EmpObr_Abas_W = TearOff.EmpObr_Abas
				End If
				Return _EmpObr_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodObr_Abas() As WhereParameter
			Get
				If _CodObr_Abas_W Is Nothing Then
					_CodObr_Abas_W = TearOff.CodObr_Abas
				End If
				Return _CodObr_Abas_W
			End Get
		End Property

		Public ReadOnly Property HodometroInicial_Abas() As WhereParameter
			Get
				' Only one cached condition per column is kept. To bound a range on one column,
				' use TearOff, which adds a second condition.
				If _HodometroInicial_Abas_W Is Nothing Then
					_HodometroInicial_Abas_W = TearOff.HodometroInicial_Abas
				End If
				Return _HodometroInicial_Abas_W
			End Get
		End Property

		Public ReadOnly Property HodometroFinal_Abas() As WhereParameter
			Get
				If _HodometroFinal_Abas_W Is Nothing Then
					_HodometroFinal_Abas_W = TearOff.HodometroFinal_Abas
				End If
				Return _HodometroFinal_Abas_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Abas() As WhereParameter
			Get
				If _Qtde_Abas_W Is Nothing Then
					_Qtde_Abas_W = TearOff.Qtde_Abas
				End If
				Return _Qtde_Abas_W
			End Get
		End Property

		Public ReadOnly Property ValorUnt_Abas() As WhereParameter
			Get
				If _ValorUnt_Abas_W Is Nothing Then
					_ValorUnt_Abas_W = TearOff.ValorUnt_Abas
				End If
				Return _ValorUnt_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodOperador_Abas() As WhereParameter
			Get
				If _CodOperador_Abas_W Is Nothing Then
					_CodOperador_Abas_W = TearOff.CodOperador_Abas
				End If
				Return _CodOperador_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Abas() As WhereParameter
			Get
				If _CodForn_Abas_W Is Nothing Then
					_CodForn_Abas_W = TearOff.CodForn_Abas
				End If
				Return _CodForn_Abas_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Abas() As WhereParameter
			Get
				If _DataCad_Abas_W Is Nothing Then
					' The cached date condition is shared by every read until reset. Changing it
					' after a load changes what the next load filters on.
					_DataCad_Abas_W = TearOff.DataCad_Abas
				End If
				Return _DataCad_Abas_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Abas() As WhereParameter
			Get
				If _DataAlt_Abas_W Is Nothing Then
					_DataAlt_Abas_W = TearOff.DataAlt_Abas
				End If
				Return _DataAlt_Abas_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Abas() As WhereParameter
			Get
				If _UsrCad_Abas_W Is Nothing Then
					_UsrCad_Abas_W = TearOff.UsrCad_Abas
				End If
				Return _UsrCad_Abas_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Abas() As WhereParameter
			Get
				If _UsrAlt_Abas_W Is Nothing Then
					_UsrAlt_Abas_W = TearOff.UsrAlt_Abas
				End If
				Return _UsrAlt_Abas_W
			End Get
		End Property

		Public ReadOnly Property Anexo_Abas() As WhereParameter
			Get
				If _Anexo_Abas_W Is Nothing Then
					_Anexo_Abas_W = TearOff.Anexo_Abas
				End If
				Return _Anexo_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodTComb_Abas() As WhereParameter
			Get
				If _CodTComb_Abas_W Is Nothing Then
					_CodTComb_Abas_W = TearOff.CodTComb_Abas
				End If
				Return _CodTComb_Abas_W
			End Get
		End Property

		''' <summary>
		''' Each slot holds Nothing until its column's cached property is first read after
		''' construction or WhereClauseReset.
		''' </summary>
		Private _NumSeq_Abas_W As WhereParameter = Nothing
		Private _NumPatEqu_Abas_W As WhereParameter = Nothing
		Private _EmpObr_Abas_W As WhereParameter = Nothing
		Private _CodObr_Abas_W As WhereParameter = Nothing
		Private _HodometroInicial_Abas_W As WhereParameter = Nothing
		Private _HodometroFinal_Abas_W As WhereParameter = Nothing
		Private _Qtde_Abas_W As WhereParameter = Nothing
		Private _ValorUnt_Abas_W As WhereParameter = Nothing
		Private _CodOperador_Abas_W As WhereParameter = Nothing
		Private _CodForn_Abas_W As WhereParameter = Nothing
		Private _DataCad_Abas_W As WhereParameter = Nothing
		Private _DataAlt_Abas_W As WhereParameter = Nothing
		Private _UsrCad_Abas_W As WhereParameter = Nothing
		Private _UsrAlt_Abas_W As WhereParameter = Nothing
		Private _Anexo_Abas_W As WhereParameter = Nothing
		Private _CodTComb_Abas_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the query's own list are cleared together. Clearing only
		''' one would leave the query and this clause out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			' The slots are cleared before the flush. Both steps are needed, because a slot left
			' set would hand back a condition that the query no longer holds.
			_NumSeq_Abas_W = Nothing
			_NumPatEqu_Abas_W = Nothing
			_EmpObr_Abas_W = Nothing
			_CodObr_Abas_W = Nothing
			_HodometroInicial_Abas_W = Nothing
			_HodometroFinal_Abas_W = Nothing
			_Qtde_Abas_W = Nothing
			_ValorUnt_Abas_W = Nothing
			_CodOperador_Abas_W = Nothing
			_CodForn_Abas_W = Nothing
			_DataCad_Abas_W = Nothing
			_DataAlt_Abas_W = Nothing
			_UsrCad_Abas_W = Nothing
			_UsrAlt_Abas_W = Nothing
			_Anexo_Abas_W = Nothing
			_CodTComb_Abas_W = Nothing
			' This removes every WHERE condition on the query, including those added through
			' TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives the conditions, reached here and through the tear-off's
		''' _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created once per entity. Conditions gathered through it stay on
			' the query until reset.
			If _whereClause Is Nothing Then
				' The clause is built around Me, so every condition added through it goes to this
				' entity's own Query.
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	''' <summary>
	''' Nothing until Where is first read. The clause is not replaced afterwards, so its cached
	''' conditions persist across loads.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. AggregateParameter objects go to
	''' Query.AddAggregateParameter, cached reads add at most one per column, and
	''' AggregateClauseReset flushes the query's aggregate list.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Like WhereClause, only the entity reference is stored. Its Query is looked up whenever
		''' an aggregate is added.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' Created once and kept. It reaches the entity through the back reference it is
				' given here.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property creates an AggregateParameter for its column and adds it to the query on
		''' every read, then returns it so the caller can choose what to compute.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSeq_Abas() As AggregateParameter
				Get
					' Each read adds another aggregate to the query. Use the cached properties
					' on AggregateClause to add one per column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_Abas, Parameters.NumSeq_Abas)
					' Unlike the WHERE path, no QuerySource is passed. The aggregate carries only
					' its column name and parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPatEqu_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPatEqu_Abas, Parameters.NumPatEqu_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpObr_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpObr_Abas, Parameters.EmpObr_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObr_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_Abas, Parameters.CodObr_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroInicial_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HodometroInicial_Abas, Parameters.HodometroInicial_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroFinal_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HodometroFinal_Abas, Parameters.HodometroFinal_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Abas() As AggregateParameter
				Get
					' The quantity column is added the same way. A second read adds a second
					' aggregate, e.g. two different calculations on the same quantity.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Abas, Parameters.Qtde_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorUnt_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorUnt_Abas, Parameters.ValorUnt_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOperador_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOperador_Abas, Parameters.CodOperador_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Abas, Parameters.CodForn_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Abas, Parameters.DataCad_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Abas, Parameters.DataAlt_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Abas, Parameters.UsrCad_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Abas, Parameters.UsrAlt_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_Abas, Parameters.Anexo_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTComb_Abas() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTComb_Abas, Parameters.CodTComb_Abas)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the clause's private _entity. It is fixed when the
			''' tear-off is built.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' This adds the aggregate on first read only. Later reads return the same parameter
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumSeq_Abas() As AggregateParameter
			Get
				If _NumSeq_Abas_W Is Nothing Then
					' The first read registers the aggregate through TearOff. Later reads return
					' the cached instance until AggregateClauseReset.
					_NumSeq_Abas_W = TearOff.NumSeq_Abas
				End If
				Return _NumSeq_Abas_W
			End Get
		End Property

		Public ReadOnly Property NumPatEqu_Abas() As AggregateParameter
			Get
				If _NumPatEqu_Abas_W Is Nothing Then
					_NumPatEqu_Abas_W = TearOff.NumPatEqu_Abas
				End If
				Return _NumPatEqu_Abas_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_Abas() As AggregateParameter
			Get
				If _EmpObr_Abas_W Is Nothing Then
					_EmpObr_Abas_W = TearOff.EmpObr_Abas
				End If
				Return _EmpObr_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodObr_Abas() As AggregateParameter
			Get
				If _CodObr_Abas_W Is Nothing Then
					_CodObr_Abas_W = TearOff.CodObr_Abas
				End If
				Return _CodObr_Abas_W
			End Get
		End Property

		Public ReadOnly Property HodometroInicial_Abas() As AggregateParameter
			Get
				If _HodometroInicial_Abas_W Is Nothing Then
					_HodometroInicial_Abas_W = TearOff.HodometroInicial_Abas
				End If
				Return _HodometroInicial_Abas_W
			End Get
		End Property

		Public ReadOnly Property HodometroFinal_Abas() As AggregateParameter
			Get
				If _HodometroFinal_Abas_W Is Nothing Then
					_HodometroFinal_Abas_W = TearOff.HodometroFinal_Abas
				End If
				Return _HodometroFinal_Abas_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Abas() As AggregateParameter
			Get
				If _Qtde_Abas_W Is Nothing Then
					' Reading Qtde_Abas repeatedly here keeps one aggregate, unlike
					' TearOff.Qtde_Abas, which adds one per read.
					_Qtde_Abas_W = TearOff.Qtde_Abas
				End If
				Return _Qtde_Abas_W
			End Get
		End Property

		Public ReadOnly Property ValorUnt_Abas() As AggregateParameter
			Get
				If _ValorUnt_Abas_W Is Nothing Then
					_ValorUnt_Abas_W = TearOff.ValorUnt_Abas
				End If
				Return _ValorUnt_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodOperador_Abas() As AggregateParameter
			Get
				If _CodOperador_Abas_W Is Nothing Then
					_CodOperador_Abas_W = TearOff.CodOperador_Abas
				End If
				Return _CodOperador_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Abas() As AggregateParameter
			Get
				If _CodForn_Abas_W Is Nothing Then
					_CodForn_Abas_W = TearOff.CodForn_Abas
				End If
				Return _CodForn_Abas_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Abas() As AggregateParameter
			Get
				If _DataCad_Abas_W Is Nothing Then
					_DataCad_Abas_W = TearOff.DataCad_Abas
				End If
				Return _DataCad_Abas_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Abas() As AggregateParameter
			Get
				If _DataAlt_Abas_W Is Nothing Then
					_DataAlt_Abas_W = TearOff.DataAlt_Abas
				End If
				Return _DataAlt_Abas_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Abas() As AggregateParameter
			Get
				If _UsrCad_Abas_W Is Nothing Then
					_UsrCad_Abas_W = TearOff.UsrCad_Abas
				End If
				Return _UsrCad_Abas_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Abas() As AggregateParameter
			Get
				If _UsrAlt_Abas_W Is Nothing Then
					_UsrAlt_Abas_W = TearOff.UsrAlt_Abas
				End If
				Return _UsrAlt_Abas_W
			End Get
		End Property

		Public ReadOnly Property Anexo_Abas() As AggregateParameter
			Get
				If _Anexo_Abas_W Is Nothing Then
					_Anexo_Abas_W = TearOff.Anexo_Abas
				End If
				Return _Anexo_Abas_W
			End Get
		End Property

		Public ReadOnly Property CodTComb_Abas() As AggregateParameter
			Get
				If _CodTComb_Abas_W Is Nothing Then
					_CodTComb_Abas_W = TearOff.CodTComb_Abas
				End If
				Return _CodTComb_Abas_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. The _W suffix is shared with WhereClause, but these hold
		''' aggregate parameters.
		''' </summary>
		Private _NumSeq_Abas_W As AggregateParameter = Nothing
		Private _NumPatEqu_Abas_W As AggregateParameter = Nothing
		Private _EmpObr_Abas_W As AggregateParameter = Nothing
		Private _CodObr_Abas_W As AggregateParameter = Nothing
		Private _HodometroInicial_Abas_W As AggregateParameter = Nothing
		Private _HodometroFinal_Abas_W As AggregateParameter = Nothing
		Private _Qtde_Abas_W As AggregateParameter = Nothing
		Private _ValorUnt_Abas_W As AggregateParameter = Nothing
		Private _CodOperador_Abas_W As AggregateParameter = Nothing
		Private _CodForn_Abas_W As AggregateParameter = Nothing
		Private _DataCad_Abas_W As AggregateParameter = Nothing
		Private _DataAlt_Abas_W As AggregateParameter = Nothing
		Private _UsrCad_Abas_W As AggregateParameter = Nothing
		Private _UsrAlt_Abas_W As AggregateParameter = Nothing
		Private _Anexo_Abas_W As AggregateParameter = Nothing
		Private _CodTComb_Abas_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate slot and then the query's aggregate list, so the next
		''' cached read adds a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumSeq_Abas_W = Nothing
			_NumPatEqu_Abas_W = Nothing
			_EmpObr_Abas_W = Nothing
			_CodObr_Abas_W = Nothing
			_HodometroInicial_Abas_W = Nothing
			_HodometroFinal_Abas_W = Nothing
			_Qtde_Abas_W = Nothing
			_ValorUnt_Abas_W = Nothing
			_CodOperador_Abas_W = Nothing
			_CodForn_Abas_W = Nothing
			_DataCad_Abas_W = Nothing
			_DataAlt_Abas_W = Nothing
			_UsrCad_Abas_W = Nothing
			_UsrAlt_Abas_W = Nothing
			_Anexo_Abas_W = Nothing
			_CodTComb_Abas_W = Nothing
			' This removes every aggregate on the query, including those added through
			' TearOff.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The entity whose Query holds the aggregates. It is set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' The clause is created once per entity. Aggregates gathered through it stay on
			' the query until reset.
			If _aggregateClause Is Nothing Then
				' Built around Me and kept, so aggregates stay on this entity's Query until
				' AggregateClauseReset.
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	''' <summary>
	''' Nothing until Aggregate is first read, after which the same clause is returned.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Its ON conditions live in the
	''' JoinParameter's JoinConditions dictionary, keyed by column text, so the tear-off, the cached
	''' properties and AddJoinCondition all read and write one set of conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

#Region "TearOff's"

		''' <summary>
		''' Unlike the WHERE and aggregate tear-offs, this holds the JoinParameter directly rather
		''' than the enclosing clause, and it reuses an existing condition instead of adding a
		''' duplicate.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSeq_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					' Conditions are keyed by the unqualified column name, so repeated reads
					' return the one already registered instead of adding another.
					If Me._clause.JoinConditions.ContainsKey("NumSeq_Abas") Then
						joincond = Me._clause.JoinConditions("NumSeq_Abas")
					Else
						' These conditions compare for equality and are tied to the
						' Abastecimento table name.
						joincond = New JoinCondition("NumSeq_Abas", Parameters.NumSeq_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property NumPatEqu_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPatEqu_Abas") Then
						joincond = Me._clause.JoinConditions("NumPatEqu_Abas")
					Else
						' Same pattern as NumSeq_Abas: the key is the bare column name, the
						' comparison is IGUAL, and the table is Abastecimento.
						joincond = New JoinCondition("NumPatEqu_Abas", Parameters.NumPatEqu_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property EmpObr_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpObr_Abas") Then
						joincond = Me._clause.JoinConditions("EmpObr_Abas")
					Else
						joincond = New JoinCondition("EmpObr_Abas", Parameters.EmpObr_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodObr_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodObr_Abas") Then
						joincond = Me._clause.JoinConditions("CodObr_Abas")
					Else
						joincond = New JoinCondition("CodObr_Abas", Parameters.CodObr_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property HodometroInicial_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HodometroInicial_Abas") Then
						joincond = Me._clause.JoinConditions("HodometroInicial_Abas")
					Else
						' Double columns join by equality like the others. The operand is fixed
						' here and cannot be chosen through the tear-off.
						joincond = New JoinCondition("HodometroInicial_Abas", Parameters.HodometroInicial_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property HodometroFinal_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HodometroFinal_Abas") Then
						joincond = Me._clause.JoinConditions("HodometroFinal_Abas")
					Else
						joincond = New JoinCondition("HodometroFinal_Abas", Parameters.HodometroFinal_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property Qtde_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Qtde_Abas") Then
						joincond = Me._clause.JoinConditions("Qtde_Abas")
					Else
						joincond = New JoinCondition("Qtde_Abas", Parameters.Qtde_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property ValorUnt_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorUnt_Abas") Then
						joincond = Me._clause.JoinConditions("ValorUnt_Abas")
					Else
						joincond = New JoinCondition("ValorUnt_Abas", Parameters.ValorUnt_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodOperador_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodOperador_Abas") Then
						joincond = Me._clause.JoinConditions("CodOperador_Abas")
					Else
						joincond = New JoinCondition("CodOperador_Abas", Parameters.CodOperador_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodForn_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodForn_Abas") Then
						joincond = Me._clause.JoinConditions("CodForn_Abas")
					Else
						joincond = New JoinCondition("CodForn_Abas", Parameters.CodForn_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property DataCad_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_Abas") Then
						joincond = Me._clause.JoinConditions("DataCad_Abas")
					Else
						' The date columns also join by exact equality on the stored value.
						joincond = New JoinCondition("DataCad_Abas", Parameters.DataCad_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property DataAlt_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_Abas") Then
						joincond = Me._clause.JoinConditions("DataAlt_Abas")
					Else
						joincond = New JoinCondition("DataAlt_Abas", Parameters.DataAlt_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property UsrCad_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_Abas") Then
						joincond = Me._clause.JoinConditions("UsrCad_Abas")
					Else
						joincond = New JoinCondition("UsrCad_Abas", Parameters.UsrCad_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_Abas") Then
						joincond = Me._clause.JoinConditions("UsrAlt_Abas")
					Else
						joincond = New JoinCondition("UsrAlt_Abas", Parameters.UsrAlt_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property Anexo_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexo_Abas") Then
						joincond = Me._clause.JoinConditions("Anexo_Abas")
					Else
						joincond = New JoinCondition("Anexo_Abas", Parameters.Anexo_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodTComb_Abas() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodTComb_Abas") Then
						joincond = Me._clause.JoinConditions("CodTComb_Abas")
					Else
						joincond = New JoinCondition("CodTComb_Abas", Parameters.CodTComb_Abas, "", WhereParameter.Operand.IGUAL, False, Nothing, "Abastecimento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			''' <summary>
			''' The JoinParameter shared with the owning JoinClause. It is set once in the
			''' constructor.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' The clause keeps only cached condition references of its own. Two clauses built over the
		''' same JoinParameter see the same dictionary of conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' The tear-off wraps the same join parameter as this clause, so conditions
				' added either way land in one list.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		'**
		'* Eleva valor de aliad
		'**
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column is read from the joined table and added to the result set.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		'**
		'* Reset valor de aliad
		'**
		Public Sub ClearResultColumn()
			' Delegates to the join parameter. The ON conditions in JoinConditions and the cached
			' _J fields are not touched here.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		'**
		'* Remove todos ON's do JOIN
		'**
		Protected Sub ClearJoinConditions()
			' This removes the ON conditions only. Result columns chosen with AddResultColumn
			' stay.
			_joinparameter.JoinConditions.Clear()
			' Clearing the dictionary alone would leave these caches pointing at conditions no
			' longer in the ON list, so they are reset together with it.
			_NumSeq_Abas_J = Nothing
			_NumPatEqu_Abas_J = Nothing
			_EmpObr_Abas_J = Nothing
			_CodObr_Abas_J = Nothing
			_HodometroInicial_Abas_J = Nothing
			_HodometroFinal_Abas_J = Nothing
			_Qtde_Abas_J = Nothing
			_ValorUnt_Abas_J = Nothing
			_CodOperador_Abas_J = Nothing
			_CodForn_Abas_J = Nothing
			_DataCad_Abas_J = Nothing
			_DataAlt_Abas_J = Nothing
			_UsrCad_Abas_J = Nothing
			_UsrAlt_Abas_J = Nothing
			_Anexo_Abas_J = Nothing
			_CodTComb_Abas_J = Nothing
		End Sub

		'**
		'* ADD uma condição para o ON do JOIN
		'**
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.IGUAL) As JoinCondition

			' Builds or reuses an ON condition for ColumnParameter's column on this join. Unlike
			' the tear-off conditions, the JoinCondition is given no table name (Nothing), and its
			' operand comes from the caller.
			Dim ligacao As JoinCondition
			Dim JoinFromColumn As String

			' Without a source clause the key is the bare column name. With one it is
			' qualified by that clause's alias, e.g. "@CodObr_Abas" from alias "O" gives
			' "[O].[CodObr_Abas]". The same column from two aliases yields two separate
			' conditions.
			If FromJoinClause Is Nothing Then
				' Every "@" is removed from the parameter name, so "@CodForn_Abas" gives
				' "CodForn_Abas". That is the same key the tear-off uses, so the two can return
				' the same condition.
				JoinFromColumn = ColumnParameter.Name().Replace("@", "")
			Else
				JoinFromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name().Replace("@", "") & "]"
			End If

			' Reusing a condition with the same key keeps the ON clause from getting the same
			' column twice.
			If _joinparameter.JoinConditions.ContainsKey(JoinFromColumn) Then
				ligacao = _joinparameter.JoinConditions(JoinFromColumn)
			Else
				' The operand applies only when the condition is first created. A later call
				' with the same key returns the existing condition with its original operand.
				ligacao = New JoinCondition(JoinFromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The new condition goes into the dictionary checked above, so a second call with
				' the same key takes the reuse branch.
				_joinparameter.AddJoinCondition(ligacao)
			End If

			Return ligacao

		End Function

		Public ReadOnly Property NumSeq_Abas() As JoinCondition
			Get
				If _NumSeq_Abas_J Is Nothing Then
					' TearOff itself reuses any condition already stored under this name, e.g. one
					' added by AddJoinCondition without a source clause, so the cache may point at
					' a condition created elsewhere.
					_NumSeq_Abas_J = TearOff.NumSeq_Abas
				End If

				Return _NumSeq_Abas_J
			End Get
		End Property

		Public ReadOnly Property NumPatEqu_Abas() As JoinCondition
			Get
				If _NumPatEqu_Abas_J Is Nothing Then
					_NumPatEqu_Abas_J = TearOff.NumPatEqu_Abas
				End If

				Return _NumPatEqu_Abas_J
			End Get
		End Property

		Public ReadOnly Property EmpObr_Abas() As JoinCondition
			Get
				If _EmpObr_Abas_J Is Nothing Then
					_EmpObr_Abas_J = TearOff.EmpObr_Abas
				End If

				Return _EmpObr_Abas_J
			End Get
		End Property

		Public ReadOnly Property CodObr_Abas() As JoinCondition
			Get
				If _CodObr_Abas_J Is Nothing Then
					' After ClearJoinConditions this slot is Nothing again, and the next read adds
					' a new equality condition through TearOff.
					_CodObr_Abas_J = TearOff.CodObr_Abas
				End If

				Return _CodObr_Abas_J
			End Get
		End Property

		Public ReadOnly Property HodometroInicial_Abas() As JoinCondition
			Get
				If _HodometroInicial_Abas_J Is Nothing Then
					_HodometroInicial_Abas_J = TearOff.HodometroInicial_Abas
				End If

				Return _HodometroInicial_Abas_J
			End Get
		End Property

		Public ReadOnly Property HodometroFinal_Abas() As JoinCondition
			Get
				If _HodometroFinal_Abas_J Is Nothing Then
					_HodometroFinal_Abas_J = TearOff.HodometroFinal_Abas
				End If

				Return _HodometroFinal_Abas_J
			End Get
		End Property

		Public ReadOnly Property Qtde_Abas() As JoinCondition
			Get
				If _Qtde_Abas_J Is Nothing Then
					_Qtde_Abas_J = TearOff.Qtde_Abas
				End If

				Return _Qtde_Abas_J
			End Get
		End Property

		Public ReadOnly Property ValorUnt_Abas() As JoinCondition
			Get
				If _ValorUnt_Abas_J Is Nothing Then
					_ValorUnt_Abas_J = TearOff.ValorUnt_Abas
				End If

				Return _ValorUnt_Abas_J
			End Get
		End Property

		Public ReadOnly Property CodOperador_Abas() As JoinCondition
			Get
				If _CodOperador_Abas_J Is Nothing Then
					_CodOperador_Abas_J = TearOff.CodOperador_Abas
				End If

				Return _CodOperador_Abas_J
			End Get
		End Property

		Public ReadOnly Property CodForn_Abas() As JoinCondition
			Get
				If _CodForn_Abas_J Is Nothing Then
					_CodForn_Abas_J = TearOff.CodForn_Abas
				End If

				Return _CodForn_Abas_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Abas() As JoinCondition
			Get
				If _DataCad_Abas_J Is Nothing Then
					_DataCad_Abas_J = TearOff.DataCad_Abas
				End If

				Return _DataCad_Abas_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Abas() As JoinCondition
			Get
				If _DataAlt_Abas_J Is Nothing Then
					_DataAlt_Abas_J = TearOff.DataAlt_Abas
				End If

				Return _DataAlt_Abas_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Abas() As JoinCondition
			Get
				If _UsrCad_Abas_J Is Nothing Then
					_UsrCad_Abas_J = TearOff.UsrCad_Abas
				End If

				Return _UsrCad_Abas_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Abas() As JoinCondition
			Get
				If _UsrAlt_Abas_J Is Nothing Then
					_UsrAlt_Abas_J = TearOff.UsrAlt_Abas
				End If

				Return _UsrAlt_Abas_J
			End Get
		End Property

		Public ReadOnly Property Anexo_Abas() As JoinCondition
			Get
				If _Anexo_Abas_J Is Nothing Then
					_Anexo_Abas_J = TearOff.Anexo_Abas
				End If

				Return _Anexo_Abas_J
			End Get
		End Property

		Public ReadOnly Property CodTComb_Abas() As JoinCondition
			Get
				If _CodTComb_Abas_J Is Nothing Then
					_CodTComb_Abas_J = TearOff.CodTComb_Abas
				End If

				Return _CodTComb_Abas_J
			End Get
		End Property

		''' <summary>
		''' The join being configured. Every condition and result column from this clause ends up on
		''' it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' One cached condition per column, cleared only by ClearJoinConditions. Because JoinsProxy
		''' builds a new clause on each lookup, these caches last only as long as that clause
		''' object.
		''' </summary>
		Private _NumSeq_Abas_J As JoinCondition = Nothing
		Private _NumPatEqu_Abas_J As JoinCondition = Nothing
		Private _EmpObr_Abas_J As JoinCondition = Nothing
		Private _CodObr_Abas_J As JoinCondition = Nothing
		Private _HodometroInicial_Abas_J As JoinCondition = Nothing
		Private _HodometroFinal_Abas_J As JoinCondition = Nothing
		Private _Qtde_Abas_J As JoinCondition = Nothing
		Private _ValorUnt_Abas_J As JoinCondition = Nothing
		Private _CodOperador_Abas_J As JoinCondition = Nothing
		Private _CodForn_Abas_J As JoinCondition = Nothing
		Private _DataCad_Abas_J As JoinCondition = Nothing
		Private _DataAlt_Abas_J As JoinCondition = Nothing
		Private _UsrCad_Abas_J As JoinCondition = Nothing
		Private _UsrAlt_Abas_J As JoinCondition = Nothing
		Private _Anexo_Abas_J As JoinCondition = Nothing
		Private _CodTComb_Abas_J As JoinCondition = Nothing
	End Class

	''' <summary>
	''' A typed view over ListJoinsParameter. The base list holds JoinParameter entries by alias,
	''' and this indexer wraps a hit in a JoinClause for column-level access.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing, so callers must check before using the
				' result.
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every lookup, so its cached condition fields
					' do not outlive the call. The underlying join parameter keeps the
					' conditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

#Region "AbastecimentoColumnNames"
	''' <summary>
	''' A COM-visible mirror of ColumnNames. Each property returns the matching constant, so COM
	''' callers get the same strings as .NET callers.
	''' </summary>
	<ComClass()> _
	Public Class AbastecimentoColumnNames

		Public ReadOnly Property NumSeq_Abas() As String
			Get
				Return ColumnNames.NumSeq_Abas
			End Get
		End Property

		Public ReadOnly Property NumPatEqu_Abas() As String
			Get
				Return ColumnNames.NumPatEqu_Abas
			End Get
		End Property

		Public ReadOnly Property EmpObr_Abas() As String
			Get
				Return ColumnNames.EmpObr_Abas
			End Get
		End Property

		Public ReadOnly Property CodObr_Abas() As String
			Get
				Return ColumnNames.CodObr_Abas
			End Get
		End Property

		Public ReadOnly Property HodometroInicial_Abas() As String
			Get
				Return ColumnNames.HodometroInicial_Abas
			End Get
		End Property

		Public ReadOnly Property HodometroFinal_Abas() As String
			Get
				Return ColumnNames.HodometroFinal_Abas
			End Get
		End Property

		Public ReadOnly Property Qtde_Abas() As String
			Get
				Return ColumnNames.Qtde_Abas
			End Get
		End Property

		Public ReadOnly Property ValorUnt_Abas() As String
			Get
				Return ColumnNames.ValorUnt_Abas
			End Get
		End Property

		Public ReadOnly Property CodOperador_Abas() As String
			Get
				Return ColumnNames.CodOperador_Abas
			End Get
		End Property

		Public ReadOnly Property CodForn_Abas() As String
			Get
				Return ColumnNames.CodForn_Abas
			End Get
		End Property

		Public ReadOnly Property DataCad_Abas() As String
			Get
				Return ColumnNames.DataCad_Abas
			End Get
		End Property

		Public ReadOnly Property DataAlt_Abas() As String
			Get
				Return ColumnNames.DataAlt_Abas
			End Get
		End Property

		Public ReadOnly Property UsrCad_Abas() As String
			Get
				Return ColumnNames.UsrCad_Abas
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Abas() As String
			Get
				Return ColumnNames.UsrAlt_Abas
			End Get
		End Property

		Public ReadOnly Property Anexo_Abas() As String
			Get
				Return ColumnNames.Anexo_Abas
			End Get
		End Property

		Public ReadOnly Property CodTComb_Abas() As String
			Get
				Return ColumnNames.CodTComb_Abas
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' The names object is created once and reused. It exposes the column names to COM, since
	''' ColumnNames is hidden from COM and holds only constants.
	''' </summary>
	Public Function ColumnNamesCOM() As AbastecimentoColumnNames
		If Me._columnClsNames Is Nothing Then
			Me._columnClsNames = New AbastecimentoColumnNames
		End If
		Return Me._columnClsNames
	End Function
	''' <summary>
	''' Nothing until ColumnNamesCOM is first called, then kept for this entity.
	''' </summary>
	Private _columnClsNames As AbastecimentoColumnNames

#Region "Column Names Class"

	''' <summary>
	''' These constants are used when building WHERE and aggregate parameters. The typed and s_
	''' properties use literals with the same text, so renaming a column means changing both places.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumSeq_Abas As String = "NumSeq_Abas"
		Public Const NumPatEqu_Abas As String = "NumPatEqu_Abas"
		Public Const EmpObr_Abas As String = "EmpObr_Abas"
		Public Const CodObr_Abas As String = "CodObr_Abas"
		Public Const HodometroInicial_Abas As String = "HodometroInicial_Abas"
		Public Const HodometroFinal_Abas As String = "HodometroFinal_Abas"
		Public Const Qtde_Abas As String = "Qtde_Abas"
		Public Const ValorUnt_Abas As String = "ValorUnt_Abas"
		Public Const CodOperador_Abas As String = "CodOperador_Abas"
		Public Const CodForn_Abas As String = "CodForn_Abas"
		Public Const DataCad_Abas As String = "DataCad_Abas"
		Public Const DataAlt_Abas As String = "DataAlt_Abas"
		Public Const UsrCad_Abas As String = "UsrCad_Abas"
		Public Const UsrAlt_Abas As String = "UsrAlt_Abas"
		Public Const Anexo_Abas As String = "Anexo_Abas"
		Public Const CodTComb_Abas As String = "CodTComb_Abas"

	End Class
#End Region

#Region "Parameters Class"

	''' <summary>
	''' Each property name matches a column, and the parameter name is that column with "@" in
	''' front. GetInsertCommand strips the "@" to build its column list, and AddJoinCondition does
	''' the same for its key, so these names must stay equal to the real column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property NumSeq_Abas As UAUADODB.Parameter
			Get
				' A parameter is built on every read rather than cached, so each command
				' appends its own instances.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_Abas", SqlDbType.Int, 0)
			End Get
		End Property
		''' <summary>
		''' Fixed-size types pass 0 as the size, while the VarChar entries pass their maximum
		''' length.
		''' </summary>
		Public Shared ReadOnly Property NumPatEqu_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPatEqu_Abas", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpObr_Abas As UAUADODB.Parameter
			Get
				' SmallInt matches the Short property.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpObr_Abas", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodObr_Abas As UAUADODB.Parameter
			Get
				' VarChar of length 5, so a work-site code holds at most five characters.
				Return UAUADODBUtil.CriaADODBAParameter("@CodObr_Abas", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property HodometroInicial_Abas As UAUADODB.Parameter
			Get
				' A double with precision 18 and scale 6, like the other odometer, quantity
				' and price parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@HodometroInicial_Abas", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property HodometroFinal_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HodometroFinal_Abas", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Qtde_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Abas", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property ValorUnt_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorUnt_Abas", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property CodOperador_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodOperador_Abas", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodForn_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Abas", SqlDbType.Int, 0)
			End Get
		End Property
		''' <summary>
		''' DateTime with size 0, like the integer columns. The change date uses the same
		''' declaration.
		''' </summary>
		Public Shared ReadOnly Property DataCad_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Abas", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Abas", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_Abas As UAUADODB.Parameter
			Get
				' VarChar of length 8, so a user code holds at most eight characters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Abas", SqlDbType.VarChar, 8)
			End Get
		End Property
		''' <summary>
		''' The same length as UsrCad_Abas, so one user code fits both columns.
		''' </summary>
		Public Shared ReadOnly Property UsrAlt_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Abas", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property Anexo_Abas As UAUADODB.Parameter
			Get
				' TinyInt holds 0 to 255, matching the Byte property.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_Abas", SqlDbType.TinyInt, 0)
			End Get
		End Property
		''' <summary>
		''' VarChar of length 5, the same as CodObr_Abas.
		''' </summary>
		Public Shared ReadOnly Property CodTComb_Abas As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTComb_Abas", SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class
#End Region

#Region "Fields Class"

	''' <summary>
	''' Holds one field reference per column. Each is passed to GetField together with the
	''' column's name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' The property names match the column names one for one, and each typed property passes
		''' only the slot of its own column.
		''' </summary>
		Public Property NumSeq_Abas As UAUADODB.Field
		Public Property NumPatEqu_Abas As UAUADODB.Field
		Public Property EmpObr_Abas As UAUADODB.Field
		Public Property CodObr_Abas As UAUADODB.Field
		Public Property HodometroInicial_Abas As UAUADODB.Field
		Public Property HodometroFinal_Abas As UAUADODB.Field
		Public Property Qtde_Abas As UAUADODB.Field
		Public Property ValorUnt_Abas As UAUADODB.Field
		Public Property CodOperador_Abas As UAUADODB.Field
		Public Property CodForn_Abas As UAUADODB.Field
		Public Property DataCad_Abas As UAUADODB.Field
		Public Property DataAlt_Abas As UAUADODB.Field
		Public Property UsrCad_Abas As UAUADODB.Field
		Public Property UsrAlt_Abas As UAUADODB.Field
		Public Property Anexo_Abas As UAUADODB.Field
		Public Property CodTComb_Abas As UAUADODB.Field
	End Class

#End Region

#Region "Commands"

	''' <summary>
	''' Builds a parameterised INSERT over all sixteen columns. CreateParameters fills the parameter
	''' list, and the loop turns it into a bracketed column list and a matching list of "?"
	''' placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Example: after two passes, columns holds "[NumSeq_Abas],[NumPatEqu_Abas]," and values
		' holds "?,?,". After all sixteen passes, both are trimmed of their final comma.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' The column list is built from the parameter names minus "@", e.g. "@Qtde_Abas"
			' gives "[Qtde_Abas]". Renaming a parameter therefore renames the inserted column.
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			' Placeholders are positional, so each "?" binds to the parameter at the same
			' position in CreateParameters.
			values.Append("?,")
		Next
		' Both lists end with a comma, so the last character is cut off. CreateParameters
		' always adds sixteen parameters, so the lists are never empty and the length never
		' drops to -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' All sixteen columns are bound in CreateParameters order, key columns included, so the text
	''' the base class builds has this same parameter list to match.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Every column is bound here. The base class builds the UPDATE text from this
		' parameter list.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the two key columns are bound, because a delete matches on the key alone.
		cmd.Parameters.Append(Parameters.NumSeq_Abas)
		' The same order as in LoadByPrimaryKey: sequence first, then equipment number.
		cmd.Parameters.Append(Parameters.NumPatEqu_Abas)
		' The parameter declarations go first, and the key WHERE is appended after them as one
		' command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' This text is built from the declarations and the base key condition, not from "?"
		' placeholders as in GetInsertCommand.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' This order fixes the column order of the INSERT and the parameter order given to
	''' GetSQLUpdate. Insert and update depend on it staying the same.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' The two key columns come first. There are sixteen appends, one for each constant in
		' ColumnNames.
		cmd.Parameters.Append(Parameters.NumSeq_Abas)
		cmd.Parameters.Append(Parameters.NumPatEqu_Abas)
		cmd.Parameters.Append(Parameters.EmpObr_Abas)
		cmd.Parameters.Append(Parameters.CodObr_Abas)
		cmd.Parameters.Append(Parameters.HodometroInicial_Abas)
		cmd.Parameters.Append(Parameters.HodometroFinal_Abas)
		cmd.Parameters.Append(Parameters.Qtde_Abas)
		cmd.Parameters.Append(Parameters.ValorUnt_Abas)
		cmd.Parameters.Append(Parameters.CodOperador_Abas)
		cmd.Parameters.Append(Parameters.CodForn_Abas)
		cmd.Parameters.Append(Parameters.DataCad_Abas)
		cmd.Parameters.Append(Parameters.DataAlt_Abas)
		cmd.Parameters.Append(Parameters.UsrCad_Abas)
		cmd.Parameters.Append(Parameters.UsrAlt_Abas)
		cmd.Parameters.Append(Parameters.Anexo_Abas)
		cmd.Parameters.Append(Parameters.CodTComb_Abas)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key is composite: equipment number plus sequence. Both parts must match to
		' identify one refuelling record.
		Return New String() {"NumPatEqu_Abas", "NumSeq_Abas"}
	End Function

#End Region

#Region "Query Building"


	''' <summary>
	''' This walks from the first row on every call, so the cost grows with the index.
	''' </summary>
	Public Sub Item(Index As Integer)
		' Moves the cursor to a zero-based row index, clamping it: zero or less goes to the first
		' row, and an index past the end goes to the last row.
		Dim i As Integer

		' An index at or past the row count advances RowCount - 1 times from the start, to
		' the last zero-based index.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' Example: with RowCount 5 and Index 9, i runs from 0 to 3, giving four MoveNext calls
			' that end on index 4. With RowCount 0 the range 0 to -2 is empty, so only Rewind
			' runs.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		ElseIf Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
		' The index is zero-based. Index 3 means three MoveNext calls from the first row,
		' reaching the fourth row.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub


	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and registered with the query only once. Replacing _joins
			' afterwards would leave the query holding the old list.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is registered with the query here. Later reads return _joins without
				' calling SetJoins again.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read. The proxy holds the JoinParameter entries that
	''' JoinsProxy.Item wraps.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#End Region

#Region "Exemple 10 Create Business Methods"

	''' <summary>
	''' Insert, Alter and AddNew all run this before touching data, so a missing required column
	''' stops them before any write.
	''' </summary>
	Private Sub ValidaDados(objAbastecimentoInfo As AbastecimentoInfo)
		' The only check is ValidaDadosNotNull. The Catch uses Throw with no argument, which keeps
		' the original stack trace.
		Try
			ValidaDadosNotNull(objAbastecimentoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(NumPatEqu_Abas As Integer, NumSeq_Abas As Integer)

	End Sub

	''' <summary>
	''' Checks the required columns on the info object and throws one ExceptionValoresInvalidos
	''' naming every missing column.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAbastecimentoInfo As AbastecimentoInfo)

		'Validações Obrigatórios

		Dim ColumnasNull As String = ""

		' The Catch below also catches the exception thrown inside this Try and rethrows it
		' unchanged, so callers still receive an ExceptionValoresInvalidos.
		Try

			' Only these four columns are required here. The checks test for Nothing only, so
			' an empty string for a code or user still passes.
			If objAbastecimentoInfo.CodObr_Abas Is Nothing Then
				ColumnasNull += "CodObr_Abas,"
			End If

			' A time-only literal carries the default date, so this matches a DateTime that
			' was never assigned, and an unset creation date counts as missing.
			If objAbastecimentoInfo.DataCad_Abas = CDate("#12:00:00 AM#") Then
				ColumnasNull += "DataCad_Abas,"
			End If

			If objAbastecimentoInfo.UsrCad_Abas Is Nothing Then
				ColumnasNull += "UsrCad_Abas,"
			End If

			If objAbastecimentoInfo.CodTComb_Abas Is Nothing Then
				ColumnasNull += "CodTComb_Abas,"
			End If

			' Every missing column is collected before throwing, so one exception lists them
			' all, e.g. "CodObr_Abas,UsrCad_Abas," with a trailing comma.
			If ColumnasNull <> "" Then
				' The first argument is an empty string, and the second is the comma-separated
				' list built above.
				Throw New ExceptionValoresInvalidos("", ColumnasNull)
			End If

		Catch ex As Exception
			Throw

		End Try
	End Sub

	''' <summary>
	''' Validates the info object, picks a row (an existing one with the same key, or a new one),
	''' then copies every column from the info object onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(objAbastecimentoInfo As AbastecimentoInfo)

		Try

			' Validation runs before any row is added, so a failing info object leaves the loaded
			' rows unchanged.
			ValidaDados(objAbastecimentoInfo)

			' When rows are loaded, a record whose key is already in memory is overwritten in
			' place rather than added a second time. With no rows loaded, a new row is always
			' appended.
			If Me.RowCount <> 0 Then
				' This moves the cursor. If the key is found, the assignments below write onto
				' that existing row.
				Me.FindByPrimaryKey(objAbastecimentoInfo)
				' EOF after the lookup means no loaded row has this key, so a new row is added,
				' and the copies below fill it.
				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Key and required columns are copied without a null check, so they always receive
			' a value, possibly the type default.
			Me.NumSeq_Abas = objAbastecimentoInfo.NumSeq_Abas
			Me.NumPatEqu_Abas = objAbastecimentoInfo.NumPatEqu_Abas
			Me.EmpObr_Abas = objAbastecimentoInfo.EmpObr_Abas
			Me.CodObr_Abas = objAbastecimentoInfo.CodObr_Abas
			Me.HodometroInicial_Abas = objAbastecimentoInfo.HodometroInicial_Abas
			Me.HodometroFinal_Abas = objAbastecimentoInfo.HodometroFinal_Abas
			Me.Qtde_Abas = objAbastecimentoInfo.Qtde_Abas
			Me.ValorUnt_Abas = objAbastecimentoInfo.ValorUnt_Abas
			' Nullable columns copy null across as null. Reading the typed property of a null
			' column would instead store its default value, e.g. 0 for the operator code.
			If objAbastecimentoInfo.IsColumnNull(objAbastecimentoInfo.ColumnNames().CodOperador_Abas) Then
				' The column name comes from the info object's ColumnNames(), and the same name is
				' used on this entity, so both objects must share column names.
				Me.SetColumnNull(objAbastecimentoInfo.ColumnNames().CodOperador_Abas)
			Else
				Me.CodOperador_Abas = objAbastecimentoInfo.CodOperador_Abas
			End If
			If objAbastecimentoInfo.IsColumnNull(objAbastecimentoInfo.ColumnNames().CodForn_Abas) Then
				Me.SetColumnNull(objAbastecimentoInfo.ColumnNames().CodForn_Abas)
			Else
				Me.CodForn_Abas = objAbastecimentoInfo.CodForn_Abas
			End If
			' No null check is needed here: validation has already rejected the unset default
			' date, so a real creation date is copied.
			Me.DataCad_Abas = objAbastecimentoInfo.DataCad_Abas
			If objAbastecimentoInfo.IsColumnNull(objAbastecimentoInfo.ColumnNames().DataAlt_Abas) Then
				Me.SetColumnNull(objAbastecimentoInfo.ColumnNames().DataAlt_Abas)
			Else
				Me.DataAlt_Abas = objAbastecimentoInfo.DataAlt_Abas
			End If
			' UsrCad_Abas has passed the Nothing check in validation, so it is copied directly.
			Me.UsrCad_Abas = objAbastecimentoInfo.UsrCad_Abas
			If objAbastecimentoInfo.IsColumnNull(objAbastecimentoInfo.ColumnNames().UsrAlt_Abas) Then
				Me.SetColumnNull(objAbastecimentoInfo.ColumnNames().UsrAlt_Abas)
			Else
				Me.UsrAlt_Abas = objAbastecimentoInfo.UsrAlt_Abas
			End If
			If objAbastecimentoInfo.IsColumnNull(objAbastecimentoInfo.ColumnNames().Anexo_Abas) Then
				Me.SetColumnNull(objAbastecimentoInfo.ColumnNames().Anexo_Abas)
			Else
				Me.Anexo_Abas = objAbastecimentoInfo.Anexo_Abas
			End If
			' Like UsrCad_Abas, this is a required column, so it is copied without a null guard.
			Me.CodTComb_Abas = objAbastecimentoInfo.CodTComb_Abas

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object and passes it to the base Insert. Unlike AddNew, it does not look
	''' up or change the loaded rows here.
	''' </summary>
	Public Sub Insert(objAbastecimentoInfo As AbastecimentoInfo)

		Try
			' If validation throws, nothing reaches the base insert.
			ValidaDados(objAbastecimentoInfo)
			MyBase.Insert(objAbastecimentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object and passes it to the base Alter. The same required columns apply
	''' to updates as to inserts.
	''' </summary>
	Public Sub Alter(objAbastecimentoInfo As AbastecimentoInfo)

		Try
			' If validation throws, nothing reaches the base update.
			ValidaDados(objAbastecimentoInfo)
			MyBase.Alter(objAbastecimentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds a key-only info object and hands it to the other Delete overload, so the database
	''' delete and the loaded-row cleanup happen the same way for both.
	''' </summary>
	Public Sub Delete(NumPatEqu_Abas As Integer, NumSeq_Abas As Integer)

		Try
			ValidaDELETE(NumPatEqu_Abas, NumSeq_Abas)
			' An info object carrying only the two key columns is enough, because the delete
			' matches on the key alone.
			Dim objAbastecimentoInfo As New AbastecimentoInfo
			objAbastecimentoInfo.NumSeq_Abas = NumSeq_Abas
			objAbastecimentoInfo.NumPatEqu_Abas = NumPatEqu_Abas
			' This resolves to the AbastecimentoInfo overload below, not to the base Delete, so
			' the cached copy is cleaned up too.
			Delete(objAbastecimentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objAbastecimentoInfo As AbastecimentoInfo)

		Dim objAbastecimento As New Abastecimento
		Try
			ValidaDELETE(objAbastecimentoInfo.NumPatEqu_Abas, objAbastecimentoInfo.NumSeq_Abas)

			' The database delete runs first. The in-memory copy is only touched once this
			' call has returned without throwing.
			MyBase.Delete(objAbastecimentoInfo)

			' With nothing loaded there is no local copy to remove, so the cache step is
			' skipped.
			If Me.RowCount <> 0 Then
				' Finding the key below moves the cursor and may change the filter, so both
				' are saved here and restored afterwards.
				Me.ArmazenarPosicaoEFiltro()
				' A separate object carrying only the two key columns is used for the lookup,
				' so the caller's object is not involved.
				Dim objAuxAbastecimentoInfo As AbastecimentoInfo = New AbastecimentoInfo
				objAuxAbastecimentoInfo.NumSeq_Abas = objAbastecimentoInfo.NumSeq_Abas
				objAuxAbastecimentoInfo.NumPatEqu_Abas = objAbastecimentoInfo.NumPatEqu_Abas

				' The lookup moves the cursor onto the match, and that row is what
				' DefaultView.Delete then removes.
				Me.FindByPrimaryKey(objAuxAbastecimentoInfo)

				' EOF means the key was not among the rows reachable here. The database row has
				' already been deleted either way.
				If Not Me.DefaultView.EOF Then
					' The matching row is dropped from the loaded set so the cache agrees with
					' the table.
					Me.DefaultView.Delete
					' The change is accepted at once so the removed row is not left pending to
					' be sent again on a later save.
					Me.AcceptChanges
				End If

				' This runs whether or not the key was found, so the caller gets back the
				' position and filter it had.
				Me.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Copies the current row into a new info object, which can then be passed to Insert, Alter or
	''' AddNew on this or another entity.
	''' </summary>
	Public Function GetInfoData() As AbastecimentoInfo

		Dim objAbastecimentoInfo As New AbastecimentoInfo
		' This is false when EOF or BOF is set, i.e. when there is no current row. Then an
		' info object holding only default values is returned.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			' The key and non-null columns are read straight from the typed properties without a
			' null check.
			objAbastecimentoInfo.NumSeq_Abas = Me.NumSeq_Abas
			objAbastecimentoInfo.NumPatEqu_Abas = Me.NumPatEqu_Abas
			objAbastecimentoInfo.EmpObr_Abas = Me.EmpObr_Abas
			objAbastecimentoInfo.CodObr_Abas = Me.CodObr_Abas
			objAbastecimentoInfo.HodometroInicial_Abas = Me.HodometroInicial_Abas
			objAbastecimentoInfo.HodometroFinal_Abas = Me.HodometroFinal_Abas
			objAbastecimentoInfo.Qtde_Abas = Me.Qtde_Abas
			objAbastecimentoInfo.ValorUnt_Abas = Me.ValorUnt_Abas
			' When a nullable column is null, the matching info field is left at its default
			' and is not assigned.
			If Not Me.IsColumnNull("CodOperador_Abas") Then
				objAbastecimentoInfo.CodOperador_Abas = Me.CodOperador_Abas
			End If
			If Not Me.IsColumnNull("CodForn_Abas") Then
				objAbastecimentoInfo.CodForn_Abas = Me.CodForn_Abas
			End If
			' DataCad_Abas, UsrCad_Abas and CodTComb_Abas are read without a null check. They are
			' the same columns ValidaDadosNotNull requires.
			objAbastecimentoInfo.DataCad_Abas = Me.DataCad_Abas
			If Not Me.IsColumnNull("DataAlt_Abas") Then
				objAbastecimentoInfo.DataAlt_Abas = Me.DataAlt_Abas
			End If
			objAbastecimentoInfo.UsrCad_Abas = Me.UsrCad_Abas
			If Not Me.IsColumnNull("UsrAlt_Abas") Then
				objAbastecimentoInfo.UsrAlt_Abas = Me.UsrAlt_Abas
			End If
			If Not Me.IsColumnNull("Anexo_Abas") Then
				objAbastecimentoInfo.Anexo_Abas = Me.Anexo_Abas
			End If
			objAbastecimentoInfo.CodTComb_Abas = Me.CodTComb_Abas
		End If
		' A new object is returned on each call, so changing it does not change the row until it
		' is passed back to AddNew, Insert or Alter.
		Return objAbastecimentoInfo
	End Function
#End Region
End Class
