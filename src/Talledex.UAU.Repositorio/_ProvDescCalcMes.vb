' Maps rows of the table named by QuerySource to an entity with typed and string-form properties
' for fifteen columns, whose composite key is NumCapRH_PDCM, DataFolha_PDCM and CodProvDesc_PDCM.
' Nested Parameters, ColumnNames and MyFields give the per-column parameter factories, name
' constants and field slots that the rest of the class is built on. Where, Aggregate and Joins are
' created lazily, kept for the entity's lifetime, and register conditions on the base Query
' object. The insert, update and delete commands are all derived from one parameter list, so its
' order governs the generated SQL. AddNew, Insert and Alter validate a ProvDescCalcMesInfo first,
' and Delete also removes the matching loaded row.
#Region "Using directives..."
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text


Imports UAUADODB
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Base entity for the table. Every SQL string, where parameter and aggregate parameter built here
''' takes its table name from Me.QuerySource. The one exception is the tear-off join conditions,
''' which name ProvDescCalcMes literally. If either name changes, both must still agree.
''' </summary>
Public MustInherit Class _ProvDescCalcMes
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource is set before anything can load or build a command. LoadAll,
		''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the Where tear-offs all read
		''' it, so changing this value retargets every statement generated by the class.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "ProvDescCalcMes"
		End Sub

#Region " OnAdd "
		''' <summary>
		''' The parameterless override only forwards to the base class. The overload that takes a
		''' ProvDescCalcMesInfo, near the end of the class, does the validation, the duplicate-key
		''' check and the copying of values.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
			
		End Sub	
#End Region
		
#Region " Properties"
		
	''' <Summary>Metodo LoadAll
	''' </Summary>
	Public Function LoadAll() As Boolean
		
		' No filter values are needed, so a Nothing dictionary is passed and the whole table is
		' read. Unlike the other statements in this class, the table name is not bracketed here,
		' and no parameter declaration text is put in front of the SELECT.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function


		''' <summary>
		''' The arguments arrive as CodProvDesc, DataFolha, NumCapRH. The dictionary below is filled
		''' as NumCapRH, DataFolha, CodProvDesc, which is the same order used by CreateParameters
		''' and GetDeleteCommand. The Boolean is whatever LoadFromSql returns, so callers should
		''' check it, and RowCount, rather than assume a row was found.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_PDCM As Int16, ByVal DataFolha_PDCM As DateTime, ByVal NumCapRH_PDCM As Int32) As Boolean
		

		Dim params As ListDictionary = New ListDictionary()
		Dim where As String = ""
		' Each entry is keyed by a Parameter freshly built by the Parameters class and holds the
		' argument as its value. CriaDeclaracaoParametros then turns the whole dictionary into the
		' text that is placed in front of the SELECT.
		params.Add(_ProvDescCalcMes.Parameters.NumCapRH_PDCM, NumCapRH_PDCM)
		params.Add(_ProvDescCalcMes.Parameters.DataFolha_PDCM, DataFolha_PDCM)
		params.Add(_ProvDescCalcMes.Parameters.CodProvDesc_PDCM, CodProvDesc_PDCM)
		Dim stringParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point where is still the empty string, so this line ends the text with "WHERE "
		' and nothing after it. The key predicate from GetWherePrimaryKey is appended only in the
		' LoadFromSql call below. If the assignment were moved above this line, the predicate
		' would appear twice.
		stringParameters &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(stringParameters & where, params, CommandTypeEnum.adCmdText)

	End Function

	#Region " ColumnNamesCOM "
	''' <summary>
	''' Esta é a função COM de campos, os nomes nela descritos não poderão ser modificados 
	''' porque isso definirá o nome destes campos para qualquer camada que a consuma, inclusive
	''' programas VB6 via COM interop.
	''' </summary>
	Public Function ColumnNamesCOM() As ProvDescCalcMesColumnNames
		' A Static local in an instance method is kept per object. Each entity therefore builds
		' its ProvDescCalcMesColumnNames on the first call and returns that same object on later
		' calls.
		Static objColumnNames As ProvDescCalcMesColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ProvDescCalcMesColumnNames()
		End If
		Return objColumnNames
	End Function

		''' <summary>
		''' This class is visible to COM clients. Each property returns its literal name, and those
		''' names match the constants in ColumnNames. Renaming a column means updating this class,
		''' ColumnNames, Parameters, MyFields, the typed and s_ properties, and the literals in
		''' GetInfoData.
		''' </summary>
		<ComClass()> _
    Public Class ProvDescCalcMesColumnNames
		Public ReadOnly Property NumCapRH_PDCM() As String
		Get
			Return "NumCapRH_PDCM"
		End Get
		End Property
		Public ReadOnly Property DataFolha_PDCM() As String
		Get
			Return "DataFolha_PDCM"
		End Get
		End Property
		Public ReadOnly Property CodProvDesc_PDCM() As String
		Get
			Return "CodProvDesc_PDCM"
		End Get
		End Property
		Public ReadOnly Property CredDeb_PDCM() As String
		Get
			Return "CredDeb_PDCM"
		End Get
		End Property
		Public ReadOnly Property Valor_PDCM() As String
		Get
			Return "Valor_PDCM"
		End Get
		End Property
		Public ReadOnly Property Qtde_PDCM() As String
		Get
			Return "Qtde_PDCM"
		End Get
		End Property
		Public ReadOnly Property DataPgto_PDCM() As String
		Get
			Return "DataPgto_PDCM"
		End Get
		End Property
		Public ReadOnly Property TipoCalc_PDCM() As String
		Get
			Return "TipoCalc_PDCM"
		End Get
		End Property
		Public ReadOnly Property UsrCad_PDCM() As String
		Get
			Return "UsrCad_PDCM"
		End Get
		End Property
		Public ReadOnly Property DataCad_PDCM() As String
		Get
			Return "DataCad_PDCM"
		End Get
		End Property
		Public ReadOnly Property Cap_PDCM() As String
		Get
			Return "Cap_PDCM"
		End Get
		End Property
		Public ReadOnly Property Retencao_PDCM() As String
		Get
			Return "Retencao_PDCM"
		End Get
		End Property
		Public ReadOnly Property NumProc_PDCM() As String
		Get
			Return "NumProc_PDCM"
		End Get
		End Property
		Public ReadOnly Property CodESocial_PDCM() As String
		Get
			Return "CodESocial_PDCM"
		End Get
		End Property
		Public ReadOnly Property ValorIntegral_PDCM() As String
		Get
			Return "ValorIntegral_PDCM"
		End Get
		End Property
	End Class
	#End Region	


	#Region " Shortcuts "
	''' <summary>
	''' These are the parameter factories used by LoadByPrimaryKey, the commands, Where, Aggregate
	''' and the join conditions. Each getter calls CriaADODBAParameter again instead of caching. A
	''' parameter's name is the column name with an @ prefix. GetInsertCommand and AddJoinCondition
	''' strip the @ to get the column name back, so the two names must match apart from that prefix.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property NumCapRH_PDCM() As Parameter
			Get
				' Integer, date and bit columns pass 0 as the size. The varchar columns pass their
				' length: 1 for CredDeb_PDCM and TipoCalc_PDCM, 8 for UsrCad_PDCM, and 30 for
				' Cap_PDCM and CodESocial_PDCM.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDCM", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFolha_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDCM", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDCM", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CredDeb_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PDCM", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_PDCM() As Parameter
			Get
				' The floating-point columns Valor_PDCM, Qtde_PDCM and ValorIntegral_PDCM use a
				' different overload. It takes the ADODB DataTypeEnum value adDouble followed by
				' two numbers, 18 and 6, instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDCM", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PDCM", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_PDCM", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoCalc_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCalc_PDCM", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDCM", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_PDCM", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_PDCM", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Retencao_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PDCM", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PDCM", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodESocial_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDCM", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property ValorIntegral_PDCM() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorIntegral_PDCM", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	End Class

	''' <summary>
	''' These are compile-time constants holding the same names. The s_ properties,
	''' GetPrimaryKeyFields and the Where and Aggregate tear-offs use them. GetInfoData and the join
	''' tear-offs spell the names as literals instead, so a rename must also reach those places.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
        Public Const NumCapRH_PDCM As String = "NumCapRH_PDCM"
        Public Const DataFolha_PDCM As String = "DataFolha_PDCM"
        Public Const CodProvDesc_PDCM As String = "CodProvDesc_PDCM"
        Public Const CredDeb_PDCM As String = "CredDeb_PDCM"
        Public Const Valor_PDCM As String = "Valor_PDCM"
        Public Const Qtde_PDCM As String = "Qtde_PDCM"
        Public Const DataPgto_PDCM As String = "DataPgto_PDCM"
        Public Const TipoCalc_PDCM As String = "TipoCalc_PDCM"
        Public Const UsrCad_PDCM As String = "UsrCad_PDCM"
        Public Const DataCad_PDCM As String = "DataCad_PDCM"
        Public Const Cap_PDCM As String = "Cap_PDCM"
        Public Const Retencao_PDCM As String = "Retencao_PDCM"
        Public Const NumProc_PDCM As String = "NumProc_PDCM"
        Public Const CodESocial_PDCM As String = "CodESocial_PDCM"
        Public Const ValorIntegral_PDCM As String = "ValorIntegral_PDCM"

	End Class

	''' <summary>
	''' MyFields has one Field slot per column. Every typed and s_ accessor passes the slot,
	''' together with the column name, to the base GetField. A single instance lives in the fields
	''' member declared near the end of the class.
	''' </summary>
	Private Class MyFields
		Public Property NumCapRH_PDCM As Field
		Public Property DataFolha_PDCM As Field
		Public Property CodProvDesc_PDCM As Field
		Public Property CredDeb_PDCM As Field
		Public Property Valor_PDCM As Field
		Public Property Qtde_PDCM As Field
		Public Property DataPgto_PDCM As Field
		Public Property TipoCalc_PDCM As Field
		Public Property UsrCad_PDCM As Field
		Public Property DataCad_PDCM As Field
		Public Property Cap_PDCM As Field
		Public Property Retencao_PDCM As Field
		Public Property NumProc_PDCM As Field
		Public Property CodESocial_PDCM As Field
		Public Property ValorIntegral_PDCM As Field
	End Class
	#End Region	

	''' <summary>Gets the content of the column NumCapRH_PDCM in the database.
	''' </summary>
	Public Overridable Property NumCapRH_PDCM() As Int32
		Get
			' Typed accessors go through GetField and the base Get and Set helpers for the
			' column's type. A caller that must distinguish null from a stored value should use
			' IsColumnNull or the matching s_ property, which reads null as an empty string.
			Return GetInteger(GetField(fields.NumCapRH_PDCM, "NumCapRH_PDCM"))
		End Get
		Set(ByVal Value As Int32)		
			SetInteger(GetField(fields.NumCapRH_PDCM, "NumCapRH_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column DataFolha_PDCM in the database.
	''' </summary>
	Public Overridable Property DataFolha_PDCM() As DateTime
		Get
			Return GetDateTime(GetField(fields.DataFolha_PDCM, "DataFolha_PDCM"))
		End Get
		Set(ByVal Value As DateTime)		
			SetDateTime(GetField(fields.DataFolha_PDCM, "DataFolha_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column CodProvDesc_PDCM in the database.
	''' </summary>
	Public Overridable Property CodProvDesc_PDCM() As Int16
		Get
			' CodProvDesc_PDCM is the only Int16 column. That matches its SmallInt parameter and
			' the Int16 argument taken by LoadByPrimaryKey and both Delete overloads.
			Return GetShort(GetField(fields.CodProvDesc_PDCM, "CodProvDesc_PDCM"))
		End Get
		Set(ByVal Value As Int16)		
			SetShort(GetField(fields.CodProvDesc_PDCM, "CodProvDesc_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column CredDeb_PDCM in the database.
	''' </summary>
	Public Overridable Property CredDeb_PDCM() As string
		Get
			Return GetString(GetField(fields.CredDeb_PDCM, "CredDeb_PDCM"))
		End Get
		Set(ByVal Value As string)		
			SetString(GetField(fields.CredDeb_PDCM, "CredDeb_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column Valor_PDCM in the database.
	''' </summary>
	Public Overridable Property Valor_PDCM() As Double
		Get
			Return GetDouble(GetField(fields.Valor_PDCM, "Valor_PDCM"))
		End Get
		Set(ByVal Value As Double)		
			SetDouble(GetField(fields.Valor_PDCM, "Valor_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column Qtde_PDCM in the database.
	''' </summary>
	Public Overridable Property Qtde_PDCM() As Double
		Get
			Return GetDouble(GetField(fields.Qtde_PDCM, "Qtde_PDCM"))
		End Get
		Set(ByVal Value As Double)		
			SetDouble(GetField(fields.Qtde_PDCM, "Qtde_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column DataPgto_PDCM in the database.
	''' </summary>
	Public Overridable Property DataPgto_PDCM() As DateTime
		Get
			Return GetDateTime(GetField(fields.DataPgto_PDCM, "DataPgto_PDCM"))
		End Get
		Set(ByVal Value As DateTime)		
			SetDateTime(GetField(fields.DataPgto_PDCM, "DataPgto_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column TipoCalc_PDCM in the database.
	''' </summary>
	Public Overridable Property TipoCalc_PDCM() As string
		Get
			Return GetString(GetField(fields.TipoCalc_PDCM, "TipoCalc_PDCM"))
		End Get
		Set(ByVal Value As string)		
			SetString(GetField(fields.TipoCalc_PDCM, "TipoCalc_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column UsrCad_PDCM in the database.
	''' </summary>
	Public Overridable Property UsrCad_PDCM() As string
		Get
			Return GetString(GetField(fields.UsrCad_PDCM, "UsrCad_PDCM"))
		End Get
		Set(ByVal Value As string)		
			SetString(GetField(fields.UsrCad_PDCM, "UsrCad_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column DataCad_PDCM in the database.
	''' </summary>
	Public Overridable Property DataCad_PDCM() As DateTime
		Get
			Return GetDateTime(GetField(fields.DataCad_PDCM, "DataCad_PDCM"))
		End Get
		Set(ByVal Value As DateTime)		
			SetDateTime(GetField(fields.DataCad_PDCM, "DataCad_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column Cap_PDCM in the database.
	''' </summary>
	Public Overridable Property Cap_PDCM() As string
		Get
			Return GetString(GetField(fields.Cap_PDCM, "Cap_PDCM"))
		End Get
		Set(ByVal Value As string)		
			SetString(GetField(fields.Cap_PDCM, "Cap_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column Retencao_PDCM in the database.
	''' </summary>
	Public Overridable Property Retencao_PDCM() As boolean
		Get
			' Retencao_PDCM is the only Boolean column. AddNew and GetInfoData copy it without the
			' null test they apply to every other non-key column.
			Return GetBoolean(GetField(fields.Retencao_PDCM, "Retencao_PDCM"))
		End Get
		Set(ByVal Value As boolean)		
			SetBoolean(GetField(fields.Retencao_PDCM, "Retencao_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column NumProc_PDCM in the database.
	''' </summary>
	Public Overridable Property NumProc_PDCM() As Int32
		Get
			Return GetInteger(GetField(fields.NumProc_PDCM, "NumProc_PDCM"))
		End Get
		Set(ByVal Value As Int32)		
			SetInteger(GetField(fields.NumProc_PDCM, "NumProc_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column CodESocial_PDCM in the database.
	''' </summary>
	Public Overridable Property CodESocial_PDCM() As string
		Get
			Return GetString(GetField(fields.CodESocial_PDCM, "CodESocial_PDCM"))
		End Get
		Set(ByVal Value As string)		
			SetString(GetField(fields.CodESocial_PDCM, "CodESocial_PDCM"), Value)						
		End Set		
	End Property

	''' <summary>Gets the content of the column ValorIntegral_PDCM in the database.
	''' </summary>
	Public Overridable Property ValorIntegral_PDCM() As Double
		Get
			Return GetDouble(GetField(fields.ValorIntegral_PDCM, "ValorIntegral_PDCM"))
		End Get
		Set(ByVal Value As Double)		
			SetDouble(GetField(fields.ValorIntegral_PDCM, "ValorIntegral_PDCM"), Value)						
		End Set		
	End Property


		''' <summary>Gets the content of the column NumCapRH_PDCM in the database.
		''' </summary>
		Public Overridable Property s_NumCapRH_PDCM() As String
			Get
				' This is the string form of the column. A null column reads as String.Empty;
				' otherwise the base helper formats the stored value. Empty text therefore
				' round-trips to null: reading a null NumCapRH_PDCM gives an empty string, and
				' writing that back calls SetColumnNull again.
				If Me.IsColumnNull(ColumnNames.NumCapRH_PDCM) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumCapRH_PDCM, "NumCapRH_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also nulls the column. Any other text is converted by SetIntegerAsString and
				' then stored through the typed property, so the typed setter runs as well.
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.NumCapRH_PDCM)
				Else
					Me.NumCapRH_PDCM = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column DataFolha_PDCM in the database.
		''' </summary>
		Public Overridable Property s_DataFolha_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataFolha_PDCM) Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataFolha_PDCM, "DataFolha_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.DataFolha_PDCM)
				Else
					' Non-empty text is converted by SetDateTimeAsString before it reaches the
					' typed DataFolha_PDCM setter. Any error from that conversion surfaces from
					' this setter, and the column keeps its previous value.
					Me.DataFolha_PDCM = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column CodProvDesc_PDCM in the database.
		''' </summary>
		Public Overridable Property s_CodProvDesc_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.CodProvDesc_PDCM) Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(fields.CodProvDesc_PDCM, "CodProvDesc_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					' A key column can be set to null here. The ValidaDadosNotNull check applies
					' only to an Info object passed to AddNew, Insert or Alter, not to values
					' written through these properties.
					SetColumnNull(ColumnNames.CodProvDesc_PDCM)
				Else
					Me.CodProvDesc_PDCM = SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column CredDeb_PDCM in the database.
		''' </summary>
		Public Overridable Property s_CredDeb_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.CredDeb_PDCM) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.CredDeb_PDCM, "CredDeb_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.CredDeb_PDCM)
				Else
					' String columns still pass through SetStringAsString before the typed setter.
					' This keeps every s_ setter in the same shape whatever the column type: empty
					' means null, anything else means convert and store.
					Me.CredDeb_PDCM = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column Valor_PDCM in the database.
		''' </summary>
		Public Overridable Property s_Valor_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.Valor_PDCM) Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(fields.Valor_PDCM, "Valor_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Valor_PDCM)
				Else
					' Text for the double columns, Valor_PDCM, Qtde_PDCM and ValorIntegral_PDCM,
					' is converted by SetDoubleAsString before it is stored.
					Me.Valor_PDCM = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column Qtde_PDCM in the database.
		''' </summary>
		Public Overridable Property s_Qtde_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.Qtde_PDCM) Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(fields.Qtde_PDCM, "Qtde_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Qtde_PDCM)
				Else
					Me.Qtde_PDCM = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column DataPgto_PDCM in the database.
		''' </summary>
		Public Overridable Property s_DataPgto_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataPgto_PDCM) Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataPgto_PDCM, "DataPgto_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.DataPgto_PDCM)
				Else
					' DataPgto_PDCM and DataCad_PDCM follow the same rule as DataFolha_PDCM. Empty
					' text nulls the column, and anything else must convert to a date.
					Me.DataPgto_PDCM = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column TipoCalc_PDCM in the database.
		''' </summary>
		Public Overridable Property s_TipoCalc_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoCalc_PDCM) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.TipoCalc_PDCM, "TipoCalc_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.TipoCalc_PDCM)
				Else
					Me.TipoCalc_PDCM = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column UsrCad_PDCM in the database.
		''' </summary>
		Public Overridable Property s_UsrCad_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_PDCM) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.UsrCad_PDCM, "UsrCad_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.UsrCad_PDCM)
				Else
					Me.UsrCad_PDCM = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column DataCad_PDCM in the database.
		''' </summary>
		Public Overridable Property s_DataCad_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_PDCM) Then
					Return String.Empty
				Else
					Return GetDateTimeAsString(GetField(fields.DataCad_PDCM, "DataCad_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.DataCad_PDCM)
				Else
					Me.DataCad_PDCM = SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column Cap_PDCM in the database.
		''' </summary>
		Public Overridable Property s_Cap_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.Cap_PDCM) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.Cap_PDCM, "Cap_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Cap_PDCM)
				Else
					Me.Cap_PDCM = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column Retencao_PDCM in the database.
		''' </summary>
		Public Overridable Property s_Retencao_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.Retencao_PDCM) Then
					Return String.Empty
				Else
					Return GetBooleanAsString(GetField(fields.Retencao_PDCM, "Retencao_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Retencao_PDCM)
				Else
					' Text for the bit column is converted by SetBooleanAsString, and empty text
					' nulls it. AddNew and GetInfoData, however, copy Retencao_PDCM without
					' checking for null.
					Me.Retencao_PDCM = SetBooleanAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column NumProc_PDCM in the database.
		''' </summary>
		Public Overridable Property s_NumProc_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumProc_PDCM) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(fields.NumProc_PDCM, "NumProc_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.NumProc_PDCM)
				Else
					Me.NumProc_PDCM = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column CodESocial_PDCM in the database.
		''' </summary>
		Public Overridable Property s_CodESocial_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.CodESocial_PDCM) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(fields.CodESocial_PDCM, "CodESocial_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.CodESocial_PDCM)
				Else
					Me.CodESocial_PDCM = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>Gets the content of the column ValorIntegral_PDCM in the database.
		''' </summary>
		Public Overridable Property s_ValorIntegral_PDCM() As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorIntegral_PDCM) Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(fields.ValorIntegral_PDCM, "ValorIntegral_PDCM"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.ValorIntegral_PDCM)
				Else
					Me.ValorIntegral_PDCM = SetDoubleAsString(Value)
				End If
			End Set
		End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created on first access and kept for the entity's lifetime. The
    ''' WhereParameters cached inside it therefore persist from one query to the next until
    ''' WhereClauseReset is called.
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
	''' There are two ways to add a condition. A property on this class returns one cached
	''' WhereParameter per column and registers it with the entity's Query only on the first read. A
	''' TearOff property registers a new parameter on every read. Use the TearOff form to put two
	''' conditions on one column, such as a lower and an upper bound on DataFolha_PDCM.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        ''' <summary>
        ''' The tear-off object is built on first use and then shared. Each of its properties still
        ''' creates and registers a new parameter every time it is read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every getter here has a side effect. Reading TearOff.Valor_PDCM twice adds two Equal
        ''' parameters on Valor_PDCM to the query, each registered under the entity's QuerySource.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property NumCapRH_PDCM() As WhereParameter
                Get
                    ' The column name constant and a freshly built Parameter go into the
                    ' WhereParameter, with Equal as the operand. It is registered with the
                    ' entity's Query before it is returned, so the caller gets an object the query
                    ' already holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PDCM, Parameters.NumCapRH_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataFolha_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PDCM, Parameters.DataFolha_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodProvDesc_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDCM, Parameters.CodProvDesc_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CredDeb_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_PDCM, Parameters.CredDeb_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Valor_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PDCM, Parameters.Valor_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Qtde_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_PDCM, Parameters.Qtde_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataPgto_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_PDCM, Parameters.DataPgto_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoCalc_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCalc_PDCM, Parameters.TipoCalc_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PDCM, Parameters.UsrCad_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_PDCM, Parameters.DataCad_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Cap_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_PDCM, Parameters.Cap_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Retencao_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PDCM, Parameters.Retencao_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumProc_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_PDCM, Parameters.NumProc_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodESocial_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_PDCM, Parameters.CodESocial_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ValorIntegral_PDCM() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIntegral_PDCM, Parameters.ValorIntegral_PDCM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This is a reference back to the owning clause. Because the class is nested, it can
            ''' read the clause's private _entity to reach Query and QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class

		''' <summary>
		''' The first read goes through the tear-off, which registers the parameter. Later reads
		''' return that same object and register nothing more, so repeated statements that configure
		''' the property all act on one condition.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDCM() As WhereParameter 
			Get
				If _NumCapRH_PDCM_W Is Nothing Then
					_NumCapRH_PDCM_W = TearOff.NumCapRH_PDCM
				End If
				Return _NumCapRH_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDCM() As WhereParameter 
			Get
				If _DataFolha_PDCM_W Is Nothing Then
					_DataFolha_PDCM_W = TearOff.DataFolha_PDCM
				End If
				Return _DataFolha_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDCM() As WhereParameter 
			Get
				If _CodProvDesc_PDCM_W Is Nothing Then
					_CodProvDesc_PDCM_W = TearOff.CodProvDesc_PDCM
				End If
				Return _CodProvDesc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDCM() As WhereParameter 
			Get
				If _CredDeb_PDCM_W Is Nothing Then
					_CredDeb_PDCM_W = TearOff.CredDeb_PDCM
				End If
				Return _CredDeb_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Valor_PDCM() As WhereParameter 
			Get
				If _Valor_PDCM_W Is Nothing Then
					_Valor_PDCM_W = TearOff.Valor_PDCM
				End If
				Return _Valor_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PDCM() As WhereParameter 
			Get
				If _Qtde_PDCM_W Is Nothing Then
					_Qtde_PDCM_W = TearOff.Qtde_PDCM
				End If
				Return _Qtde_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDCM() As WhereParameter 
			Get
				If _DataPgto_PDCM_W Is Nothing Then
					_DataPgto_PDCM_W = TearOff.DataPgto_PDCM
				End If
				Return _DataPgto_PDCM_W
			End Get
		End Property

		Public ReadOnly Property TipoCalc_PDCM() As WhereParameter 
			Get
				If _TipoCalc_PDCM_W Is Nothing Then
					_TipoCalc_PDCM_W = TearOff.TipoCalc_PDCM
				End If
				Return _TipoCalc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDCM() As WhereParameter 
			Get
				If _UsrCad_PDCM_W Is Nothing Then
					_UsrCad_PDCM_W = TearOff.UsrCad_PDCM
				End If
				Return _UsrCad_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataCad_PDCM() As WhereParameter 
			Get
				If _DataCad_PDCM_W Is Nothing Then
					_DataCad_PDCM_W = TearOff.DataCad_PDCM
				End If
				Return _DataCad_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDCM() As WhereParameter 
			Get
				If _Cap_PDCM_W Is Nothing Then
					_Cap_PDCM_W = TearOff.Cap_PDCM
				End If
				Return _Cap_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDCM() As WhereParameter 
			Get
				If _Retencao_PDCM_W Is Nothing Then
					_Retencao_PDCM_W = TearOff.Retencao_PDCM
				End If
				Return _Retencao_PDCM_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PDCM() As WhereParameter 
			Get
				If _NumProc_PDCM_W Is Nothing Then
					_NumProc_PDCM_W = TearOff.NumProc_PDCM
				End If
				Return _NumProc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDCM() As WhereParameter 
			Get
				If _CodESocial_PDCM_W Is Nothing Then
					_CodESocial_PDCM_W = TearOff.CodESocial_PDCM
				End If
				Return _CodESocial_PDCM_W
			End Get
		End Property

		Public ReadOnly Property ValorIntegral_PDCM() As WhereParameter 
			Get
				If _ValorIntegral_PDCM_W Is Nothing Then
					_ValorIntegral_PDCM_W = TearOff.ValorIntegral_PDCM
				End If
				Return _ValorIntegral_PDCM_W
			End Get
		End Property

		''' <summary>
		''' These are the cache slots for the properties above. All of them start as Nothing and are
		''' cleared together by WhereClauseReset.
		''' </summary>
		Private _NumCapRH_PDCM_W As WhereParameter = Nothing
		Private _DataFolha_PDCM_W As WhereParameter = Nothing
		Private _CodProvDesc_PDCM_W As WhereParameter = Nothing
		Private _CredDeb_PDCM_W As WhereParameter = Nothing
		Private _Valor_PDCM_W As WhereParameter = Nothing
		Private _Qtde_PDCM_W As WhereParameter = Nothing
		Private _DataPgto_PDCM_W As WhereParameter = Nothing
		Private _TipoCalc_PDCM_W As WhereParameter = Nothing
		Private _UsrCad_PDCM_W As WhereParameter = Nothing
		Private _DataCad_PDCM_W As WhereParameter = Nothing
		Private _Cap_PDCM_W As WhereParameter = Nothing
		Private _Retencao_PDCM_W As WhereParameter = Nothing
		Private _NumProc_PDCM_W As WhereParameter = Nothing
		Private _CodESocial_PDCM_W As WhereParameter = Nothing
		Private _ValorIntegral_PDCM_W As WhereParameter = Nothing

			''' <summary>
			''' Both steps are needed. Clearing only the slots would leave the old parameters in the
			''' Query, and the next read would add new ones beside them. Flushing only the Query
			''' would leave the properties returning parameters the Query no longer holds.
			''' Parameters obtained through TearOff have no slot; the flush removes them from the
			''' Query.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumCapRH_PDCM_W = Nothing
			_DataFolha_PDCM_W = Nothing
			_CodProvDesc_PDCM_W = Nothing
			_CredDeb_PDCM_W = Nothing
			_Valor_PDCM_W = Nothing
			_Qtde_PDCM_W = Nothing
			_DataPgto_PDCM_W = Nothing
			_TipoCalc_PDCM_W = Nothing
			_UsrCad_PDCM_W = Nothing
			_DataCad_PDCM_W = Nothing
			_Cap_PDCM_W = Nothing
			_Retencao_PDCM_W = Nothing
			_NumProc_PDCM_W = Nothing
			_CodESocial_PDCM_W = Nothing
			_ValorIntegral_PDCM_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' This is the entity whose Query receives the parameters. It is fixed at construction, and
		''' the Where property always passes Me.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    Private _whereClause As WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate uses the same lazy single instance as Where, so cached aggregate parameters last
    ''' until AggregateClauseReset is called.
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
	''' This clause mirrors WhereClause for aggregates. Cached properties register one
	''' AggregateParameter per column, once. TearOff properties register one on every read. Unlike
	''' where parameters, these go to Query.AddAggregateParameter without the QuerySource and
	''' without an operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property NumCapRH_PDCM() As AggregateParameter
                Get
                    ' The local is named where but holds an AggregateParameter. It is built from
                    ' the column name constant and a freshly built Parameter, then registered with
                    ' the Query before it is returned.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PDCM, Parameters.NumCapRH_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property DataFolha_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PDCM, Parameters.DataFolha_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property CodProvDesc_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDCM, Parameters.CodProvDesc_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property CredDeb_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_PDCM, Parameters.CredDeb_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property Valor_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PDCM, Parameters.Valor_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property Qtde_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_PDCM, Parameters.Qtde_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property DataPgto_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_PDCM, Parameters.DataPgto_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property TipoCalc_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCalc_PDCM, Parameters.TipoCalc_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property UsrCad_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PDCM, Parameters.UsrCad_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property DataCad_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_PDCM, Parameters.DataCad_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property Cap_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_PDCM, Parameters.Cap_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property Retencao_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PDCM, Parameters.Retencao_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property NumProc_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PDCM, Parameters.NumProc_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property CodESocial_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_PDCM, Parameters.CodESocial_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                 End Get
            End Property
            Public ReadOnly Property ValorIntegral_PDCM() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIntegral_PDCM, Parameters.ValorIntegral_PDCM)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

		''' <summary>
		''' As with the where properties, only the first read registers the parameter. Later reads
		''' return the cached object without touching the Query.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDCM() As AggregateParameter
			Get
				If _NumCapRH_PDCM_W Is Nothing Then
					_NumCapRH_PDCM_W = TearOff.NumCapRH_PDCM
				End If
				Return _NumCapRH_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDCM() As AggregateParameter
			Get
				If _DataFolha_PDCM_W Is Nothing Then
					_DataFolha_PDCM_W = TearOff.DataFolha_PDCM
				End If
				Return _DataFolha_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDCM() As AggregateParameter
			Get
				If _CodProvDesc_PDCM_W Is Nothing Then
					_CodProvDesc_PDCM_W = TearOff.CodProvDesc_PDCM
				End If
				Return _CodProvDesc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDCM() As AggregateParameter
			Get
				If _CredDeb_PDCM_W Is Nothing Then
					_CredDeb_PDCM_W = TearOff.CredDeb_PDCM
				End If
				Return _CredDeb_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Valor_PDCM() As AggregateParameter
			Get
				If _Valor_PDCM_W Is Nothing Then
					_Valor_PDCM_W = TearOff.Valor_PDCM
				End If
				Return _Valor_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PDCM() As AggregateParameter
			Get
				If _Qtde_PDCM_W Is Nothing Then
					_Qtde_PDCM_W = TearOff.Qtde_PDCM
				End If
				Return _Qtde_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDCM() As AggregateParameter
			Get
				If _DataPgto_PDCM_W Is Nothing Then
					_DataPgto_PDCM_W = TearOff.DataPgto_PDCM
				End If
				Return _DataPgto_PDCM_W
			End Get
		End Property

		Public ReadOnly Property TipoCalc_PDCM() As AggregateParameter
			Get
				If _TipoCalc_PDCM_W Is Nothing Then
					_TipoCalc_PDCM_W = TearOff.TipoCalc_PDCM
				End If
				Return _TipoCalc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDCM() As AggregateParameter
			Get
				If _UsrCad_PDCM_W Is Nothing Then
					_UsrCad_PDCM_W = TearOff.UsrCad_PDCM
				End If
				Return _UsrCad_PDCM_W
			End Get
		End Property

		Public ReadOnly Property DataCad_PDCM() As AggregateParameter
			Get
				If _DataCad_PDCM_W Is Nothing Then
					_DataCad_PDCM_W = TearOff.DataCad_PDCM
				End If
				Return _DataCad_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDCM() As AggregateParameter
			Get
				If _Cap_PDCM_W Is Nothing Then
					_Cap_PDCM_W = TearOff.Cap_PDCM
				End If
				Return _Cap_PDCM_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDCM() As AggregateParameter
			Get
				If _Retencao_PDCM_W Is Nothing Then
					_Retencao_PDCM_W = TearOff.Retencao_PDCM
				End If
				Return _Retencao_PDCM_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PDCM() As AggregateParameter
			Get
				If _NumProc_PDCM_W Is Nothing Then
					_NumProc_PDCM_W = TearOff.NumProc_PDCM
				End If
				Return _NumProc_PDCM_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDCM() As AggregateParameter
			Get
				If _CodESocial_PDCM_W Is Nothing Then
					_CodESocial_PDCM_W = TearOff.CodESocial_PDCM
				End If
				Return _CodESocial_PDCM_W
			End Get
		End Property

		Public ReadOnly Property ValorIntegral_PDCM() As AggregateParameter
			Get
				If _ValorIntegral_PDCM_W Is Nothing Then
					_ValorIntegral_PDCM_W = TearOff.ValorIntegral_PDCM
				End If
				Return _ValorIntegral_PDCM_W
			End Get
		End Property


		''' <summary>
		''' These slots reuse the _W suffix from the where clause, but they belong to
		''' AggregateClause. They are separate from the WhereClause slots that have the same names.
		''' </summary>
		Private _NumCapRH_PDCM_W As AggregateParameter = Nothing
		Private _DataFolha_PDCM_W As AggregateParameter = Nothing
		Private _CodProvDesc_PDCM_W As AggregateParameter = Nothing
		Private _CredDeb_PDCM_W As AggregateParameter = Nothing
		Private _Valor_PDCM_W As AggregateParameter = Nothing
		Private _Qtde_PDCM_W As AggregateParameter = Nothing
		Private _DataPgto_PDCM_W As AggregateParameter = Nothing
		Private _TipoCalc_PDCM_W As AggregateParameter = Nothing
		Private _UsrCad_PDCM_W As AggregateParameter = Nothing
		Private _DataCad_PDCM_W As AggregateParameter = Nothing
		Private _Cap_PDCM_W As AggregateParameter = Nothing
		Private _Retencao_PDCM_W As AggregateParameter = Nothing
		Private _NumProc_PDCM_W As AggregateParameter = Nothing
		Private _CodESocial_PDCM_W As AggregateParameter = Nothing
		Private _ValorIntegral_PDCM_W As AggregateParameter = Nothing

			''' <summary>
			''' This clears the cached aggregate parameters and flushes them from the Query. Where
			''' parameters are left alone, so the two resets can be used independently.
			''' </summary>
			Public Sub AggregateClauseReset()

		_NumCapRH_PDCM_W = Nothing
		_DataFolha_PDCM_W = Nothing
		_CodProvDesc_PDCM_W = Nothing
		_CredDeb_PDCM_W = Nothing
		_Valor_PDCM_W = Nothing
		_Qtde_PDCM_W = Nothing
		_DataPgto_PDCM_W = Nothing
		_TipoCalc_PDCM_W = Nothing
		_UsrCad_PDCM_W = Nothing
		_DataCad_PDCM_W = Nothing
		_Cap_PDCM_W = Nothing
		_Retencao_PDCM_W = Nothing
		_NumProc_PDCM_W = Nothing
		_CodESocial_PDCM_W = Nothing
		_ValorIntegral_PDCM_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    Private _aggregateClause As AggregateClause = Nothing

#End Region	

	''' <summary>
	''' The INSERT is built from the same parameter list the command will run with, so the column
	''' list and the ? markers always line up. Adding a column to CreateParameters is enough to
	''' include it here.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As Command = New Command()
		Dim stringCampos As StringBuilder = New StringBuilder()
		Dim stringParams As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim p As Parameter
		' For each parameter, its name without the @ becomes a bracketed column and a ? marker is
		' added. With the fifteen parameters from CreateParameters, this gives
		' [NumCapRH_PDCM],[DataFolha_PDCM],... and ?,?,..., each list ending in a trailing comma.
		For Each p In  cmd.Parameters
			stringCampos.Append("[")
			stringCampos.Append(p.Name.Replace("@",""))
			stringCampos.Append("],")
			stringParams.Append("?,")			
		Next
		
      	' ToString(0, Length-1) removes the trailing comma from both lists. This requires at least
      	' one parameter: with none, the length argument would be -1 and the call would throw. The
      	' markers are positional, so values bind by their order in cmd.Parameters.
      	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stringCampos.ToString(0,stringCampos.Length-1), stringParams.ToString(0,stringParams.Length-1))

		Return cmd

	End Function
	
	''' <summary>
	''' The update uses the same full parameter list as the insert. The statement text comes from
	''' the base GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' Parameters are appended before GetSQLUpdate is called, so the collection is complete
		' when the text is built. Reversing the two steps would hand it an empty collection.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		return cmd		

	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order NumCapRH, DataFolha, CodProvDesc
	''' that CreateParameters and LoadByPrimaryKey also use.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim where As StringBuilder = New StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumCapRH_PDCM)
		cmd.Parameters.Append(Parameters.DataFolha_PDCM)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDCM)
		' The text built by CriaDeclaracaoParametros from these three parameters comes first.
		' DELETE FROM and the key predicate from GetWherePrimaryKey are then appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " &  Me.GetWherePrimaryKey( )

		Return cmd		

	End Function

	''' <summary>
	''' This is the single source of parameter order for the insert and update. The three key
	''' columns come first, then the remaining columns. Each Append receives the result of a new
	''' factory call.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumCapRH_PDCM)
		cmd.Parameters.Append(Parameters.DataFolha_PDCM)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDCM)
 		cmd.Parameters.Append(Parameters.CredDeb_PDCM)
 		cmd.Parameters.Append(Parameters.Valor_PDCM)
 		cmd.Parameters.Append(Parameters.Qtde_PDCM)
 		cmd.Parameters.Append(Parameters.DataPgto_PDCM)
 		cmd.Parameters.Append(Parameters.TipoCalc_PDCM)
 		cmd.Parameters.Append(Parameters.UsrCad_PDCM)
 		cmd.Parameters.Append(Parameters.DataCad_PDCM)
 		cmd.Parameters.Append(Parameters.Cap_PDCM)
 		cmd.Parameters.Append(Parameters.Retencao_PDCM)
 		cmd.Parameters.Append(Parameters.NumProc_PDCM)
 		cmd.Parameters.Append(Parameters.CodESocial_PDCM)
 		cmd.Parameters.Append(Parameters.ValorIntegral_PDCM)
	End Sub	


	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key names come in the order CodProvDesc, DataFolha, NumCapRH, which differs from the
		' order the parameters are appended. Because this overrides the base member, any base
		' logic that asks for the key fields gets these three names.
		Return New String() {ColumnNames.CodProvDesc_PDCM, ColumnNames.DataFolha_PDCM, ColumnNames.NumCapRH_PDCM}
	End Function
	
	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. For example, with
	''' RowCount 5, Index 2 gives two MoveNext calls and lands on the third row. Index 5 or more
	''' steps four times and leaves the cursor on the last row. Zero or a negative index stays on
	''' the first row.
	''' </summary>
	Public Sub Item(byval Index As Integer)
		
    	' This out-of-range branch must run before the Index <= 0 check so that any index at or
    	' beyond RowCount ends on the last row.
    	If Index >= Me.RowCount Then
    		
    		Me.Rewind
    		
    		' With RowCount 0, any Index of 0 or more lands in this branch. The loop from 0 to -2
    		' then runs no times, so the call just rewinds.
    		For i As Integer = 0 To Me.RowCount -2
    			Me.MoveNext
    		Next
    		
    		Exit Sub
    	End If
    	
    	If Index <= 0 Then 
    		Me.Rewind
    		Exit Sub
    	End If
    
    	Me.Rewind
    	
    	' Index calls to MoveNext from the first row reach zero-based row Index. The earlier
    	' checks guarantee that Index is between 1 and RowCount-1 here.
    	For i As Integer = 0 To Index-1
    		Me.MoveNext
    	Next
	    	
    End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On the first read the proxy is created and passed once to Query.SetJoins. Every later read
	''' returns the same list, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins Is Nothing Then
            	_joins = new JoinsProxy()                
            	MyBase.Query.SetJoins(_joins)
            End If
            Return _joins        
		End Get
	End Property
             
    ''' <summary>
    ''' JoinClause is a thin wrapper over one JoinParameter. JoinsProxy builds a new JoinClause on
    ''' each indexer read, so the cached _J slots and the tear-off belong only to that wrapper. The
    ''' conditions themselves live in the shared JoinParameter and persist across wrappers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
    
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
    
		
		Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns, like conditions, are stored on the JoinParameter and not on this
        ''' wrapper. They therefore remain after the wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(Byval ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears the shared condition dictionary and this wrapper's cache slots together. The
        ''' cached properties then build fresh conditions instead of returning ones no longer in the
        ''' dictionary. Because it is Protected, only JoinClause and derived classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_PDCM_J = Nothing
            _DataFolha_PDCM_J = Nothing
            _CodProvDesc_PDCM_J = Nothing
            _CredDeb_PDCM_J = Nothing
            _Valor_PDCM_J = Nothing
            _Qtde_PDCM_J = Nothing
            _DataPgto_PDCM_J = Nothing
            _TipoCalc_PDCM_J = Nothing
            _UsrCad_PDCM_J = Nothing
            _DataCad_PDCM_J = Nothing
            _Cap_PDCM_J = Nothing
            _Retencao_PDCM_J = Nothing
            _NumProc_PDCM_J = Nothing
            _CodESocial_PDCM_J = Nothing
            _ValorIntegral_PDCM_J = Nothing
        End Sub
        
        ''' <summary>
        ''' If the key is already present, the existing condition is returned. A second call with
        ''' the same column and source therefore adds nothing, and its Operand argument is not
        ''' applied.
        ''' </summary>
        Public Function AddJoinCondition(byVal FromJoinClause as JoinClause, Byval ColumnParameter as Parameter, Optional Byval Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        
        Dim FromAlias as String
        ' Without a source clause, the key is the bare column name: Parameters.Cap_PDCM gives
        ' Cap_PDCM, the same key the tear-off properties use, so both routes share one entry. With
        ' a source clause aliased X, the key becomes [X].[Cap_PDCM].
        If FromJoinClause Is Nothing then
          FromAlias = ColumnParameter.Name.Replace("@", "")
        Else  
          FromAlias =  "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If
        
        Dim ji as JoinCondition
        
        If _joinparameter.JoinConditions.ContainsKey(FromAlias)   then
          ji = _joinparameter.JoinConditions(FromAlias)
        
        Else
          ' New conditions get an empty string as the third argument, and False and two Nothing
          ' values as the last three. The tear-off properties differ in always using Equal and in
          ' passing the table name as the last argument.
          ji = new JoinCondition(FromAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
          _joinparameter.AddJoinCondition(ji)
        End If
        
        return ji
        
     End Function
     
		''' <summary>
		''' The condition is cached per wrapper. The first read finds or creates it through the
		''' tear-off, and later reads on the same JoinClause return it directly.
		''' </summary>
		Public  ReadOnly Property NumCapRH_PDCM() As JoinCondition
			Get
				If _NumCapRH_PDCM_J Is Nothing Then
					_NumCapRH_PDCM_J = TearOff.NumCapRH_PDCM
				End If
				Return _NumCapRH_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property DataFolha_PDCM() As JoinCondition
			Get
				If _DataFolha_PDCM_J Is Nothing Then
					_DataFolha_PDCM_J = TearOff.DataFolha_PDCM
				End If
				Return _DataFolha_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property CodProvDesc_PDCM() As JoinCondition
			Get
				If _CodProvDesc_PDCM_J Is Nothing Then
					_CodProvDesc_PDCM_J = TearOff.CodProvDesc_PDCM
				End If
				Return _CodProvDesc_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property CredDeb_PDCM() As JoinCondition
			Get
				If _CredDeb_PDCM_J Is Nothing Then
					_CredDeb_PDCM_J = TearOff.CredDeb_PDCM
				End If
				Return _CredDeb_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property Valor_PDCM() As JoinCondition
			Get
				If _Valor_PDCM_J Is Nothing Then
					_Valor_PDCM_J = TearOff.Valor_PDCM
				End If
				Return _Valor_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property Qtde_PDCM() As JoinCondition
			Get
				If _Qtde_PDCM_J Is Nothing Then
					_Qtde_PDCM_J = TearOff.Qtde_PDCM
				End If
				Return _Qtde_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property DataPgto_PDCM() As JoinCondition
			Get
				If _DataPgto_PDCM_J Is Nothing Then
					_DataPgto_PDCM_J = TearOff.DataPgto_PDCM
				End If
				Return _DataPgto_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property TipoCalc_PDCM() As JoinCondition
			Get
				If _TipoCalc_PDCM_J Is Nothing Then
					_TipoCalc_PDCM_J = TearOff.TipoCalc_PDCM
				End If
				Return _TipoCalc_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property UsrCad_PDCM() As JoinCondition
			Get
				If _UsrCad_PDCM_J Is Nothing Then
					_UsrCad_PDCM_J = TearOff.UsrCad_PDCM
				End If
				Return _UsrCad_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property DataCad_PDCM() As JoinCondition
			Get
				If _DataCad_PDCM_J Is Nothing Then
					_DataCad_PDCM_J = TearOff.DataCad_PDCM
				End If
				Return _DataCad_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property Cap_PDCM() As JoinCondition
			Get
				If _Cap_PDCM_J Is Nothing Then
					_Cap_PDCM_J = TearOff.Cap_PDCM
				End If
				Return _Cap_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property Retencao_PDCM() As JoinCondition
			Get
				If _Retencao_PDCM_J Is Nothing Then
					_Retencao_PDCM_J = TearOff.Retencao_PDCM
				End If
				Return _Retencao_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property NumProc_PDCM() As JoinCondition
			Get
				If _NumProc_PDCM_J Is Nothing Then
					_NumProc_PDCM_J = TearOff.NumProc_PDCM
				End If
				Return _NumProc_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property CodESocial_PDCM() As JoinCondition
			Get
				If _CodESocial_PDCM_J Is Nothing Then
					_CodESocial_PDCM_J = TearOff.CodESocial_PDCM
				End If
				Return _CodESocial_PDCM_J
			End Get
		End Property

		Public  ReadOnly Property ValorIntegral_PDCM() As JoinCondition
			Get
				If _ValorIntegral_PDCM_J Is Nothing Then
					_ValorIntegral_PDCM_J = TearOff.ValorIntegral_PDCM
				End If
				Return _ValorIntegral_PDCM_J
			End Get
		End Property
    

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these look up the column in the
		''' JoinParameter's dictionary first. Repeated reads therefore return the existing condition
		''' instead of adding duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause

				End Sub
		
		
		Public ReadOnly Property NumCapRH_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                ' The dictionary key is the bare column name. A condition added earlier by
                ' AddJoinCondition for this column, with no source clause, is found here.
                If _clause.JoinConditions.ContainsKey("NumCapRH_PDCM")   then
                	where = _clause.JoinConditions("NumCapRH_PDCM")
                Else
							  ' The last argument names the table with the literal ProvDescCalcMes
							  ' rather than reading QuerySource, so the constructor's value and
							  ' this literal must stay the same.
							  where = new JoinCondition("NumCapRH_PDCM", Parameters.NumCapRH_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property DataFolha_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("DataFolha_PDCM")   then
                	where = _clause.JoinConditions("DataFolha_PDCM")
                Else
							  where = new JoinCondition("DataFolha_PDCM", Parameters.DataFolha_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("CodProvDesc_PDCM")   then
                	where = _clause.JoinConditions("CodProvDesc_PDCM")
                Else
							  where = new JoinCondition("CodProvDesc_PDCM", Parameters.CodProvDesc_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property CredDeb_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("CredDeb_PDCM")   then
                	where = _clause.JoinConditions("CredDeb_PDCM")
                Else
							  where = new JoinCondition("CredDeb_PDCM", Parameters.CredDeb_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property Valor_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Valor_PDCM")   then
                	where = _clause.JoinConditions("Valor_PDCM")
                Else
							  where = new JoinCondition("Valor_PDCM", Parameters.Valor_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property Qtde_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Qtde_PDCM")   then
                	where = _clause.JoinConditions("Qtde_PDCM")
                Else
							  where = new JoinCondition("Qtde_PDCM", Parameters.Qtde_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property DataPgto_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("DataPgto_PDCM")   then
                	where = _clause.JoinConditions("DataPgto_PDCM")
                Else
							  where = new JoinCondition("DataPgto_PDCM", Parameters.DataPgto_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property TipoCalc_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("TipoCalc_PDCM")   then
                	where = _clause.JoinConditions("TipoCalc_PDCM")
                Else
							  where = new JoinCondition("TipoCalc_PDCM", Parameters.TipoCalc_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property UsrCad_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("UsrCad_PDCM")   then
                	where = _clause.JoinConditions("UsrCad_PDCM")
                Else
							  where = new JoinCondition("UsrCad_PDCM", Parameters.UsrCad_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property DataCad_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("DataCad_PDCM")   then
                	where = _clause.JoinConditions("DataCad_PDCM")
                Else
							  where = new JoinCondition("DataCad_PDCM", Parameters.DataCad_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property Cap_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Cap_PDCM")   then
                	where = _clause.JoinConditions("Cap_PDCM")
                Else
							  where = new JoinCondition("Cap_PDCM", Parameters.Cap_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property Retencao_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Retencao_PDCM")   then
                	where = _clause.JoinConditions("Retencao_PDCM")
                Else
							  where = new JoinCondition("Retencao_PDCM", Parameters.Retencao_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property NumProc_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("NumProc_PDCM")   then
                	where = _clause.JoinConditions("NumProc_PDCM")
                Else
							  where = new JoinCondition("NumProc_PDCM", Parameters.NumProc_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property CodESocial_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("CodESocial_PDCM")   then
                	where = _clause.JoinConditions("CodESocial_PDCM")
                Else
							  where = new JoinCondition("CodESocial_PDCM", Parameters.CodESocial_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property

		Public ReadOnly Property ValorIntegral_PDCM() As JoinCondition
			Get
				
                Dim where As JoinCondition
        
                If _clause.JoinConditions.ContainsKey("ValorIntegral_PDCM")   then
                	where = _clause.JoinConditions("ValorIntegral_PDCM")
                Else
							  where = new JoinCondition("ValorIntegral_PDCM", Parameters.ValorIntegral_PDCM, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcMes")
							    _clause.AddJoinCondition(where)
				End If
				
				return where

			End Get
		End Property
    

			''' <summary>
			''' This is the JoinParameter whose condition dictionary these properties read and
			''' extend.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	''' <summary>
	''' These cache slots belong to JoinClause and are declared after its nested tear-off class.
	''' They are cleared by ClearJoinConditions and start empty on every new wrapper.
	''' </summary>
	Private _NumCapRH_PDCM_J As JoinCondition = Nothing
	Private _DataFolha_PDCM_J As JoinCondition = Nothing
	Private _CodProvDesc_PDCM_J As JoinCondition = Nothing
	Private _CredDeb_PDCM_J As JoinCondition = Nothing
	Private _Valor_PDCM_J As JoinCondition = Nothing
	Private _Qtde_PDCM_J As JoinCondition = Nothing
	Private _DataPgto_PDCM_J As JoinCondition = Nothing
	Private _TipoCalc_PDCM_J As JoinCondition = Nothing
	Private _UsrCad_PDCM_J As JoinCondition = Nothing
	Private _DataCad_PDCM_J As JoinCondition = Nothing
	Private _Cap_PDCM_J As JoinCondition = Nothing
	Private _Retencao_PDCM_J As JoinCondition = Nothing
	Private _NumProc_PDCM_J As JoinCondition = Nothing
	Private _CodESocial_PDCM_J As JoinCondition = Nothing
	Private _ValorIntegral_PDCM_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' JoinsProxy inherits the joins list from DynamicQuery and adds a typed indexer. An alias that
    ''' is not in the list returns Nothing rather than throwing, so callers must test the result.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
          Get
            If MyBase.Contains(JoinedAlias)  = False Then
              Return Nothing
            End If   
            ' Each read returns a new wrapper around the stored JoinParameter. Conditions persist
            ' across reads, but cached properties do not.
            Return New JoinClause(MyBase.Item(JoinedAlias))
          End Get
        End Property
    End Class

   		''' <summary>
   		''' There is one MyFields per entity, and it supplies the field slot that every column
   		''' accessor passes to GetField.
   		''' </summary>
   		Private fields As New MyFields

    #Region "Validação de Campos"
    
    ''' <summary>
    ''' This is the validation entry point for AddNew, Insert and Alter. The Try block only
    ''' rethrows, so exceptions reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objProvDescCalcMesInfo As ProvDescCalcMesInfo)

        Try
            ValidaDadosNotNull(objProvDescCalcMesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodProvDesc_PDCM As Int16, ByVal DataFolha_PDCM As DateTime, ByVal NumCapRH_PDCM As Int32)

    End Sub

		
	Private Sub ValidaDadosNotNull(objProvDescCalcMesInfo As ProvDescCalcMesInfo)
		' Failing column names are collected as a comma-terminated list; a missing date gives
		' DataFolha_PDCM followed by a comma.
		Dim validacao As String = ""
 	    Try
			' Only DataFolha_PDCM is checked. A value equal to the date converted from this
			' literal counts as not set. NumCapRH_PDCM and CodProvDesc_PDCM have no check here.
			If objProvDescCalcMesinfo.DataFolha_PDCM = CDate("#12:00:00 AM#") Then  validacao += "DataFolha_PDCM,"  
			
    
			If validacao <> "" Then
				' The list is passed as the second argument with an empty first argument, so the
				' exception carries the names of the failing columns.
				Throw New ExceptionValoresInvalidos("", validacao)
			End If

    	Catch ex As Exception
			Throw 
        End Try
	End Sub 
    #End Region
	''' <summary>
	''' This method adds or overwrites in memory. With rows loaded, the key is looked up first, and
	''' a new row is added only when no row matches. When a match is found, that row stays current
	''' and the assignments below overwrite it. With no rows loaded, the lookup is skipped and a row
	''' is always added.
	''' </summary>
	Public Overloads Sub AddNew(objProvDescCalcMesInfo As ProvDescCalcMesInfo)

		Try
			ValidaDados(objProvDescCalcMesInfo)
		
			If Me.RowCount <> 0 Then
				'antes de adicionar temos que verificar se já existe ali, o valor vinculado pela PK
				MyBase.FindByPrimaryKey(objProvDescCalcMesInfo)
				' The code treats EOF after the key lookup as meaning no loaded row has this key.
				If Me.DefaultView.EOF Then
					'se não encontrou o valor, então adiciona
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Key columns and Retencao_PDCM are copied unconditionally. Every other column turns a
			' null in the Info object into SetColumnNull here, instead of writing the Info's
			' value.
			Me.NumCapRH_PDCM = objProvDescCalcMesInfo.NumCapRH_PDCM
			Me.DataFolha_PDCM = objProvDescCalcMesInfo.DataFolha_PDCM
			Me.CodProvDesc_PDCM = objProvDescCalcMesInfo.CodProvDesc_PDCM
			' IsColumnNull and ColumnNames here belong to the Info object, so nullness is judged
			' on the source. The same name is then used to null this row's column.
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().CredDeb_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().CredDeb_PDCM)
			Else
				Me.CredDeb_PDCM = objProvDescCalcMesInfo.CredDeb_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().Valor_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().Valor_PDCM)
			Else
				Me.Valor_PDCM = objProvDescCalcMesInfo.Valor_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().Qtde_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().Qtde_PDCM)
			Else
				Me.Qtde_PDCM = objProvDescCalcMesInfo.Qtde_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().DataPgto_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().DataPgto_PDCM)
			Else
				Me.DataPgto_PDCM = objProvDescCalcMesInfo.DataPgto_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().TipoCalc_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().TipoCalc_PDCM)
			Else
				Me.TipoCalc_PDCM = objProvDescCalcMesInfo.TipoCalc_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().UsrCad_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().UsrCad_PDCM)
			Else
				Me.UsrCad_PDCM = objProvDescCalcMesInfo.UsrCad_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().DataCad_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().DataCad_PDCM)
			Else
				Me.DataCad_PDCM = objProvDescCalcMesInfo.DataCad_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().Cap_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().Cap_PDCM)
			Else
				Me.Cap_PDCM = objProvDescCalcMesInfo.Cap_PDCM
			End if
			
			' Retencao_PDCM has no null branch. Whatever the Info's property returns is written,
			' even if the flag was never set on the Info.
			Me.Retencao_PDCM = objProvDescCalcMesInfo.Retencao_PDCM
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().NumProc_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().NumProc_PDCM)
			Else
				Me.NumProc_PDCM = objProvDescCalcMesInfo.NumProc_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().CodESocial_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().CodESocial_PDCM)
			Else
				Me.CodESocial_PDCM = objProvDescCalcMesInfo.CodESocial_PDCM
			End if
			
			If objProvDescCalcMesInfo.IsColumnNull(objProvDescCalcMesInfo.ColumnNames().ValorIntegral_PDCM) then
				Me.SetColumnNull(objProvDescCalcMesInfo.ColumnNames().ValorIntegral_PDCM)
			Else
				Me.ValorIntegral_PDCM = objProvDescCalcMesInfo.ValorIntegral_PDCM
			End if
			
		Catch ex As Exception
			Throw 
		End Try
	End Sub
	
	'Para usar o Insert, método substituido AddNew()
	Public Sub Insert(objProvDescCalcMesInfo As ProvDescCalcMesInfo)
		' Validation runs before the base Insert, so an Info that fails the DataFolha_PDCM check
		' is rejected before any base work starts.
		Try
			ValidaDados(objProvDescCalcMesInfo)		
			MyBase.Insert(objProvDescCalcMesInfo)			
		Catch ex As Exception
			Throw 
		End Try
	End Sub
	
	'Para usar o Update, método substituido Alter()
	Public Sub Alter(objProvDescCalcMesInfo As ProvDescCalcMesInfo)
		' This follows the same validate-then-delegate pattern as Insert, this time handing the
		' Info to the base Alter.
		Try
			ValidaDados(objProvDescCalcMesInfo)		
			MyBase.Alter(objProvDescCalcMesInfo)			
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub

	''' Essa é maneira mais recente de se apagar registros
	Public Sub Delete( ByVal CodProvDesc_PDCM As Int16,  ByVal DataFolha_PDCM As DateTime,  ByVal NumCapRH_PDCM As Int32)
        ' An Info holding only the three key values is built and passed to the Info overload. Both
        ' Delete forms therefore share one code path, including the cleanup of the loaded row.
        Try
            ValidaDELETE(CodProvDesc_PDCM, DataFolha_PDCM, NumCapRH_PDCM)
            Dim _ProvDescCalcMesDelete As New ProvDescCalcMesInfo
            _ProvDescCalcMesDelete.NumCapRH_PDCM = NumCapRH_PDCM
            _ProvDescCalcMesDelete.DataFolha_PDCM = DataFolha_PDCM
            _ProvDescCalcMesDelete.CodProvDesc_PDCM = CodProvDesc_PDCM


            ' Overload resolution picks the Delete that takes a ProvDescCalcMesInfo, not this
            ' method, because the argument type differs.
            Delete(_ProvDescCalcMesDelete)

        Catch ex As Exception
			Throw 
        End Try
    End Sub 

	''' <summary> Essa é maneira mais eficiente de se apagar um registro na classe de banco de dados já que verifica  
		''' a PK utilizando a informação vinda do verdadeiro regitro do banco de dados para efetuar a validação.
		''' </summary>
	Public Sub Delete(objProvDescCalcMesInfo As ProvDescCalcMesInfo)
		Dim dadosAtuais As ProvDescCalcMes = New ProvDescCalcMes()
    Try
        ' Order of steps: the base Delete runs first, and only afterwards is the matching loaded
        ' row, if any, removed. An exception from the base call skips the in-memory step.
        ValidaDELETE(objProvDescCalcMesinfo.CodProvDesc_PDCM, objProvDescCalcMesInfo.DataFolha_PDCM, objProvDescCalcMesInfo.NumCapRH_PDCM)
        MyBase.Delete(objProvDescCalcMesInfo)
        ' With no rows loaded there is nothing to keep in step, so the position and filter are
        ' left untouched.
        If Me.RowCount <> 0 Then
            ' The position and filter are saved before FindByPrimaryKey changes the cursor, and
            ' restored at the end. The caller's current row and filter therefore survive the
            ' cleanup.
            MyBase.ArmazenarPosicaoEFiltro()
            ' A fresh Info holding only the three keys is used for the lookup, so other values in
            ' the caller's object cannot affect which row is found.
            Dim filter As New ProvDescCalcMesInfo

            filter.NumCapRH_PDCM = objProvDescCalcMesInfo.NumCapRH_PDCM
            filter.DataFolha_PDCM = objProvDescCalcMesInfo.DataFolha_PDCM
            filter.CodProvDesc_PDCM = objProvDescCalcMesInfo.CodProvDesc_PDCM

            MyBase.FindByPrimaryKey(filter)
            If Me.DefaultView.EOF = False Then
                ' The current row is removed from the view, and AcceptChanges is applied with
                ' adAffectCurrent, so only that row is affected.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            MyBase.RestaurarPosicaoFiltro()
            
        End If


    Catch ex As Exception
        Throw
    End Try
    End Sub

	
	''' <summary>Returns a instance of ProvDescCalcMesInfo class with current row data.
	''' </summary>
	Public Function GetInfoData() As ProvDescCalcMesInfo
		
		' A new Info is always returned, never Nothing. When there is no current row, or a column
		' is null, the Info keeps whatever values its constructor gives.
		Dim _ProvDescCalcMesInfo As New ProvDescCalcMesInfo
		
		' This is false when EOF or BOF is set, that is, when there is no current row. In that
		' case an info object with default values is returned.
		If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then
		
			' Key columns and Retencao_PDCM are copied without a null test, mirroring AddNew. The
			' rest are copied only when not null, and the names are passed as string literals
			' rather than ColumnNames constants.
			_ProvDescCalcMesInfo.NumCapRH_PDCM = Me.NumCapRH_PDCM
			_ProvDescCalcMesInfo.DataFolha_PDCM = Me.DataFolha_PDCM
			_ProvDescCalcMesInfo.CodProvDesc_PDCM = Me.CodProvDesc_PDCM
			If Not Me.IsColumnNull("CredDeb_PDCM") Then
				_ProvDescCalcMesInfo.CredDeb_PDCM = Me.CredDeb_PDCM
			End If
			 
			If Not Me.IsColumnNull("Valor_PDCM") Then
				_ProvDescCalcMesInfo.Valor_PDCM = Me.Valor_PDCM
			End If
			 
			If Not Me.IsColumnNull("Qtde_PDCM") Then
				_ProvDescCalcMesInfo.Qtde_PDCM = Me.Qtde_PDCM
			End If
			 
			If Not Me.IsColumnNull("DataPgto_PDCM") Then
				_ProvDescCalcMesInfo.DataPgto_PDCM = Me.DataPgto_PDCM
			End If
			 
			If Not Me.IsColumnNull("TipoCalc_PDCM") Then
				_ProvDescCalcMesInfo.TipoCalc_PDCM = Me.TipoCalc_PDCM
			End If
			 
			If Not Me.IsColumnNull("UsrCad_PDCM") Then
				_ProvDescCalcMesInfo.UsrCad_PDCM = Me.UsrCad_PDCM
			End If
			 
			If Not Me.IsColumnNull("DataCad_PDCM") Then
				_ProvDescCalcMesInfo.DataCad_PDCM = Me.DataCad_PDCM
			End If
			 
			If Not Me.IsColumnNull("Cap_PDCM") Then
				_ProvDescCalcMesInfo.Cap_PDCM = Me.Cap_PDCM
			End If
			 
			_ProvDescCalcMesInfo.Retencao_PDCM = Me.Retencao_PDCM
			If Not Me.IsColumnNull("NumProc_PDCM") Then
				_ProvDescCalcMesInfo.NumProc_PDCM = Me.NumProc_PDCM
			End If
			 
			If Not Me.IsColumnNull("CodESocial_PDCM") Then
				_ProvDescCalcMesInfo.CodESocial_PDCM = Me.CodESocial_PDCM
			End If
			 
			If Not Me.IsColumnNull("ValorIntegral_PDCM") Then
				_ProvDescCalcMesInfo.ValorIntegral_PDCM = Me.ValorIntegral_PDCM
			End If
			 
		End If
		
		Return _ProvDescCalcMesInfo
		
	End Function

End Class
