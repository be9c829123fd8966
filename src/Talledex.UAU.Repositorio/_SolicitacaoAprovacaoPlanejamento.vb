' Maps the SolicitacaoAprovacaoPlanejamento table onto an ADO-backed entity whose typed and string
' properties read and write columns of the current row. The nested Parameters class supplies the
' ADO parameter for each column, and the query helpers and the insert, update and delete command
' builders all reuse it. The Where, Aggregate and Join clause classes turn column accesses into
' conditions registered on the entity's Query object, caching each one per instance until a reset
' clears it. GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the SQL that the base
' class runs, and all of them depend on CreateParameters appending Num_sap last. The Info-based
' AddNew, Insert, Alter, Delete and GetInfoData methods move values between a
' SolicitacaoAprovacaoPlanejamentoInfo and the entity, and the write paths validate required
' values first.
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Most SQL built below names the table through QuerySource rather than a literal, so the
''' constructor's assignment decides the target of Where, Insert and Delete. The join tear-offs are
''' an exception: they carry the table name as their own literal, so renaming the table means
''' changing both places.
''' </summary>
Public MustInherit Class _SolicitacaoAprovacaoPlanejamento
	Inherits SqlClientEntity

	Public Sub New() 
		' Must run before any query, command or where condition is built, because each of those
		' reads QuerySource to name the table.
		Me.QuerySource = "SolicitacaoAprovacaoPlanejamento"
	End Sub

	''' <summary>
	''' Appends a blank row through the base class with no validation. Overloads is needed so that
	''' the Info-taking AddNew further down can share this name; that overload validates and fills
	''' the row, this one does neither.
	''' </summary>
	Public Overloads Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Calls Load with no key arguments and returns whatever Boolean Query.Load reports.
		Return Me.Query.Load()
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_sap As Integer) As Boolean

		' Pairs the Num_sap parameter descriptor with the value, so the key is typed as Int by the
		' descriptor rather than by the caller; subclasses may override this to change how a
		' single row is located.
		Return Query.Load(Parameters.Num_sap, Num_sap)

	End Function

	Public Function ColumnNamesCOM() As SolicitacaoAprovacaoPlanejamentoColumnNames
		' A Static local in an instance method is kept per entity object, so each entity builds
		' its own SolicitacaoAprovacaoPlanejamentoColumnNames on first call and returns that same
		' object afterwards.
		Static objColumnNames As SolicitacaoAprovacaoPlanejamentoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New SolicitacaoAprovacaoPlanejamentoColumnNames()
		End If
		Return objColumnNames
	End Function

	#Region "Properties"

	''' <summary>
	''' Every typed accessor passes GetField its own slot in fields together with the column name,
	''' then converts through the matching typed helper. The .NET type here must agree with the SQL
	''' type in Parameters, for example Integer with Int.
	''' </summary>
	Public Overridable Property Num_sap() As Integer
		Get
			' Reads the raw column of the current row; the behaviour on a NULL column is decided
			' by GetInteger, so callers that must tell NULL from zero use IsColumnNull or
			' s_Num_sap instead.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_sap, "Num_sap"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_sap, "Num_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' Short pairs with the SmallInt parameter declared for this column in Parameters; keeping the
	''' two aligned is what lets values round-trip through insert and update.
	''' </summary>
	Public Overridable Property Empresa_sap() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sap, "Empresa_sap"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_sap, "Empresa_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' The matching parameter is declared as VarChar with length 5, so longer strings assigned here
	''' only meet that limit when a command is built from Parameters.
	''' </summary>
	Public Overridable Property Obra_sap() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_sap, "Obra_sap"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_sap, "Obra_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter for this column, so the property covers exactly 0 to
	''' 255.
	''' </summary>
	Public Overridable Property Origem_sap() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_sap, "Origem_sap"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Origem_sap, "Origem_sap"), Value)
		End Set
	End Property

	Public Overridable Property StatusAprovacao_sap() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusAprovacao_sap, "StatusAprovacao_sap"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusAprovacao_sap, "StatusAprovacao_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' Uses Double, while its parameter is declared through the ADO adDouble overload rather than a
	''' SqlDbType like the other columns.
	''' </summary>
	Public Overridable Property ValorImpactoCustoObra_sap() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorImpactoCustoObra_sap, "ValorImpactoCustoObra_sap"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorImpactoCustoObra_sap, "ValorImpactoCustoObra_sap"), Value)
		End Set
	End Property

	Public Overridable Property Observacao_sap() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Observacao_sap, "Observacao_sap"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Observacao_sap, "Observacao_sap"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_sap() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_sap, "UsrCad_sap"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_sap, "UsrCad_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' Date pairs with the DateTime parameter declared for this column.
	''' </summary>
	Public Overridable Property DataCad_sap() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_sap, "DataCad_sap"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_sap, "DataCad_sap"), Value)
		End Set
	End Property

	Public Overridable Property UsrAprov_sap() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_sap, "UsrAprov_sap"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_sap, "UsrAprov_sap"), Value)
		End Set
	End Property

	Public Overridable Property DataAprovacao_sap() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprovacao_sap, "DataAprovacao_sap"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprovacao_sap, "DataAprovacao_sap"), Value)
		End Set
	End Property

	Public Overridable Property NumCot_sap() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_sap, "NumCot_sap"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_sap, "NumCot_sap"), Value)
		End Set
	End Property

	''' <summary>
	''' Short, matching the SmallInt parameter; the same pairing holds for NumParc_sap below.
	''' </summary>
	Public Overridable Property NumSimu_sap() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_sap, "NumSimu_sap"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumSimu_sap, "NumSimu_sap"), Value)
		End Set
	End Property

	Public Overridable Property CodForn_sap() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_sap, "CodForn_sap"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_sap, "CodForn_sap"), Value)
		End Set
	End Property

	Public Overridable Property Anexo_sap() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_sap, "Anexo_sap"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_sap, "Anexo_sap"), Value)
		End Set
	End Property

	Public Overridable Property Justificativa_sap() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Justificativa_sap, "Justificativa_sap"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Justificativa_sap, "Justificativa_sap"), Value)
		End Set
	End Property

	Public Overridable Property NumContrato_sap() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumContrato_sap, "NumContrato_sap"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumContrato_sap, "NumContrato_sap"), Value)
		End Set
	End Property

	Public Overridable Property NumProc_sap() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_sap, "NumProc_sap"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_sap, "NumProc_sap"), Value)
		End Set
	End Property

	Public Overridable Property NumParc_sap() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumParc_sap, "NumParc_sap"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumParc_sap, "NumParc_sap"), Value)
		End Set
	End Property

	#End Region

	#Region "String Properties"

	''' <summary>
	''' String views of the columns. The getter maps a NULL column to an empty string, and the
	''' setter maps an empty string back to NULL, so "" and NULL round-trip into each other and a
	''' real empty value cannot be stored through these properties.
	''' </summary>
	Public Overridable Property s_Num_sap() As String
		Get
			If MyBase.IsColumnNull("Num_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_sap, "Num_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to "", so assigning Nothing here also
			' sets the column to NULL.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_sap")
			Else
				' A non-empty value is converted by SetIntegerAsString and then stored through the
				' typed Num_sap setter, so the same field path is used as for a direct integer
				' assignment.
				Num_sap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_sap() As String
		Get
			If MyBase.IsColumnNull("Empresa_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sap, "Empresa_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_sap")
			Else
				Empresa_sap = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns the s_ property differs from the typed one only in its NULL handling:
	''' Obra_sap can be set to "" directly, but s_Obra_sap turns "" into NULL.
	''' </summary>
	Public Overridable Property s_Obra_sap() As String
		Get
			If MyBase.IsColumnNull("Obra_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_sap, "Obra_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_sap")
			Else
				Obra_sap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_sap() As String
		Get
			If MyBase.IsColumnNull("Origem_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_sap, "Origem_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Origem_sap")
			Else
				Origem_sap = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusAprovacao_sap() As String
		Get
			If MyBase.IsColumnNull("StatusAprovacao_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusAprovacao_sap, "StatusAprovacao_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("StatusAprovacao_sap")
			Else
				StatusAprovacao_sap = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Conversion of the floating value to and from text is left to GetDoubleAsString and
	''' SetDoubleAsString; this property adds only the NULL-to-empty mapping.
	''' </summary>
	Public Overridable Property s_ValorImpactoCustoObra_sap() As String
		Get
			If MyBase.IsColumnNull("ValorImpactoCustoObra_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorImpactoCustoObra_sap, "ValorImpactoCustoObra_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorImpactoCustoObra_sap")
			Else
				ValorImpactoCustoObra_sap = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Observacao_sap() As String
		Get
			If MyBase.IsColumnNull("Observacao_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_sap, "Observacao_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Observacao_sap")
			Else
				Observacao_sap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_sap() As String
		Get
			If MyBase.IsColumnNull("UsrCad_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_sap, "UsrCad_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_sap")
			Else
				UsrCad_sap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text-to-date conversion is done by SetDateTimeAsString; an empty input never reaches it
	''' because it takes the NULL branch first.
	''' </summary>
	Public Overridable Property s_DataCad_sap() As String
		Get
			If MyBase.IsColumnNull("DataCad_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_sap, "DataCad_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_sap")
			Else
				DataCad_sap = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_sap() As String
		Get
			If MyBase.IsColumnNull("UsrAprov_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_sap, "UsrAprov_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAprov_sap")
			Else
				UsrAprov_sap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprovacao_sap() As String
		Get
			If MyBase.IsColumnNull("DataAprovacao_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprovacao_sap, "DataAprovacao_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAprovacao_sap")
			Else
				DataAprovacao_sap = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCot_sap() As String
		Get
			If MyBase.IsColumnNull("NumCot_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_sap, "NumCot_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCot_sap")
			Else
				NumCot_sap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSimu_sap() As String
		Get
			If MyBase.IsColumnNull("NumSimu_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_sap, "NumSimu_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSimu_sap")
			Else
				NumSimu_sap = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodForn_sap() As String
		Get
			If MyBase.IsColumnNull("CodForn_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_sap, "CodForn_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodForn_sap")
			Else
				CodForn_sap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexo_sap() As String
		Get
			If MyBase.IsColumnNull("Anexo_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_sap, "Anexo_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexo_sap")
			Else
				Anexo_sap = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Justificativa_sap() As String
		Get
			If MyBase.IsColumnNull("Justificativa_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Justificativa_sap, "Justificativa_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Justificativa_sap")
			Else
				Justificativa_sap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumContrato_sap() As String
		Get
			If MyBase.IsColumnNull("NumContrato_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContrato_sap, "NumContrato_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumContrato_sap")
			Else
				NumContrato_sap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_sap() As String
		Get
			If MyBase.IsColumnNull("NumProc_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_sap, "NumProc_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_sap")
			Else
				NumProc_sap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_sap() As String
		Get
			If MyBase.IsColumnNull("NumParc_sap") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_sap, "NumParc_sap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParc_sap")
			Else
				NumParc_sap = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	#End Region

	#Region "Parameters"
	<ComVisible(False)> Public Class Parameters 
	
		Public Shared ReadOnly Property Num_sap As UAUADODB.Parameter
			Get
				' Its Name is compared in GetInsertCommand to keep this column out of the inserted
				' column list, and the parameter is also appended alone by GetDeleteCommand for
				' the key.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_sap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_sap", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_sap As UAUADODB.Parameter
			Get
				' Declared with length 5, the only short text column besides the two user columns
				' of length 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_sap", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Origem_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_sap", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property StatusAprovacao_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusAprovacao_sap", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorImpactoCustoObra_sap As UAUADODB.Parameter
			Get
				' Uses the ADO DataTypeEnum overload with two numeric arguments, unlike the
				' SqlDbType overload with one size argument used by every other column.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorImpactoCustoObra_sap", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Observacao_sap As UAUADODB.Parameter
			Get
				' Observacao_sap and Justificativa_sap are both declared as VarChar of length 800.
				Return UAUADODBUtil.CriaADODBAParameter("@Observacao_sap", SqlDbType.VarChar, 800)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_sap", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_sap", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_sap", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprovacao_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprovacao_sap", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_sap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimu_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_sap", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_sap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexo_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_sap", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Justificativa_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Justificativa_sap", SqlDbType.VarChar, 800)
			End Get
		End Property

		Public Shared ReadOnly Property NumContrato_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_sap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_sap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_sap As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_sap", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Essa Classe existe para manter compatibilidade com versões anteriores.
	''' O ideal agora é referenciar as colunas utilizando
	''' Class.Parameters.NomeDaColuna
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		''' <summary>
		''' Constant column names that the where and aggregate tear-offs pass as the column
		''' identifier of each condition; a change here changes the SQL column those conditions
		''' refer to.
		''' </summary>
		Public Const Num_sap As String = "Num_sap"
		Public Const Empresa_sap As String = "Empresa_sap"
		Public Const Obra_sap As String = "Obra_sap"
		Public Const Origem_sap As String = "Origem_sap"
		Public Const StatusAprovacao_sap As String = "StatusAprovacao_sap"
		Public Const ValorImpactoCustoObra_sap As String = "ValorImpactoCustoObra_sap"
		Public Const Observacao_sap As String = "Observacao_sap"
		Public Const UsrCad_sap As String = "UsrCad_sap"
		Public Const DataCad_sap As String = "DataCad_sap"
		Public Const UsrAprov_sap As String = "UsrAprov_sap"
		Public Const DataAprovacao_sap As String = "DataAprovacao_sap"
		Public Const NumCot_sap As String = "NumCot_sap"
		Public Const NumSimu_sap As String = "NumSimu_sap"
		Public Const CodForn_sap As String = "CodForn_sap"
		Public Const Anexo_sap As String = "Anexo_sap"
		Public Const Justificativa_sap As String = "Justificativa_sap"
		Public Const NumContrato_sap As String = "NumContrato_sap"
		Public Const NumProc_sap As String = "NumProc_sap"
		Public Const NumParc_sap As String = "NumParc_sap"
	End Class

	''' <summary>
	''' Marked ComClass so that COM callers, who cannot see the ComVisible(False) nested classes or
	''' their constants, can read the column names through properties; ColumnNamesCOM hands out one
	''' instance per entity.
	''' </summary>
	<Global.Microsoft.VisualBasic.ComClass()> Public Class SolicitacaoAprovacaoPlanejamentoColumnNames

		Public ReadOnly Property Num_sap() As String 
			Get
				Return "Num_sap"
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As String 
			Get
				Return "Empresa_sap"
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As String 
			Get
				Return "Obra_sap"
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As String 
			Get
				Return "Origem_sap"
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As String 
			Get
				Return "StatusAprovacao_sap"
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As String 
			Get
				Return "ValorImpactoCustoObra_sap"
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As String 
			Get
				Return "Observacao_sap"
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As String 
			Get
				Return "UsrCad_sap"
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As String 
			Get
				Return "DataCad_sap"
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As String 
			Get
				Return "UsrAprov_sap"
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As String 
			Get
				Return "DataAprovacao_sap"
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As String 
			Get
				Return "NumCot_sap"
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As String 
			Get
				Return "NumSimu_sap"
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As String 
			Get
				Return "CodForn_sap"
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As String 
			Get
				Return "Anexo_sap"
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As String 
			Get
				Return "Justificativa_sap"
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As String 
			Get
				Return "NumContrato_sap"
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As String 
			Get
				Return "NumProc_sap"
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As String 
			Get
				Return "NumParc_sap"
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; each typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields 
		Public Property Num_sap As UAUADODB.Field
		Public Property Empresa_sap As UAUADODB.Field
		Public Property Obra_sap As UAUADODB.Field
		Public Property Origem_sap As UAUADODB.Field
		Public Property StatusAprovacao_sap As UAUADODB.Field
		Public Property ValorImpactoCustoObra_sap As UAUADODB.Field
		Public Property Observacao_sap As UAUADODB.Field
		Public Property UsrCad_sap As UAUADODB.Field
		Public Property DataCad_sap As UAUADODB.Field
		Public Property UsrAprov_sap As UAUADODB.Field
		Public Property DataAprovacao_sap As UAUADODB.Field
		Public Property NumCot_sap As UAUADODB.Field
		Public Property NumSimu_sap As UAUADODB.Field
		Public Property CodForn_sap As UAUADODB.Field
		Public Property Anexo_sap As UAUADODB.Field
		Public Property Justificativa_sap As UAUADODB.Field
		Public Property NumContrato_sap As UAUADODB.Field
		Public Property NumProc_sap As UAUADODB.Field
		Public Property NumParc_sap As UAUADODB.Field
	End Class
	''' <summary>
	''' One MyFields per entity object, so field slots are never shared between two entities.
	''' </summary>
	Private fields As New MyFields 

	#Region "WhereClause"
	''' <summary>
	''' Builds equality conditions on this entity's Query. Each column property caches the
	''' WhereParameter it first creates, so repeated reads return the same object and register it
	''' only once. Use TearOff directly to register a second condition on the same column.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause
 
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of the clause; it only holds a back reference
		''' to this clause, so sharing it is harmless.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and the query's where list together. If only the query were
		''' flushed, the next read of a column property would return a cached parameter that is no
		''' longer part of the query, and its value would be silently ignored.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_sap_W = Nothing
			_Empresa_sap_W = Nothing
			_Obra_sap_W = Nothing
			_Origem_sap_W = Nothing
			_StatusAprovacao_sap_W = Nothing
			_ValorImpactoCustoObra_sap_W = Nothing
			_Observacao_sap_W = Nothing
			_UsrCad_sap_W = Nothing
			_DataCad_sap_W = Nothing
			_UsrAprov_sap_W = Nothing
			_DataAprovacao_sap_W = Nothing
			_NumCot_sap_W = Nothing
			_NumSimu_sap_W = Nothing
			_CodForn_sap_W = Nothing
			_Anexo_sap_W = Nothing
			_Justificativa_sap_W = Nothing
			_NumContrato_sap_W = Nothing
			_NumProc_sap_W = Nothing
			_NumParc_sap_W = Nothing
			' Runs after the cache is cleared; from here on, the next column access creates and
			' registers a fresh WhereParameter.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	#Region "TearOff's"
	''' <summary>
	''' Each property read creates a new WhereParameter with the Equal operand and registers it
	''' immediately. Reading Num_sap twice here therefore adds two separate conditions, which is the
	''' way to express two conditions on one column.
	''' </summary>
	<ComVisible(False)> Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
    
		Public ReadOnly Property Num_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_sap, Parameters.Num_sap, WhereParameter.Operand.Equal)
				' Registration is keyed by the entity's QuerySource, so the condition applies to
				' this entity's own table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sap, Parameters.Empresa_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_sap, Parameters.Obra_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_sap, Parameters.Origem_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusAprovacao_sap, Parameters.StatusAprovacao_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorImpactoCustoObra_sap, Parameters.ValorImpactoCustoObra_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_sap, Parameters.Observacao_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_sap, Parameters.UsrCad_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_sap, Parameters.DataCad_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_sap, Parameters.UsrAprov_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprovacao_sap, Parameters.DataAprovacao_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_sap, Parameters.NumCot_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_sap, Parameters.NumSimu_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_sap, Parameters.CodForn_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_sap, Parameters.Anexo_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Justificativa_sap, Parameters.Justificativa_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrato_sap, Parameters.NumContrato_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_sap, Parameters.NumProc_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_sap, Parameters.NumParc_sap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Private _clause As WhereClause
	End Class
	#End Region	

		''' <summary>
		''' Lazy cache: the first read goes through TearOff and registers the condition, and later
		''' reads return the same object until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Num_sap() As WhereParameter 
			Get
				If _Num_sap_W Is Nothing Then
					_Num_sap_W = TearOff.Num_sap
				End If
				Return _Num_sap_W
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As WhereParameter 
			Get
				If _Empresa_sap_W Is Nothing Then
					_Empresa_sap_W = TearOff.Empresa_sap
				End If
				Return _Empresa_sap_W
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As WhereParameter 
			Get
				If _Obra_sap_W Is Nothing Then
					_Obra_sap_W = TearOff.Obra_sap
				End If
				Return _Obra_sap_W
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As WhereParameter 
			Get
				If _Origem_sap_W Is Nothing Then
					_Origem_sap_W = TearOff.Origem_sap
				End If
				Return _Origem_sap_W
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As WhereParameter 
			Get
				If _StatusAprovacao_sap_W Is Nothing Then
					_StatusAprovacao_sap_W = TearOff.StatusAprovacao_sap
				End If
				Return _StatusAprovacao_sap_W
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As WhereParameter 
			Get
				If _ValorImpactoCustoObra_sap_W Is Nothing Then
					_ValorImpactoCustoObra_sap_W = TearOff.ValorImpactoCustoObra_sap
				End If
				Return _ValorImpactoCustoObra_sap_W
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As WhereParameter 
			Get
				If _Observacao_sap_W Is Nothing Then
					_Observacao_sap_W = TearOff.Observacao_sap
				End If
				Return _Observacao_sap_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As WhereParameter 
			Get
				If _UsrCad_sap_W Is Nothing Then
					_UsrCad_sap_W = TearOff.UsrCad_sap
				End If
				Return _UsrCad_sap_W
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As WhereParameter 
			Get
				If _DataCad_sap_W Is Nothing Then
					_DataCad_sap_W = TearOff.DataCad_sap
				End If
				Return _DataCad_sap_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As WhereParameter 
			Get
				If _UsrAprov_sap_W Is Nothing Then
					_UsrAprov_sap_W = TearOff.UsrAprov_sap
				End If
				Return _UsrAprov_sap_W
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As WhereParameter 
			Get
				If _DataAprovacao_sap_W Is Nothing Then
					_DataAprovacao_sap_W = TearOff.DataAprovacao_sap
				End If
				Return _DataAprovacao_sap_W
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As WhereParameter 
			Get
				If _NumCot_sap_W Is Nothing Then
					_NumCot_sap_W = TearOff.NumCot_sap
				End If
				Return _NumCot_sap_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As WhereParameter 
			Get
				If _NumSimu_sap_W Is Nothing Then
					_NumSimu_sap_W = TearOff.NumSimu_sap
				End If
				Return _NumSimu_sap_W
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As WhereParameter 
			Get
				If _CodForn_sap_W Is Nothing Then
					_CodForn_sap_W = TearOff.CodForn_sap
				End If
				Return _CodForn_sap_W
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As WhereParameter 
			Get
				If _Anexo_sap_W Is Nothing Then
					_Anexo_sap_W = TearOff.Anexo_sap
				End If
				Return _Anexo_sap_W
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As WhereParameter 
			Get
				If _Justificativa_sap_W Is Nothing Then
					_Justificativa_sap_W = TearOff.Justificativa_sap
				End If
				Return _Justificativa_sap_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As WhereParameter 
			Get
				If _NumContrato_sap_W Is Nothing Then
					_NumContrato_sap_W = TearOff.NumContrato_sap
				End If
				Return _NumContrato_sap_W
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As WhereParameter 
			Get
				If _NumProc_sap_W Is Nothing Then
					_NumProc_sap_W = TearOff.NumProc_sap
				End If
				Return _NumProc_sap_W
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As WhereParameter 
			Get
				If _NumParc_sap_W Is Nothing Then
					_NumParc_sap_W = TearOff.NumParc_sap
				End If
				Return _NumParc_sap_W
			End Get
		End Property

		''' <summary>
		''' One cached condition per column; all of them start as Nothing and return to Nothing on
		''' WhereClauseReset.
		''' </summary>
		Private _Num_sap_W As WhereParameter = Nothing 
		Private _Empresa_sap_W As WhereParameter = Nothing 
		Private _Obra_sap_W As WhereParameter = Nothing 
		Private _Origem_sap_W As WhereParameter = Nothing 
		Private _StatusAprovacao_sap_W As WhereParameter = Nothing 
		Private _ValorImpactoCustoObra_sap_W As WhereParameter = Nothing 
		Private _Observacao_sap_W As WhereParameter = Nothing 
		Private _UsrCad_sap_W As WhereParameter = Nothing 
		Private _DataCad_sap_W As WhereParameter = Nothing 
		Private _UsrAprov_sap_W As WhereParameter = Nothing 
		Private _DataAprovacao_sap_W As WhereParameter = Nothing 
		Private _NumCot_sap_W As WhereParameter = Nothing 
		Private _NumSimu_sap_W As WhereParameter = Nothing 
		Private _CodForn_sap_W As WhereParameter = Nothing 
		Private _Anexo_sap_W As WhereParameter = Nothing 
		Private _Justificativa_sap_W As WhereParameter = Nothing 
		Private _NumContrato_sap_W As WhereParameter = Nothing 
		Private _NumProc_sap_W As WhereParameter = Nothing 
		Private _NumParc_sap_W As WhereParameter = Nothing 

		''' <summary>
		''' The entity whose Query receives every condition created through this clause and its
		''' tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region

	#Region "AggregateParameter"
    
	''' <summary>
	''' Counterpart of WhereClause for aggregate expressions, with the same structure: column
	''' properties cache the AggregateParameter they first create, TearOff creates and registers a
	''' new one on every read, and AggregateClauseReset clears both the cache and the query.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause
		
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

		''' <summary>
		''' As with the where reset, the cache and the query's aggregate list must be cleared
		''' together so that a later column read does not return a parameter the query has already
		''' dropped.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_sap_W = Nothing
			_Empresa_sap_W = Nothing
			_Obra_sap_W = Nothing
			_Origem_sap_W = Nothing
			_StatusAprovacao_sap_W = Nothing
			_ValorImpactoCustoObra_sap_W = Nothing
			_Observacao_sap_W = Nothing
			_UsrCad_sap_W = Nothing
			_DataCad_sap_W = Nothing
			_UsrAprov_sap_W = Nothing
			_DataAprovacao_sap_W = Nothing
			_NumCot_sap_W = Nothing
			_NumSimu_sap_W = Nothing
			_CodForn_sap_W = Nothing
			_Anexo_sap_W = Nothing
			_Justificativa_sap_W = Nothing
			_NumContrato_sap_W = Nothing
			_NumProc_sap_W = Nothing
			_NumParc_sap_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	#Region "AggregateParameterTearOff's"
	<ComVisible(False)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
    
		Public ReadOnly Property Num_sap() As AggregateParameter
			Get
				' Unlike the where tear-off, no table name is passed here; the parameter is added
				' to the query's aggregate list on its own.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_sap, Parameters.Num_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_sap, Parameters.Empresa_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_sap, Parameters.Obra_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_sap, Parameters.Origem_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusAprovacao_sap, Parameters.StatusAprovacao_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorImpactoCustoObra_sap, Parameters.ValorImpactoCustoObra_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_sap, Parameters.Observacao_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_sap, Parameters.UsrCad_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_sap, Parameters.DataCad_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_sap, Parameters.UsrAprov_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprovacao_sap, Parameters.DataAprovacao_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_sap, Parameters.NumCot_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_sap, Parameters.NumSimu_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_sap, Parameters.CodForn_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_sap, Parameters.Anexo_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Justificativa_sap, Parameters.Justificativa_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_sap, Parameters.NumContrato_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_sap, Parameters.NumProc_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_sap, Parameters.NumParc_sap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Private _clause As AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Cached the same way as the where properties: created through TearOff on the first read,
		''' reused afterwards, and cleared by AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_sap() As AggregateParameter 
			Get
				If _Num_sap_W Is Nothing Then
					_Num_sap_W = TearOff.Num_sap
				End If
				Return _Num_sap_W
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As AggregateParameter 
			Get
				If _Empresa_sap_W Is Nothing Then
					_Empresa_sap_W = TearOff.Empresa_sap
				End If
				Return _Empresa_sap_W
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As AggregateParameter 
			Get
				If _Obra_sap_W Is Nothing Then
					_Obra_sap_W = TearOff.Obra_sap
				End If
				Return _Obra_sap_W
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As AggregateParameter 
			Get
				If _Origem_sap_W Is Nothing Then
					_Origem_sap_W = TearOff.Origem_sap
				End If
				Return _Origem_sap_W
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As AggregateParameter 
			Get
				If _StatusAprovacao_sap_W Is Nothing Then
					_StatusAprovacao_sap_W = TearOff.StatusAprovacao_sap
				End If
				Return _StatusAprovacao_sap_W
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As AggregateParameter 
			Get
				If _ValorImpactoCustoObra_sap_W Is Nothing Then
					_ValorImpactoCustoObra_sap_W = TearOff.ValorImpactoCustoObra_sap
				End If
				Return _ValorImpactoCustoObra_sap_W
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As AggregateParameter 
			Get
				If _Observacao_sap_W Is Nothing Then
					_Observacao_sap_W = TearOff.Observacao_sap
				End If
				Return _Observacao_sap_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As AggregateParameter 
			Get
				If _UsrCad_sap_W Is Nothing Then
					_UsrCad_sap_W = TearOff.UsrCad_sap
				End If
				Return _UsrCad_sap_W
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As AggregateParameter 
			Get
				If _DataCad_sap_W Is Nothing Then
					_DataCad_sap_W = TearOff.DataCad_sap
				End If
				Return _DataCad_sap_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As AggregateParameter 
			Get
				If _UsrAprov_sap_W Is Nothing Then
					_UsrAprov_sap_W = TearOff.UsrAprov_sap
				End If
				Return _UsrAprov_sap_W
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As AggregateParameter 
			Get
				If _DataAprovacao_sap_W Is Nothing Then
					_DataAprovacao_sap_W = TearOff.DataAprovacao_sap
				End If
				Return _DataAprovacao_sap_W
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As AggregateParameter 
			Get
				If _NumCot_sap_W Is Nothing Then
					_NumCot_sap_W = TearOff.NumCot_sap
				End If
				Return _NumCot_sap_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As AggregateParameter 
			Get
				If _NumSimu_sap_W Is Nothing Then
					_NumSimu_sap_W = TearOff.NumSimu_sap
				End If
				Return _NumSimu_sap_W
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As AggregateParameter 
			Get
				If _CodForn_sap_W Is Nothing Then
					_CodForn_sap_W = TearOff.CodForn_sap
				End If
				Return _CodForn_sap_W
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As AggregateParameter 
			Get
				If _Anexo_sap_W Is Nothing Then
					_Anexo_sap_W = TearOff.Anexo_sap
				End If
				Return _Anexo_sap_W
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As AggregateParameter 
			Get
				If _Justificativa_sap_W Is Nothing Then
					_Justificativa_sap_W = TearOff.Justificativa_sap
				End If
				Return _Justificativa_sap_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As AggregateParameter 
			Get
				If _NumContrato_sap_W Is Nothing Then
					_NumContrato_sap_W = TearOff.NumContrato_sap
				End If
				Return _NumContrato_sap_W
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As AggregateParameter 
			Get
				If _NumProc_sap_W Is Nothing Then
					_NumProc_sap_W = TearOff.NumProc_sap
				End If
				Return _NumProc_sap_W
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As AggregateParameter 
			Get
				If _NumParc_sap_W Is Nothing Then
					_NumParc_sap_W = TearOff.NumParc_sap
				End If
				Return _NumParc_sap_W
			End Get
		End Property

		''' <summary>
		''' The aggregate field names reuse the _W suffix of the where clause but hold
		''' AggregateParameter objects.
		''' </summary>
		Private _Num_sap_W As AggregateParameter = Nothing
		Private _Empresa_sap_W As AggregateParameter = Nothing
		Private _Obra_sap_W As AggregateParameter = Nothing
		Private _Origem_sap_W As AggregateParameter = Nothing
		Private _StatusAprovacao_sap_W As AggregateParameter = Nothing
		Private _ValorImpactoCustoObra_sap_W As AggregateParameter = Nothing
		Private _Observacao_sap_W As AggregateParameter = Nothing
		Private _UsrCad_sap_W As AggregateParameter = Nothing
		Private _DataCad_sap_W As AggregateParameter = Nothing
		Private _UsrAprov_sap_W As AggregateParameter = Nothing
		Private _DataAprovacao_sap_W As AggregateParameter = Nothing
		Private _NumCot_sap_W As AggregateParameter = Nothing
		Private _NumSimu_sap_W As AggregateParameter = Nothing
		Private _CodForn_sap_W As AggregateParameter = Nothing
		Private _Anexo_sap_W As AggregateParameter = Nothing
		Private _Justificativa_sap_W As AggregateParameter = Nothing
		Private _NumContrato_sap_W As AggregateParameter = Nothing
		Private _NumProc_sap_W As AggregateParameter = Nothing
		Private _NumParc_sap_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region ' AggregateParameter Clause


	#Region "JoinParameter"
    
	''' <summary>
	''' Wraps a JoinParameter that may be shared. Conditions live in that JoinParameter's
	''' JoinConditions dictionary, keyed by column text, while this wrapper only caches references
	''' to them in its _J fields. Because JoinsProxy builds a new wrapper on every lookup, the
	''' dictionary and not these fields is what prevents duplicate conditions.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is built over the JoinParameter itself, not over this wrapper, so its
		''' lookups see conditions added through any wrapper of the same join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name straight to the JoinParameter; the name is not checked against this
			' table's columns here.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
        
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears the conditions of the shared JoinParameter. Cached _J fields on this
		''' instance are set back to Nothing as well.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_sap_J = Nothing
			Me._Empresa_sap_J = Nothing
			Me._Obra_sap_J = Nothing
			Me._Origem_sap_J = Nothing
			Me._StatusAprovacao_sap_J = Nothing
			Me._ValorImpactoCustoObra_sap_J = Nothing
			Me._Observacao_sap_J = Nothing
			Me._UsrCad_sap_J = Nothing
			Me._DataCad_sap_J = Nothing
			Me._UsrAprov_sap_J = Nothing
			Me._DataAprovacao_sap_J = Nothing
			Me._NumCot_sap_J = Nothing
			Me._NumSimu_sap_J = Nothing
			Me._CodForn_sap_J = Nothing
			Me._Anexo_sap_J = Nothing
			Me._Justificativa_sap_J = Nothing
			Me._NumContrato_sap_J = Nothing
			Me._NumProc_sap_J = Nothing
			Me._NumParc_sap_J = Nothing
		End Sub

		''' <summary>
		''' Adds an equality (or other Operand) condition for a column, optionally qualified by
		''' another join's alias. If a condition already exists under the same key, the existing one
		''' is returned and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinCond As JoinCondition
			Dim ColumnName As String

			' Without a source clause, "@Obra_sap" becomes the key "Obra_sap"; with a source
			' clause whose JoinedAlias is "X" it becomes "[X].[Obra_sap]". The unqualified form
			' matches the keys the tear-off uses, so both paths reach the same dictionary entry.
			If FromJoinClause Is Nothing Then ColumnName = ColumnParameter.Name.Replace("@", "") Else ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"

			' Returning the existing entry keeps each key unique in the dictionary.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then 
				JoinCond = Me._joinparameter.JoinConditions(ColumnName)
				Return JoinCond
			End If
         
			' The empty string and the two Nothing arguments differ from the tear-off's call,
			' which passes the table name as the last argument.
			JoinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(JoinCond)
			Return JoinCond
		End Function
    
		''' <summary>
		''' Caches the condition for this wrapper only; a second JoinClause over the same
		''' JoinParameter gets the same condition back from the dictionary lookup in the tear-off.
		''' </summary>
		Public ReadOnly Property Num_sap() As JoinCondition
			Get
				If _Num_sap_J Is Nothing Then
					_Num_sap_J = TearOff.Num_sap
				End If
				Return _Num_sap_J
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As JoinCondition
			Get
				If _Empresa_sap_J Is Nothing Then
					_Empresa_sap_J = TearOff.Empresa_sap
				End If
				Return _Empresa_sap_J
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As JoinCondition
			Get
				If _Obra_sap_J Is Nothing Then
					_Obra_sap_J = TearOff.Obra_sap
				End If
				Return _Obra_sap_J
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As JoinCondition
			Get
				If _Origem_sap_J Is Nothing Then
					_Origem_sap_J = TearOff.Origem_sap
				End If
				Return _Origem_sap_J
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As JoinCondition
			Get
				If _StatusAprovacao_sap_J Is Nothing Then
					_StatusAprovacao_sap_J = TearOff.StatusAprovacao_sap
				End If
				Return _StatusAprovacao_sap_J
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As JoinCondition
			Get
				If _ValorImpactoCustoObra_sap_J Is Nothing Then
					_ValorImpactoCustoObra_sap_J = TearOff.ValorImpactoCustoObra_sap
				End If
				Return _ValorImpactoCustoObra_sap_J
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As JoinCondition
			Get
				If _Observacao_sap_J Is Nothing Then
					_Observacao_sap_J = TearOff.Observacao_sap
				End If
				Return _Observacao_sap_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As JoinCondition
			Get
				If _UsrCad_sap_J Is Nothing Then
					_UsrCad_sap_J = TearOff.UsrCad_sap
				End If
				Return _UsrCad_sap_J
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As JoinCondition
			Get
				If _DataCad_sap_J Is Nothing Then
					_DataCad_sap_J = TearOff.DataCad_sap
				End If
				Return _DataCad_sap_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As JoinCondition
			Get
				If _UsrAprov_sap_J Is Nothing Then
					_UsrAprov_sap_J = TearOff.UsrAprov_sap
				End If
				Return _UsrAprov_sap_J
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As JoinCondition
			Get
				If _DataAprovacao_sap_J Is Nothing Then
					_DataAprovacao_sap_J = TearOff.DataAprovacao_sap
				End If
				Return _DataAprovacao_sap_J
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As JoinCondition
			Get
				If _NumCot_sap_J Is Nothing Then
					_NumCot_sap_J = TearOff.NumCot_sap
				End If
				Return _NumCot_sap_J
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As JoinCondition
			Get
				If _NumSimu_sap_J Is Nothing Then
					_NumSimu_sap_J = TearOff.NumSimu_sap
				End If
				Return _NumSimu_sap_J
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As JoinCondition
			Get
				If _CodForn_sap_J Is Nothing Then
					_CodForn_sap_J = TearOff.CodForn_sap
				End If
				Return _CodForn_sap_J
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As JoinCondition
			Get
				If _Anexo_sap_J Is Nothing Then
					_Anexo_sap_J = TearOff.Anexo_sap
				End If
				Return _Anexo_sap_J
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As JoinCondition
			Get
				If _Justificativa_sap_J Is Nothing Then
					_Justificativa_sap_J = TearOff.Justificativa_sap
				End If
				Return _Justificativa_sap_J
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As JoinCondition
			Get
				If _NumContrato_sap_J Is Nothing Then
					_NumContrato_sap_J = TearOff.NumContrato_sap
				End If
				Return _NumContrato_sap_J
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As JoinCondition
			Get
				If _NumProc_sap_J Is Nothing Then
					_NumProc_sap_J = TearOff.NumProc_sap
				End If
				Return _NumProc_sap_J
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As JoinCondition
			Get
				If _NumParc_sap_J Is Nothing Then
					_NumParc_sap_J = TearOff.NumParc_sap
				End If
				Return _NumParc_sap_J
			End Get
		End Property

	#Region "JoinParameterTearOff's"
	''' <summary>
	''' Each property either returns the condition already stored under the bare column name or
	''' creates it, stores it and returns it, so at most one condition per column exists in a
	''' JoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				' The key is the unqualified column name, the same key AddJoinCondition builds
				' when called without a source clause.
				If Me._clause.JoinConditions.ContainsKey("Num_sap") Then 
					Where = Me._clause.JoinConditions("Num_sap")
				Else
					' Carries the table name as a literal rather than through QuerySource, with
					' Equal as the default operand.
					Where = New JoinCondition("Num_sap", Parameters.Num_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Empresa_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Empresa_sap") Then 
					Where = Me._clause.JoinConditions("Empresa_sap")
				Else
					Where = New JoinCondition("Empresa_sap", Parameters.Empresa_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Obra_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Obra_sap") Then 
					Where = Me._clause.JoinConditions("Obra_sap")
				Else
					Where = New JoinCondition("Obra_sap", Parameters.Obra_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Origem_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Origem_sap") Then 
					Where = Me._clause.JoinConditions("Origem_sap")
				Else
					Where = New JoinCondition("Origem_sap", Parameters.Origem_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property StatusAprovacao_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("StatusAprovacao_sap") Then 
					Where = Me._clause.JoinConditions("StatusAprovacao_sap")
				Else
					Where = New JoinCondition("StatusAprovacao_sap", Parameters.StatusAprovacao_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property ValorImpactoCustoObra_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ValorImpactoCustoObra_sap") Then 
					Where = Me._clause.JoinConditions("ValorImpactoCustoObra_sap")
				Else
					Where = New JoinCondition("ValorImpactoCustoObra_sap", Parameters.ValorImpactoCustoObra_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Observacao_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Observacao_sap") Then 
					Where = Me._clause.JoinConditions("Observacao_sap")
				Else
					Where = New JoinCondition("Observacao_sap", Parameters.Observacao_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property UsrCad_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrCad_sap") Then 
					Where = Me._clause.JoinConditions("UsrCad_sap")
				Else
					Where = New JoinCondition("UsrCad_sap", Parameters.UsrCad_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property DataCad_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataCad_sap") Then 
					Where = Me._clause.JoinConditions("DataCad_sap")
				Else
					Where = New JoinCondition("DataCad_sap", Parameters.DataCad_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrAprov_sap") Then 
					Where = Me._clause.JoinConditions("UsrAprov_sap")
				Else
					Where = New JoinCondition("UsrAprov_sap", Parameters.UsrAprov_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property DataAprovacao_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAprovacao_sap") Then 
					Where = Me._clause.JoinConditions("DataAprovacao_sap")
				Else
					Where = New JoinCondition("DataAprovacao_sap", Parameters.DataAprovacao_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property NumCot_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCot_sap") Then 
					Where = Me._clause.JoinConditions("NumCot_sap")
				Else
					Where = New JoinCondition("NumCot_sap", Parameters.NumCot_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property NumSimu_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumSimu_sap") Then 
					Where = Me._clause.JoinConditions("NumSimu_sap")
				Else
					Where = New JoinCondition("NumSimu_sap", Parameters.NumSimu_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property CodForn_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodForn_sap") Then 
					Where = Me._clause.JoinConditions("CodForn_sap")
				Else
					Where = New JoinCondition("CodForn_sap", Parameters.CodForn_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Anexo_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Anexo_sap") Then 
					Where = Me._clause.JoinConditions("Anexo_sap")
				Else
					Where = New JoinCondition("Anexo_sap", Parameters.Anexo_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property Justificativa_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Justificativa_sap") Then 
					Where = Me._clause.JoinConditions("Justificativa_sap")
				Else
					Where = New JoinCondition("Justificativa_sap", Parameters.Justificativa_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property NumContrato_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumContrato_sap") Then 
					Where = Me._clause.JoinConditions("NumContrato_sap")
				Else
					Where = New JoinCondition("NumContrato_sap", Parameters.NumContrato_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property NumProc_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumProc_sap") Then 
					Where = Me._clause.JoinConditions("NumProc_sap")
				Else
					Where = New JoinCondition("NumProc_sap", Parameters.NumProc_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Public ReadOnly Property NumParc_sap() As JoinCondition
			Get
				Dim Where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumParc_sap") Then 
					Where = Me._clause.JoinConditions("NumParc_sap")
				Else
					Where = New JoinCondition("NumParc_sap", Parameters.NumParc_sap, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoAprovacaoPlanejamento")
					Me._clause.AddJoinCondition(Where)
				End If
				Return Where
			End Get
		End Property

		Private _clause As JoinParameter
	End Class
	#End Region	

		''' <summary>
		''' Per-wrapper references to conditions owned by the JoinParameter; ClearJoinConditions
		''' sets them back to Nothing.
		''' </summary>
		Private _Num_sap_J As JoinCondition = Nothing
		Private _Empresa_sap_J As JoinCondition = Nothing
		Private _Obra_sap_J As JoinCondition = Nothing
		Private _Origem_sap_J As JoinCondition = Nothing
		Private _StatusAprovacao_sap_J As JoinCondition = Nothing
		Private _ValorImpactoCustoObra_sap_J As JoinCondition = Nothing
		Private _Observacao_sap_J As JoinCondition = Nothing
		Private _UsrCad_sap_J As JoinCondition = Nothing
		Private _DataCad_sap_J As JoinCondition = Nothing
		Private _UsrAprov_sap_J As JoinCondition = Nothing
		Private _DataAprovacao_sap_J As JoinCondition = Nothing
		Private _NumCot_sap_J As JoinCondition = Nothing
		Private _NumSimu_sap_J As JoinCondition = Nothing
		Private _CodForn_sap_J As JoinCondition = Nothing
		Private _Anexo_sap_J As JoinCondition = Nothing
		Private _Justificativa_sap_J As JoinCondition = Nothing
		Private _NumContrato_sap_J As JoinCondition = Nothing
		Private _NumProc_sap_J As JoinCondition = Nothing
		Private _NumParc_sap_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter

	End Class
	
	''' <summary>
	''' Indexes joins by alias and wraps each hit in a new JoinClause. It is attached to the query
	''' through the entity's Joins property.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Shadows the base indexer to return a wrapper rather than the raw JoinParameter, and
		''' returns Nothing for an unknown alias, so callers must check the result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim Join As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					Join = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Join = Nothing
				End If

				Return Join
			End Get
		End Property
	
	End Class
	#End Region  ' Join Clause	

	''' <summary>
	''' Created on first access and kept, so every caller shares one WhereClause and its cache for
	''' this entity.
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
	''' Same lazy single instance as Where, holding the aggregate cache.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get	
	End Property
	
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds a positional INSERT whose placeholders follow the order of CreateParameters. Every
	''' column except Num_sap is listed with a "?", and then one more "?" receives SCOPE_IDENTITY
	''' through the Num_sap parameter, which CreateParameters appended last and which is switched to
	''' output below.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim Str As New StringBuilder
		Dim Values As New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Skips Num_sap by comparing parameter names, so 18 column names and 18 placeholders are
		' produced. Only the trailing comma differs between "[Empresa_sap],[Obra_sap]," and the
		' final list.
		For Each Param As UAUADODB.Parameter In cmd.Parameters
			If Param.Name <> Parameters.Num_sap.Name Then
				Str.Append("[")
				Str.Append(Param.Name.Replace("@", ""))
				Str.Append("],")
				Values.Append("?,")
			End If
		Next

		'tratamento para select scope_identity
		cmd.Parameters(Parameters.Num_sap.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma, for example "?,?," becomes "?,?". The
		' fourth format argument is another "?", the 19th placeholder, and it binds to Num_sap
		' only because that parameter is the 19th appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", QuerySource, Str.ToString(0, Str.Length - 1), Values.ToString(0, Values.Length - 1), "?")

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter order as the insert, but the SQL text comes from GetSQLUpdate in the
	''' base class, which receives the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function	

	''' <summary>
	''' Holds only the key parameter. The parameter declaration text goes first, and the DELETE with
	''' the base class's primary-key WHERE is appended after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Num_sap)
		' The declaration text generated for the single Num_sap parameter becomes the start of the
		' command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function		
	
	''' <summary>
	''' The order here is the placeholder order for every command built from it. The insert depends
	''' on Num_sap being last, so new columns must be appended before it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_sap)
		cmd.Parameters.Append(Parameters.Obra_sap)
		cmd.Parameters.Append(Parameters.Origem_sap)
		cmd.Parameters.Append(Parameters.StatusAprovacao_sap)
		cmd.Parameters.Append(Parameters.ValorImpactoCustoObra_sap)
		cmd.Parameters.Append(Parameters.Observacao_sap)
		cmd.Parameters.Append(Parameters.UsrCad_sap)
		cmd.Parameters.Append(Parameters.DataCad_sap)
		cmd.Parameters.Append(Parameters.UsrAprov_sap)
		cmd.Parameters.Append(Parameters.DataAprovacao_sap)
		cmd.Parameters.Append(Parameters.NumCot_sap)
		cmd.Parameters.Append(Parameters.NumSimu_sap)
		cmd.Parameters.Append(Parameters.CodForn_sap)
		cmd.Parameters.Append(Parameters.Anexo_sap)
		cmd.Parameters.Append(Parameters.Justificativa_sap)
		cmd.Parameters.Append(Parameters.NumContrato_sap)
		cmd.Parameters.Append(Parameters.NumProc_sap)
		cmd.Parameters.Append(Parameters.NumParc_sap)
						
		' Must stay last: GetInsertCommand binds the trailing SELECT placeholder to the final
		' parameter.
		cmd.Parameters.Append(Parameters.Num_sap)

	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_sap is both the only key field and the identity column, which is why inserts never
		' send it and Delete(Integer) needs nothing else.
		Return New String() {"Num_sap"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return "Num_sap"
	End Function

	''' <summary>
	''' Positions the cursor by a zero-based index from the first row. Index 0 or negative stays on
	''' the first row, and Index 3 calls MoveNext three times and lands on the fourth row. With
	''' RowCount = 5, any Index of 5 or more calls MoveNext four times and leaves the cursor on the
	''' last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		' With RowCount 0, any Index of 0 or more takes this branch: Rewind runs and the loop from
		' 0 To -2 does not execute.
		If Index >= RowCount Then 
			Rewind()
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
			Exit Sub
			
		End If
		
		If Index <= 0 Then
			Rewind()
			Exit Sub	
			
		End If

		Rewind()
		For i As Integer = 0 To (Index - 1)
			MoveNext()
		Next		
	
	End Sub

	Private _joins As JoinsProxy = Nothing 
	''' <summary>
	''' Created once and registered with Query through SetJoins on first access; later reads return
	''' the same proxy, so joins added through it belong to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Query.SetJoins(CType(_joins, ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property
    
	''' <summary>
	''' Single entry point for pre-write validation, used by AddNew(info), Insert and Alter. The
	''' Catch rethrows with Throw alone, so callers receive the original exception and stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo)
		
		Try
			
			'validacaoNotNull
			ValidaDadosNotNull(objSolicitacaoAprovacaoPlanejamentoInfo)
		
		Catch ex As System.Exception
			Throw
		End Try
		
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_sap As Integer)


	End Sub

	''' <summary>
	''' Collects the names of missing required values into one comma-terminated list before
	''' throwing. With Obra_sap and UsrCad_sap both Nothing the list is "Obra_sap,UsrCad_sap,". An
	''' empty string passes, because only Nothing is tested for the text columns.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo)
		Dim NullPropriedades As String = ""
		Try
			'gerei a validacao apenas para strings, campos datetime e int
			
			If objSolicitacaoAprovacaoPlanejamentoInfo.Obra_sap Is Nothing Then
				NullPropriedades = NullPropriedades + "Obra_sap,"
			End If
			
			If objSolicitacaoAprovacaoPlanejamentoInfo.UsrCad_sap Is Nothing Then
				NullPropriedades = NullPropriedades + "UsrCad_sap,"
			End If
			
			If objSolicitacaoAprovacaoPlanejamentoInfo.DataCad_sap = "#12:00:00 AM#" Then
				NullPropriedades = NullPropriedades + "DataCad_sap,"
			End If
			
			' Throws once, after every check has run, so a single exception names all missing
			' columns instead of only the first one.
			If NullPropriedades <> "" Then
				Throw New ExceptionValoresInvalidos("", NullPropriedades)
			End If
			
		Catch ex As System.Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Validates the info, then either appends a row or reuses the loaded row that FindByPrimaryKey
	''' matches, and copies the info's values into it. Num_sap is never assigned, so an appended row
	''' gets its key only from the identity returned on insert.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo)

		Try
			
			'validar dados
			ValidaDados(objSolicitacaoAprovacaoPlanejamentoInfo)
			
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If RowCount = 0 Then
				MyBase.AddNew()
			Else
				' When the search leaves DefaultView at EOF no loaded row matched and a new one is
				' added; otherwise the assignments below write to whatever row the search left
				' current, which overwrites it.
				FindByPrimaryKey(objSolicitacaoAprovacaoPlanejamentoInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If
			
			' Required columns are copied unconditionally. The optional columns below mirror the
			' info's NULL flags, so a NULL in the info clears the entity column instead of keeping
			' a value from an overwritten row.
			Empresa_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Empresa_sap
			Obra_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Obra_sap
			Origem_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Origem_sap
			StatusAprovacao_sap = objSolicitacaoAprovacaoPlanejamentoInfo.StatusAprovacao_sap
			ValorImpactoCustoObra_sap = objSolicitacaoAprovacaoPlanejamentoInfo.ValorImpactoCustoObra_sap
			' The column name is taken from the info's ColumnNames so that both sides check and
			' clear the same column.
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Observacao_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Observacao_sap)
			Else
				Observacao_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Observacao_sap
			End If
			
			UsrCad_sap = objSolicitacaoAprovacaoPlanejamentoInfo.UsrCad_sap
			DataCad_sap = objSolicitacaoAprovacaoPlanejamentoInfo.DataCad_sap
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().UsrAprov_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().UsrAprov_sap)
			Else
				UsrAprov_sap = objSolicitacaoAprovacaoPlanejamentoInfo.UsrAprov_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().DataAprovacao_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().DataAprovacao_sap)
			Else
				DataAprovacao_sap = objSolicitacaoAprovacaoPlanejamentoInfo.DataAprovacao_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumCot_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumCot_sap)
			Else
				NumCot_sap = objSolicitacaoAprovacaoPlanejamentoInfo.NumCot_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumSimu_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumSimu_sap)
			Else
				NumSimu_sap = objSolicitacaoAprovacaoPlanejamentoInfo.NumSimu_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().CodForn_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().CodForn_sap)
			Else
				CodForn_sap = objSolicitacaoAprovacaoPlanejamentoInfo.CodForn_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Anexo_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Anexo_sap)
			Else
				Anexo_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Anexo_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Justificativa_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Justificativa_sap)
			Else
				Justificativa_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Justificativa_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumContrato_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumContrato_sap)
			Else
				NumContrato_sap = objSolicitacaoAprovacaoPlanejamentoInfo.NumContrato_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumProc_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumProc_sap)
			Else
				NumProc_sap = objSolicitacaoAprovacaoPlanejamentoInfo.NumProc_sap
			End If
			
			If (objSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumParc_sap)) Then
				SetColumnNull(objSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().NumParc_sap)
			Else
				NumParc_sap = objSolicitacaoAprovacaoPlanejamentoInfo.NumParc_sap
			End If
			
		Catch ex As System.Exception
			Throw 
		End Try
		
	End Sub

	''' <summary>
	''' Validates and delegates to the base Insert. The returned number is read from the info after
	''' that call, so it is whatever Num_sap the info holds once the base insert has finished.
	''' </summary>
	Public Function Insert(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo) As Integer

		Try
			'validar dados
			ValidaDados(objSolicitacaoAprovacaoPlanejamentoInfo)
			
			MyBase.Insert(objSolicitacaoAprovacaoPlanejamentoInfo)
			
			Return objSolicitacaoAprovacaoPlanejamentoInfo.Num_sap
			
		Catch ex As System.Exception
			Throw 
		End Try

	End Function
	
	''' <summary>
	''' Validation runs before the base update, so an info with missing required values never
	''' reaches the database.
	''' </summary>
	Public Sub Alter(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo) 

		Try
			'validar dados
			ValidaDados(objSolicitacaoAprovacaoPlanejamentoInfo)
			MyBase.Alter(objSolicitacaoAprovacaoPlanejamentoInfo)
			
		Catch ex As System.Exception
			Throw 
		End Try
	
	End Sub

	''' <summary>
	''' Convenience overload: it builds an info holding only the key and delegates to the Info
	''' overload, which is enough because Num_sap is the sole primary-key field.
	''' </summary>
	Public Sub Delete(ByVal Num_sap As Integer) 

		Try
			'validar dados
			ValidaDELETE(Num_sap)
			
			Dim objSolicitacaoAprovacaoPlanejamentoInfo As New SolicitacaoAprovacaoPlanejamentoInfo()
			
			objSolicitacaoAprovacaoPlanejamentoInfo.Num_sap = Num_sap
			
			Me.Delete(objSolicitacaoAprovacaoPlanejamentoInfo)
			
		Catch ex As System.Exception
			Throw 
		End Try
		
	End Sub

	''' <summary>
	''' After MyBase.Delete, the block below removes the row with the same Num_sap from the rows
	''' loaded in this entity, if any, so the loaded view stops showing it.
	''' </summary>
	Public Sub Delete(ByVal objSolicitacaoAprovacaoPlanejamentoInfo As SolicitacaoAprovacaoPlanejamentoInfo)

		Try
			'validar dados
			ValidaDELETE(objSolicitacaoAprovacaoPlanejamentoInfo.Num_sap)

			MyBase.Delete(objSolicitacaoAprovacaoPlanejamentoInfo)
			
			' Skipped when nothing is loaded, because there is then no local row to remove and no
			' position to restore.
			If (RowCount <> 0) Then 
				' armazenar a posição do recordset para tratar possíveis bookmarks invalidos
				ArmazenarPosicaoEFiltro()
				Dim Info As New SolicitacaoAprovacaoPlanejamentoInfo()
				
				Info.Num_sap = objSolicitacaoAprovacaoPlanejamentoInfo.Num_sap
				FindByPrimaryKey(Info)

				If Not DefaultView.EOF Then
					' Posiciona no registro retornado e deleta diretamente
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change for the current row only leaves other pending edits in
					' the loaded set untouched.
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
			
				' Volta no registro atual
				RestaurarPosicaoFiltro()
			End If
			
		Catch ex As System.Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Copies the current row into a new info. Nullable columns are copied only when they are not
	''' NULL, so a NULL column leaves the info's property at its default instead of the value
	''' produced by the typed getter.
	''' </summary>
	Public Function GetInfoData() As SolicitacaoAprovacaoPlanejamentoInfo

		Dim objSolicitacaoAprovacaoPlanejamentoInfo As New SolicitacaoAprovacaoPlanejamentoInfo()
		
		' The guard fails when the view is at EOF or BOF, that is, when there is no current
		' row. Such a view therefore returns a new info with all properties at their
		' defaults.
		If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
			
			' Num_sap and the other required columns are copied without a NULL check, matching
			' what ValidaDadosNotNull demands on the write path.
			objSolicitacaoAprovacaoPlanejamentoInfo.Num_sap = Num_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.Empresa_sap = Empresa_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.Obra_sap = Obra_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.Origem_sap = Origem_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.StatusAprovacao_sap = StatusAprovacao_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.ValorImpactoCustoObra_sap = ValorImpactoCustoObra_sap
			If Not IsColumnNull("Observacao_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.Observacao_sap = Observacao_sap
			End If
			objSolicitacaoAprovacaoPlanejamentoInfo.UsrCad_sap = UsrCad_sap
			objSolicitacaoAprovacaoPlanejamentoInfo.DataCad_sap = DataCad_sap
			If Not IsColumnNull("UsrAprov_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.UsrAprov_sap = UsrAprov_sap
			End If
			If Not IsColumnNull("DataAprovacao_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.DataAprovacao_sap = DataAprovacao_sap
			End If
			If Not IsColumnNull("NumCot_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.NumCot_sap = NumCot_sap
			End If
			If Not IsColumnNull("NumSimu_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.NumSimu_sap = NumSimu_sap
			End If
			If Not IsColumnNull("CodForn_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.CodForn_sap = CodForn_sap
			End If
			If Not IsColumnNull("Anexo_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.Anexo_sap = Anexo_sap
			End If
			If Not IsColumnNull("Justificativa_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.Justificativa_sap = Justificativa_sap
			End If
			If Not IsColumnNull("NumContrato_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.NumContrato_sap = NumContrato_sap
			End If
			If Not IsColumnNull("NumProc_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.NumProc_sap = NumProc_sap
			End If
			If Not IsColumnNull("NumParc_sap") Then
				objSolicitacaoAprovacaoPlanejamentoInfo.NumParc_sap = NumParc_sap
			End If
		End If

		Return objSolicitacaoAprovacaoPlanejamentoInfo
		
	End Function

End Class
