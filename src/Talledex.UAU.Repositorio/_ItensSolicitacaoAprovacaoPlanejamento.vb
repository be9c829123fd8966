' Maps the ItensSolicitacaoAprovacaoPlanejamento table onto an entity built on SqlClientEntity.
' Each column gets a typed property and a string property, both read and written through the base
' GetField and Get/Set helpers. The nested WhereClause, AggregateClause and JoinClause builders
' register parameters on the shared MyBase.Query and cache one parameter per column until reset.
' Saves go through the base class, which asks for insert, update and delete commands built from
' the positional parameter list in CreateParameters, with Num_isap as identity key. The Info
' methods validate an ItensSolicitacaoAprovacaoPlanejamentoInfo and copy values between it and the
' current row.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' Declared MustInherit, so callers use a derived class such as the
''' ItensSolicitacaoAprovacaoPlanejamento that the Info overload of Delete instantiates. Members are
''' largely Overridable, so a derived class can change how a column is read or written without
''' touching the command and query code here.
''' </summary>
Public MustInherit Class _ItensSolicitacaoAprovacaoPlanejamento
	Inherits SqlClientEntity

	#Region "Class Members"
	''' <summary>
	''' Holds the Field references that every typed property hands to MyBase.GetField along with the
	''' column name. Each entity owns its own MyFields instance, so these references are not shared
	''' between entities.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until the Where property is first read. The same WhereClause is then reused,
	''' so every condition added through it lands on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until the Aggregate property is first read, then holds the one AggregateClause
	''' bound to this entity for its whole lifetime.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	
#Enable Warning
	' very important, sets the name of the table in the database
	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and every where tear-off, so it must be set before any of them runs.
		' LoadByPrimaryKey and the commands wrap it in square brackets; LoadAll uses it bare.
		Me.QuerySource = "ItensSolicitacaoAprovacaoPlanejamento"
	End Sub
	
		''' <summary>
		''' Only forwards to the base AddNew, without validation or copying. The Info overload
		''' further down validates its argument and fills the row.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
#Disable Warning
	''' <summary>
	''' Reads every row and column of the table. The parameter dictionary stays Nothing because the
	''' SQL text has no placeholders to bind.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Loads the rows whose key equals Num_isap. The key value is stored under the Parameter
	''' returned by Parameters.Num_isap, and the matching condition text comes from
	''' MyBase.GetWherePrimaryKey, the same source GetDeleteCommand uses.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_isap as Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey as String = ""
		' CriaDeclaracaoParametros turns this dictionary into the declaration text that prefixes
		' the SELECT. The dictionary holds a single entry, so the declaration covers @Num_isap
		' only.
		parameters.Add(_ItensSolicitacaoAprovacaoPlanejamento.Parameters.Num_isap,Num_isap)

		Dim strSQL as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' strWherePrimaryKey is still empty at this point, so strSQL ends with "WHERE ". The
		' condition is only supplied when strWherePrimaryKey is concatenated in the LoadFromSql
		' call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey

		' Must run before the LoadFromSql call. Moving it after that call would send a query
		' ending in a bare WHERE.
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
	#End Region
	
	#Region "ColumnNames"
	''' <summary>
	''' Use esta propriedade para obter o nome das colunas das quais os valores podem ser obtidos de forma fortemente tipada.    
	''' </summary>
	Public Function ColumnNamesCOM() As ItensSolicitacaoAprovacaoPlanejamentoColumnNames
		' Creates the column-name holder on the first call and returns that same instance on every
		' later call.
		If zz Is Nothing Then
			zz = New ItensSolicitacaoAprovacaoPlanejamentoColumnNames()
		End If
		Return zz
	End Function

	''' <summary>
	''' Cache read and filled only by ColumnNamesCOM; it stays Nothing until that method first runs.
	''' </summary>
	Dim zz As ItensSolicitacaoAprovacaoPlanejamentoColumnNames
	
	#End Region	
	
	#Region "Properties" 

	''' <summary>
	''' Every typed property follows one path: MyBase.GetField resolves the column from the MyFields
	''' reference and the literal name, and the typed Get or Set helper converts the value. The
	''' literal must match the table column, the ColumnNames constant and the Parameters name
	''' without its @.
	''' </summary>
	Public Overridable Property Num_isap As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_isap, "Num_isap"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Num_isap, "Num_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' Int16 matches the SmallInt type of Parameters.Empresa_isap. Only values from -32768 to 32767
	''' can be assigned, and the compiler rejects a wider Integer unless it is explicitly converted.
	''' </summary>
	Public Overridable Property Empresa_isap As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_isap, "Empresa_isap"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_isap, "Empresa_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' String columns map to VarChar parameters with fixed sizes. The sizes are 5 for Obra_isap, 10
	''' for Ins_isap, 50 for Item_isap, 10 for Comp_isap and 800 for Observacao_isap.
	''' </summary>
	Public Overridable Property Obra_isap As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_isap, "Obra_isap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_isap, "Obra_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' A DateTime cannot hold Nothing. ValidaDadosNotNull therefore detects an unset value by
	''' comparing this property's Info counterpart with one fixed date.
	''' </summary>
	Public Overridable Property PLMes_isap As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.PLMes_isap, "PLMes_isap"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.PLMes_isap, "PLMes_isap"), Value)
			End Set
		End Property

	Public Overridable Property Ins_isap As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Ins_isap, "Ins_isap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Ins_isap, "Ins_isap"), Value)
			End Set
		End Property

	Public Overridable Property Item_isap As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Item_isap, "Item_isap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Item_isap, "Item_isap"), Value)
			End Set
		End Property

	Public Overridable Property Comp_isap As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_isap, "Comp_isap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Comp_isap, "Comp_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' Integer columns Prod_isap, Contrato_isap and NumSap_isap map to Int parameters, like the key
	''' Num_isap. They are copied as plain values by AddNew and GetInfoData, with no null handling.
	''' </summary>
	Public Overridable Property Prod_isap As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_isap, "Prod_isap"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_isap, "Prod_isap"), Value)
			End Set
		End Property

	Public Overridable Property Contrato_isap As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_isap, "Contrato_isap"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_isap, "Contrato_isap"), Value)
			End Set
		End Property

	Public Overridable Property NumSap_isap As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSap_isap, "NumSap_isap"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumSap_isap, "NumSap_isap"), Value)
			End Set
		End Property

	Public Overridable Property Observacao_isap As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Observacao_isap, "Observacao_isap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Observacao_isap, "Observacao_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' The Double properties from here on map to adDouble parameters. The Total, Saldo, Valor and
	''' Qdade columns declare precision 18 and scale 6; the Coef and Preco columns declare 27 and
	''' 15.
	''' </summary>
	Public Overridable Property TotalPlanejado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.TotalPlanejado_isap, "TotalPlanejado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.TotalPlanejado_isap, "TotalPlanejado_isap"), Value)
			End Set
		End Property

	Public Overridable Property SaldoPlanejado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.SaldoPlanejado_isap, "SaldoPlanejado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.SaldoPlanejado_isap, "SaldoPlanejado_isap"), Value)
			End Set
		End Property

	Public Overridable Property ValorSolicitado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorSolicitado_isap, "ValorSolicitado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValorSolicitado_isap, "ValorSolicitado_isap"), Value)
			End Set
		End Property

	Public Overridable Property ValorAprovado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorAprovado_isap, "ValorAprovado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValorAprovado_isap, "ValorAprovado_isap"), Value)
			End Set
		End Property

	Public Overridable Property QdadeAnterior_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.QdadeAnterior_isap, "QdadeAnterior_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.QdadeAnterior_isap, "QdadeAnterior_isap"), Value)
			End Set
		End Property

	Public Overridable Property QdadeSolicitada_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.QdadeSolicitada_isap, "QdadeSolicitada_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.QdadeSolicitada_isap, "QdadeSolicitada_isap"), Value)
			End Set
		End Property

	Public Overridable Property QdadeAprovada_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.QdadeAprovada_isap, "QdadeAprovada_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.QdadeAprovada_isap, "QdadeAprovada_isap"), Value)
			End Set
		End Property

	Public Overridable Property CoefAnterior_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefAnterior_isap, "CoefAnterior_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.CoefAnterior_isap, "CoefAnterior_isap"), Value)
			End Set
		End Property

	Public Overridable Property CoefSolicitado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefSolicitado_isap, "CoefSolicitado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.CoefSolicitado_isap, "CoefSolicitado_isap"), Value)
			End Set
		End Property

	Public Overridable Property CoefAprovado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefAprovado_isap, "CoefAprovado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.CoefAprovado_isap, "CoefAprovado_isap"), Value)
			End Set
		End Property

	Public Overridable Property PrecoAnterior_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoAnterior_isap, "PrecoAnterior_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoAnterior_isap, "PrecoAnterior_isap"), Value)
			End Set
		End Property

	Public Overridable Property PrecoSolicitado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoSolicitado_isap, "PrecoSolicitado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoSolicitado_isap, "PrecoSolicitado_isap"), Value)
			End Set
		End Property

	Public Overridable Property PrecoAprovado_isap As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoAprovado_isap, "PrecoAprovado_isap"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoAprovado_isap, "PrecoAprovado_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' Boolean maps to a Bit parameter. It is copied as a plain value, so the Info methods carry no
	''' null state for this column.
	''' </summary>
	Public Overridable Property ReajusteSolicitacao_isap As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ReajusteSolicitacao_isap, "ReajusteSolicitacao_isap"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.ReajusteSolicitacao_isap, "ReajusteSolicitacao_isap"), Value)
			End Set
		End Property

	''' <summary>
	''' Byte maps to TinyInt, so only 0 to 255 fits. Together with SelecaoAprovacao_isap and
	''' Observacao_isap, this is one of the three columns whose null state AddNew and GetInfoData
	''' copy explicitly.
	''' </summary>
	Public Overridable Property Anexo_isap As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexo_isap, "Anexo_isap"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Anexo_isap, "Anexo_isap"), Value)
			End Set
		End Property

	Public Overridable Property SelecaoAprovacao_isap As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.SelecaoAprovacao_isap, "SelecaoAprovacao_isap"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.SelecaoAprovacao_isap, "SelecaoAprovacao_isap"), Value)
			End Set
		End Property


	''' <summary>
	''' String view of Num_isap. A null column reads as String.Empty, and assigning String.Empty
	''' writes null. Other text is converted by SetIntegerAsString and stored through the typed
	''' property. For example, assigning "42" stores 42, while assigning "" nulls the column.
	''' </summary>
	Public Overridable Property s_Num_isap As String
		Get
			' IsColumnNull is checked first, so the typed string getter is never asked to format a
			' null value.
			If Me.IsColumnNull("Num_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_isap, "Num_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB string comparison Nothing equals String.Empty, so assigning Nothing also nulls
			' the column. A value made of spaces is not empty and goes to the converter instead.
			If String.Empty = value Then
				Me.SetColumnNull("Num_isap")
			Else
				' Writes through the Overridable typed property rather than calling SetInteger
				' directly. Any override of Num_isap in a derived class therefore also applies to
				' string writes.
				Me.Num_isap = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Same null rule, using the short converters. Text is passed to SetShortAsString without any
	''' range check in this property.
	''' </summary>
	Public Overridable Property s_Empresa_isap As String
		Get
			If Me.IsColumnNull("Empresa_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_isap, "Empresa_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_isap")
			Else
				Me.Empresa_isap = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' For string columns the converter keeps the text. Because of the empty-string rule, an empty
	''' string can never be stored through s_Obra_isap; the column becomes null instead.
	''' </summary>
	Public Overridable Property s_Obra_isap As String
		Get
			If Me.IsColumnNull("Obra_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_isap, "Obra_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Obra_isap")
			Else
				Me.Obra_isap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Date text goes in through SetDateTimeAsString and comes out through GetDateTimeAsString, so
	''' the text format is set by those helpers, not by this class.
	''' </summary>
	Public Overridable Property s_PLMes_isap As String
		Get
			If Me.IsColumnNull("PLMes_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.PLMes_isap, "PLMes_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PLMes_isap")
			Else
				Me.PLMes_isap = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Ins_isap As String
		Get
			If Me.IsColumnNull("Ins_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Ins_isap, "Ins_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Ins_isap")
			Else
				Me.Ins_isap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Item_isap As String
		Get
			If Me.IsColumnNull("Item_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_isap, "Item_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Item_isap")
			Else
				Me.Item_isap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Comp_isap As String
		Get
			If Me.IsColumnNull("Comp_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_isap, "Comp_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Comp_isap")
			Else
				Me.Comp_isap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Integer text for Prod_isap follows the same rules as s_Num_isap: empty means null, and
	''' anything else goes through SetIntegerAsString and the Overridable typed property.
	''' </summary>
	Public Overridable Property s_Prod_isap As String
		Get
			If Me.IsColumnNull("Prod_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_isap, "Prod_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Prod_isap")
			Else
				Me.Prod_isap = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Contrato_isap As String
		Get
			If Me.IsColumnNull("Contrato_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_isap, "Contrato_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Contrato_isap")
			Else
				Me.Contrato_isap = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumSap_isap As String
		Get
			If Me.IsColumnNull("NumSap_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSap_isap, "NumSap_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumSap_isap")
			Else
				Me.NumSap_isap = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Observacao_isap is the one string column that AddNew and GetInfoData treat as nullable.
	''' Writing "" here gives the null that those methods then carry between Info and row.
	''' </summary>
	Public Overridable Property s_Observacao_isap As String
		Get
			If Me.IsColumnNull("Observacao_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Observacao_isap, "Observacao_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Observacao_isap")
			Else
				Me.Observacao_isap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Double columns use GetDoubleAsString and SetDoubleAsString under the same null rule. An
	''' explicit zero must therefore be written as "0", because an empty string nulls the column.
	''' </summary>
	Public Overridable Property s_TotalPlanejado_isap As String
		Get
			If Me.IsColumnNull("TotalPlanejado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.TotalPlanejado_isap, "TotalPlanejado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TotalPlanejado_isap")
			Else
				Me.TotalPlanejado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_SaldoPlanejado_isap As String
		Get
			If Me.IsColumnNull("SaldoPlanejado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.SaldoPlanejado_isap, "SaldoPlanejado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("SaldoPlanejado_isap")
			Else
				Me.SaldoPlanejado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_ValorSolicitado_isap As String
		Get
			If Me.IsColumnNull("ValorSolicitado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorSolicitado_isap, "ValorSolicitado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValorSolicitado_isap")
			Else
				Me.ValorSolicitado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_ValorAprovado_isap As String
		Get
			If Me.IsColumnNull("ValorAprovado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorAprovado_isap, "ValorAprovado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ValorAprovado_isap")
			Else
				Me.ValorAprovado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_QdadeAnterior_isap As String
		Get
			If Me.IsColumnNull("QdadeAnterior_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QdadeAnterior_isap, "QdadeAnterior_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QdadeAnterior_isap")
			Else
				Me.QdadeAnterior_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_QdadeSolicitada_isap As String
		Get
			If Me.IsColumnNull("QdadeSolicitada_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QdadeSolicitada_isap, "QdadeSolicitada_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QdadeSolicitada_isap")
			Else
				Me.QdadeSolicitada_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_QdadeAprovada_isap As String
		Get
			If Me.IsColumnNull("QdadeAprovada_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QdadeAprovada_isap, "QdadeAprovada_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QdadeAprovada_isap")
			Else
				Me.QdadeAprovada_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Coefficient columns are Double like the others. Their 27/15 precision applies only to the
	''' parameter, not to the text conversion done here.
	''' </summary>
	Public Overridable Property s_CoefAnterior_isap As String
		Get
			If Me.IsColumnNull("CoefAnterior_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefAnterior_isap, "CoefAnterior_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CoefAnterior_isap")
			Else
				Me.CoefAnterior_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_CoefSolicitado_isap As String
		Get
			If Me.IsColumnNull("CoefSolicitado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefSolicitado_isap, "CoefSolicitado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CoefSolicitado_isap")
			Else
				Me.CoefSolicitado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_CoefAprovado_isap As String
		Get
			If Me.IsColumnNull("CoefAprovado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefAprovado_isap, "CoefAprovado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CoefAprovado_isap")
			Else
				Me.CoefAprovado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_PrecoAnterior_isap As String
		Get
			If Me.IsColumnNull("PrecoAnterior_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoAnterior_isap, "PrecoAnterior_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PrecoAnterior_isap")
			Else
				Me.PrecoAnterior_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_PrecoSolicitado_isap As String
		Get
			If Me.IsColumnNull("PrecoSolicitado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoSolicitado_isap, "PrecoSolicitado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PrecoSolicitado_isap")
			Else
				Me.PrecoSolicitado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_PrecoAprovado_isap As String
		Get
			If Me.IsColumnNull("PrecoAprovado_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoAprovado_isap, "PrecoAprovado_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("PrecoAprovado_isap")
			Else
				Me.PrecoAprovado_isap = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Boolean text goes through SetBooleanAsString. An empty value nulls the Bit column rather
	''' than meaning False.
	''' </summary>
	Public Overridable Property s_ReajusteSolicitacao_isap As String
		Get
			If Me.IsColumnNull("ReajusteSolicitacao_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ReajusteSolicitacao_isap, "ReajusteSolicitacao_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ReajusteSolicitacao_isap")
			Else
				Me.ReajusteSolicitacao_isap = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' For Byte text, an empty value nulls the TinyInt column; any other text is converted by
	''' SetByteAsString and stored through Anexo_isap.
	''' </summary>
	Public Overridable Property s_Anexo_isap As String
		Get
			If Me.IsColumnNull("Anexo_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexo_isap, "Anexo_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Anexo_isap")
			Else
				Me.Anexo_isap = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_SelecaoAprovacao_isap As String
		Get
			If Me.IsColumnNull("SelecaoAprovacao_isap") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.SelecaoAprovacao_isap, "SelecaoAprovacao_isap"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("SelecaoAprovacao_isap")
			Else
				Me.SelecaoAprovacao_isap = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	#End Region  	
	
	#Region "String Properties" 


	#End Region  
	
	#Region "Where Clause"
	    ''' <summary>
	    ''' Lazily builds one WhereClause bound to this entity. Its conditions live in MyBase.Query,
	    ''' so they apply to every later load until WhereClauseReset flushes them.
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
	''' Per-column access to WhereParameter objects. A named property returns a cached parameter
	''' created once through TearOff, so reading Where.Obra_isap twice sets up one condition.
	''' TearOff.Obra_isap creates and registers a new condition on every read, which is how two
	''' conditions on the same column are built.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

#Enable Warning
		''' <summary>
		''' Takes the entity as BusinessEntity, which gives the tear-off properties access to its
		''' Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off object is created once and keeps only the back reference, so every named
		''' property shares it.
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
#Disable Warning
		''' <summary>
		''' Each property builds a WhereParameter from the ColumnNames constant and the matching
		''' Parameters entry, adds it to the entity's Query under QuerySource and returns it. Every
		''' read therefore adds one more condition to the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

#Enable Warning

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_isap() As WhereParameter
				Get
					' All tear-off conditions start as Equal. Callers change the operand and
					' value on the returned WhereParameter before loading.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_isap, Parameters.Num_isap, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which ties it to this table
					' once joins bring other tables into the same query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_isap, Parameters.Empresa_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_isap, Parameters.Obra_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PLMes_isap() As WhereParameter
				Get
					' PLMes_isap travels as a DateTime parameter, so the default Equal compares
					' the full date and time, not just the day.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PLMes_isap, Parameters.PLMes_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_isap, Parameters.Ins_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_isap, Parameters.Item_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_isap, Parameters.Comp_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_isap, Parameters.Prod_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_isap, Parameters.Contrato_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSap_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSap_isap, Parameters.NumSap_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_isap, Parameters.Observacao_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalPlanejado_isap() As WhereParameter
				Get
					' The parameter is adDouble, so the value is sent as a binary floating-point
					' number. In VB, 0.1 + 0.2 gives 0.30000000000000004, not 0.3, so an Equal
					' test on a computed value may not match the stored number.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalPlanejado_isap, Parameters.TotalPlanejado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaldoPlanejado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SaldoPlanejado_isap, Parameters.SaldoPlanejado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorSolicitado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorSolicitado_isap, Parameters.ValorSolicitado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAprovado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAprovado_isap, Parameters.ValorAprovado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeAnterior_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QdadeAnterior_isap, Parameters.QdadeAnterior_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeSolicitada_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QdadeSolicitada_isap, Parameters.QdadeSolicitada_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeAprovada_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QdadeAprovada_isap, Parameters.QdadeAprovada_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefAnterior_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefAnterior_isap, Parameters.CoefAnterior_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefSolicitado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefSolicitado_isap, Parameters.CoefSolicitado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefAprovado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefAprovado_isap, Parameters.CoefAprovado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoAnterior_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAnterior_isap, Parameters.PrecoAnterior_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoSolicitado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoSolicitado_isap, Parameters.PrecoSolicitado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoAprovado_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAprovado_isap, Parameters.PrecoAprovado_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReajusteSolicitacao_isap() As WhereParameter
				Get
					' The Bit parameter takes True or False. The condition starts as Equal like
					' every other tear-off.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ReajusteSolicitacao_isap, Parameters.ReajusteSolicitacao_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_isap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_isap, Parameters.Anexo_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SelecaoAprovacao_isap() As WhereParameter
				Get
					' SelecaoAprovacao_isap is nullable in the Info methods. A condition on it
					' built here still starts as Equal, whatever the stored value is.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SelecaoAprovacao_isap, Parameters.SelecaoAprovacao_isap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning WhereClause. Through it, every property reaches the
			''' entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Reads TearOff.Num_isap only once. Later reads return the same parameter, so its operand
		''' and value can be set over several statements until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Num_isap() As WhereParameter 
			Get
				If _Num_isap_W Is Nothing Then
					_Num_isap_W = TearOff.Num_isap
				End If
				Return _Num_isap_W
			End Get
		End Property

		Public ReadOnly Property Empresa_isap() As WhereParameter 
			Get
				If _Empresa_isap_W Is Nothing Then
					_Empresa_isap_W = TearOff.Empresa_isap
				End If
				Return _Empresa_isap_W
			End Get
		End Property

		Public ReadOnly Property Obra_isap() As WhereParameter 
			Get
				If _Obra_isap_W Is Nothing Then
					_Obra_isap_W = TearOff.Obra_isap
				End If
				Return _Obra_isap_W
			End Get
		End Property

		Public ReadOnly Property PLMes_isap() As WhereParameter 
			Get
				If _PLMes_isap_W Is Nothing Then
					_PLMes_isap_W = TearOff.PLMes_isap
				End If
				Return _PLMes_isap_W
			End Get
		End Property

		Public ReadOnly Property Ins_isap() As WhereParameter 
			Get
				If _Ins_isap_W Is Nothing Then
					_Ins_isap_W = TearOff.Ins_isap
				End If
				Return _Ins_isap_W
			End Get
		End Property

		Public ReadOnly Property Item_isap() As WhereParameter 
			Get
				If _Item_isap_W Is Nothing Then
					_Item_isap_W = TearOff.Item_isap
				End If
				Return _Item_isap_W
			End Get
		End Property

		Public ReadOnly Property Comp_isap() As WhereParameter 
			Get
				If _Comp_isap_W Is Nothing Then
					_Comp_isap_W = TearOff.Comp_isap
				End If
				Return _Comp_isap_W
			End Get
		End Property

		Public ReadOnly Property Prod_isap() As WhereParameter 
			Get
				If _Prod_isap_W Is Nothing Then
					_Prod_isap_W = TearOff.Prod_isap
				End If
				Return _Prod_isap_W
			End Get
		End Property

		Public ReadOnly Property Contrato_isap() As WhereParameter 
			Get
				If _Contrato_isap_W Is Nothing Then
					_Contrato_isap_W = TearOff.Contrato_isap
				End If
				Return _Contrato_isap_W
			End Get
		End Property

		''' <summary>
		''' Cached like Num_isap. A second condition on NumSap_isap, such as the other end of a
		''' range, has to come from TearOff.NumSap_isap.
		''' </summary>
		Public ReadOnly Property NumSap_isap() As WhereParameter 
			Get
				If _NumSap_isap_W Is Nothing Then
					_NumSap_isap_W = TearOff.NumSap_isap
				End If
				Return _NumSap_isap_W
			End Get
		End Property

		Public ReadOnly Property Observacao_isap() As WhereParameter 
			Get
				If _Observacao_isap_W Is Nothing Then
					_Observacao_isap_W = TearOff.Observacao_isap
				End If
				Return _Observacao_isap_W
			End Get
		End Property

		Public ReadOnly Property TotalPlanejado_isap() As WhereParameter 
			Get
				If _TotalPlanejado_isap_W Is Nothing Then
					_TotalPlanejado_isap_W = TearOff.TotalPlanejado_isap
				End If
				Return _TotalPlanejado_isap_W
			End Get
		End Property

		Public ReadOnly Property SaldoPlanejado_isap() As WhereParameter 
			Get
				If _SaldoPlanejado_isap_W Is Nothing Then
					_SaldoPlanejado_isap_W = TearOff.SaldoPlanejado_isap
				End If
				Return _SaldoPlanejado_isap_W
			End Get
		End Property

		Public ReadOnly Property ValorSolicitado_isap() As WhereParameter 
			Get
				If _ValorSolicitado_isap_W Is Nothing Then
					_ValorSolicitado_isap_W = TearOff.ValorSolicitado_isap
				End If
				Return _ValorSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property ValorAprovado_isap() As WhereParameter 
			Get
				If _ValorAprovado_isap_W Is Nothing Then
					_ValorAprovado_isap_W = TearOff.ValorAprovado_isap
				End If
				Return _ValorAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeAnterior_isap() As WhereParameter 
			Get
				If _QdadeAnterior_isap_W Is Nothing Then
					_QdadeAnterior_isap_W = TearOff.QdadeAnterior_isap
				End If
				Return _QdadeAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeSolicitada_isap() As WhereParameter 
			Get
				If _QdadeSolicitada_isap_W Is Nothing Then
					_QdadeSolicitada_isap_W = TearOff.QdadeSolicitada_isap
				End If
				Return _QdadeSolicitada_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeAprovada_isap() As WhereParameter 
			Get
				If _QdadeAprovada_isap_W Is Nothing Then
					_QdadeAprovada_isap_W = TearOff.QdadeAprovada_isap
				End If
				Return _QdadeAprovada_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefAnterior_isap() As WhereParameter 
			Get
				If _CoefAnterior_isap_W Is Nothing Then
					_CoefAnterior_isap_W = TearOff.CoefAnterior_isap
				End If
				Return _CoefAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefSolicitado_isap() As WhereParameter 
			Get
				If _CoefSolicitado_isap_W Is Nothing Then
					_CoefSolicitado_isap_W = TearOff.CoefSolicitado_isap
				End If
				Return _CoefSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefAprovado_isap() As WhereParameter 
			Get
				If _CoefAprovado_isap_W Is Nothing Then
					_CoefAprovado_isap_W = TearOff.CoefAprovado_isap
				End If
				Return _CoefAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoAnterior_isap() As WhereParameter 
			Get
				If _PrecoAnterior_isap_W Is Nothing Then
					_PrecoAnterior_isap_W = TearOff.PrecoAnterior_isap
				End If
				Return _PrecoAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoSolicitado_isap() As WhereParameter 
			Get
				If _PrecoSolicitado_isap_W Is Nothing Then
					_PrecoSolicitado_isap_W = TearOff.PrecoSolicitado_isap
				End If
				Return _PrecoSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoAprovado_isap() As WhereParameter 
			Get
				If _PrecoAprovado_isap_W Is Nothing Then
					_PrecoAprovado_isap_W = TearOff.PrecoAprovado_isap
				End If
				Return _PrecoAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property ReajusteSolicitacao_isap() As WhereParameter 
			Get
				If _ReajusteSolicitacao_isap_W Is Nothing Then
					_ReajusteSolicitacao_isap_W = TearOff.ReajusteSolicitacao_isap
				End If
				Return _ReajusteSolicitacao_isap_W
			End Get
		End Property

		Public ReadOnly Property Anexo_isap() As WhereParameter 
			Get
				If _Anexo_isap_W Is Nothing Then
					_Anexo_isap_W = TearOff.Anexo_isap
				End If
				Return _Anexo_isap_W
			End Get
		End Property

		Public ReadOnly Property SelecaoAprovacao_isap() As WhereParameter 
			Get
				If _SelecaoAprovacao_isap_W Is Nothing Then
					_SelecaoAprovacao_isap_W = TearOff.SelecaoAprovacao_isap
				End If
				Return _SelecaoAprovacao_isap_W
			End Get
		End Property

		''' <summary>
		''' Clears both parts of the state: the 27 cached parameters and the conditions held by the
		''' entity's Query. Skipping the field reset would leave named properties returning
		''' parameters no longer in the query; skipping the flush would keep old conditions in the
		''' next load.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_isap_W = Nothing
			_Empresa_isap_W = Nothing
			_Obra_isap_W = Nothing
			_PLMes_isap_W = Nothing
			_Ins_isap_W = Nothing
			_Item_isap_W = Nothing
			_Comp_isap_W = Nothing
			_Prod_isap_W = Nothing
			_Contrato_isap_W = Nothing
			_NumSap_isap_W = Nothing
			_Observacao_isap_W = Nothing
			_TotalPlanejado_isap_W = Nothing
			_SaldoPlanejado_isap_W = Nothing
			_ValorSolicitado_isap_W = Nothing
			_ValorAprovado_isap_W = Nothing
			_QdadeAnterior_isap_W = Nothing
			_QdadeSolicitada_isap_W = Nothing
			_QdadeAprovada_isap_W = Nothing
			_CoefAnterior_isap_W = Nothing
			_CoefSolicitado_isap_W = Nothing
			_CoefAprovado_isap_W = Nothing
			_PrecoAnterior_isap_W = Nothing
			_PrecoSolicitado_isap_W = Nothing
			_PrecoAprovado_isap_W = Nothing
			_ReajusteSolicitacao_isap_W = Nothing
			_Anexo_isap_W = Nothing
			_SelecaoAprovacao_isap_W = Nothing
			' Flushes every where parameter in the Query, including those created directly through
			' TearOff, which have no cache field here.
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		''' <summary>
		''' The entity whose Query receives all conditions, set once by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' One cache field per column, 27 in all, matching the named properties above. A new column
		''' needs a field here, a named property, a tear-off property and a line in
		''' WhereClauseReset.
		''' </summary>
		Private _Num_isap_W As WhereParameter = Nothing
		Private _Empresa_isap_W As WhereParameter = Nothing
		Private _Obra_isap_W As WhereParameter = Nothing
		Private _PLMes_isap_W As WhereParameter = Nothing
		Private _Ins_isap_W As WhereParameter = Nothing
		Private _Item_isap_W As WhereParameter = Nothing
		Private _Comp_isap_W As WhereParameter = Nothing
		Private _Prod_isap_W As WhereParameter = Nothing
		Private _Contrato_isap_W As WhereParameter = Nothing
		Private _NumSap_isap_W As WhereParameter = Nothing
		Private _Observacao_isap_W As WhereParameter = Nothing
		Private _TotalPlanejado_isap_W As WhereParameter = Nothing
		Private _SaldoPlanejado_isap_W As WhereParameter = Nothing
		Private _ValorSolicitado_isap_W As WhereParameter = Nothing
		Private _ValorAprovado_isap_W As WhereParameter = Nothing
		Private _QdadeAnterior_isap_W As WhereParameter = Nothing
		Private _QdadeSolicitada_isap_W As WhereParameter = Nothing
		Private _QdadeAprovada_isap_W As WhereParameter = Nothing
		Private _CoefAnterior_isap_W As WhereParameter = Nothing
		Private _CoefSolicitado_isap_W As WhereParameter = Nothing
		Private _CoefAprovado_isap_W As WhereParameter = Nothing
		Private _PrecoAnterior_isap_W As WhereParameter = Nothing
		Private _PrecoSolicitado_isap_W As WhereParameter = Nothing
		Private _PrecoAprovado_isap_W As WhereParameter = Nothing
		Private _ReajusteSolicitacao_isap_W As WhereParameter = Nothing
		Private _Anexo_isap_W As WhereParameter = Nothing
		Private _SelecaoAprovacao_isap_W As WhereParameter = Nothing
	End Class	
	
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Lazily builds one AggregateClause for this entity. Its parameters stay in MyBase.Query until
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
	''' Mirrors WhereClause for aggregate parameters. Named properties cache one parameter per
	''' column, TearOff adds a new AggregateParameter on each read, and AggregateClauseReset clears
	''' both the cache and the Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

#Enable Warning
		
		''' <summary>
		''' Stores the entity as BusinessEntity so the tear-offs can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created once and shared by all named aggregate properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
#Disable Warning
		''' <summary>
		''' Unlike the where tear-offs, AddAggregateParameter is given no QuerySource, and the
		''' parameter is built from the column name and Parameters entry without an operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

		
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_isap() As AggregateParameter
				Get
					' Each read adds a new aggregate parameter to the Query, so reading the same
					' tear-off property twice requests two aggregates on Num_isap.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_isap, Parameters.Num_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_isap, Parameters.Empresa_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_isap, Parameters.Obra_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PLMes_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PLMes_isap, Parameters.PLMes_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_isap, Parameters.Ins_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_isap, Parameters.Item_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_isap, Parameters.Comp_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_isap, Parameters.Prod_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_isap, Parameters.Contrato_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSap_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSap_isap, Parameters.NumSap_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_isap, Parameters.Observacao_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalPlanejado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalPlanejado_isap, Parameters.TotalPlanejado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaldoPlanejado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaldoPlanejado_isap, Parameters.SaldoPlanejado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorSolicitado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorSolicitado_isap, Parameters.ValorSolicitado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAprovado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAprovado_isap, Parameters.ValorAprovado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeAnterior_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdadeAnterior_isap, Parameters.QdadeAnterior_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeSolicitada_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdadeSolicitada_isap, Parameters.QdadeSolicitada_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdadeAprovada_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdadeAprovada_isap, Parameters.QdadeAprovada_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefAnterior_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefAnterior_isap, Parameters.CoefAnterior_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefSolicitado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefSolicitado_isap, Parameters.CoefSolicitado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefAprovado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefAprovado_isap, Parameters.CoefAprovado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoAnterior_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAnterior_isap, Parameters.PrecoAnterior_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoSolicitado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoSolicitado_isap, Parameters.PrecoSolicitado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoAprovado_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAprovado_isap, Parameters.PrecoAprovado_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReajusteSolicitacao_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReajusteSolicitacao_isap, Parameters.ReajusteSolicitacao_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_isap, Parameters.Anexo_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SelecaoAprovacao_isap() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SelecaoAprovacao_isap, Parameters.SelecaoAprovacao_isap)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Reads TearOff.Num_isap only on first access. The cached AggregateParameter is returned
		''' afterwards, so repeated reads request a single aggregate.
		''' </summary>
		Public ReadOnly Property Num_isap() As AggregateParameter 
			Get
				If _Num_isap_W Is Nothing Then
					_Num_isap_W = TearOff.Num_isap
				End If
				Return _Num_isap_W
			End Get
		End Property

		Public ReadOnly Property Empresa_isap() As AggregateParameter 
			Get
				If _Empresa_isap_W Is Nothing Then
					_Empresa_isap_W = TearOff.Empresa_isap
				End If
				Return _Empresa_isap_W
			End Get
		End Property

		Public ReadOnly Property Obra_isap() As AggregateParameter 
			Get
				If _Obra_isap_W Is Nothing Then
					_Obra_isap_W = TearOff.Obra_isap
				End If
				Return _Obra_isap_W
			End Get
		End Property

		Public ReadOnly Property PLMes_isap() As AggregateParameter 
			Get
				If _PLMes_isap_W Is Nothing Then
					_PLMes_isap_W = TearOff.PLMes_isap
				End If
				Return _PLMes_isap_W
			End Get
		End Property

		Public ReadOnly Property Ins_isap() As AggregateParameter 
			Get
				If _Ins_isap_W Is Nothing Then
					_Ins_isap_W = TearOff.Ins_isap
				End If
				Return _Ins_isap_W
			End Get
		End Property

		Public ReadOnly Property Item_isap() As AggregateParameter 
			Get
				If _Item_isap_W Is Nothing Then
					_Item_isap_W = TearOff.Item_isap
				End If
				Return _Item_isap_W
			End Get
		End Property

		Public ReadOnly Property Comp_isap() As AggregateParameter 
			Get
				If _Comp_isap_W Is Nothing Then
					_Comp_isap_W = TearOff.Comp_isap
				End If
				Return _Comp_isap_W
			End Get
		End Property

		Public ReadOnly Property Prod_isap() As AggregateParameter 
			Get
				If _Prod_isap_W Is Nothing Then
					_Prod_isap_W = TearOff.Prod_isap
				End If
				Return _Prod_isap_W
			End Get
		End Property

		Public ReadOnly Property Contrato_isap() As AggregateParameter 
			Get
				If _Contrato_isap_W Is Nothing Then
					_Contrato_isap_W = TearOff.Contrato_isap
				End If
				Return _Contrato_isap_W
			End Get
		End Property

		Public ReadOnly Property NumSap_isap() As AggregateParameter 
			Get
				If _NumSap_isap_W Is Nothing Then
					_NumSap_isap_W = TearOff.NumSap_isap
				End If
				Return _NumSap_isap_W
			End Get
		End Property

		Public ReadOnly Property Observacao_isap() As AggregateParameter 
			Get
				If _Observacao_isap_W Is Nothing Then
					_Observacao_isap_W = TearOff.Observacao_isap
				End If
				Return _Observacao_isap_W
			End Get
		End Property

		Public ReadOnly Property TotalPlanejado_isap() As AggregateParameter 
			Get
				If _TotalPlanejado_isap_W Is Nothing Then
					_TotalPlanejado_isap_W = TearOff.TotalPlanejado_isap
				End If
				Return _TotalPlanejado_isap_W
			End Get
		End Property

		Public ReadOnly Property SaldoPlanejado_isap() As AggregateParameter 
			Get
				If _SaldoPlanejado_isap_W Is Nothing Then
					_SaldoPlanejado_isap_W = TearOff.SaldoPlanejado_isap
				End If
				Return _SaldoPlanejado_isap_W
			End Get
		End Property

		Public ReadOnly Property ValorSolicitado_isap() As AggregateParameter 
			Get
				If _ValorSolicitado_isap_W Is Nothing Then
					_ValorSolicitado_isap_W = TearOff.ValorSolicitado_isap
				End If
				Return _ValorSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property ValorAprovado_isap() As AggregateParameter 
			Get
				If _ValorAprovado_isap_W Is Nothing Then
					_ValorAprovado_isap_W = TearOff.ValorAprovado_isap
				End If
				Return _ValorAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeAnterior_isap() As AggregateParameter 
			Get
				If _QdadeAnterior_isap_W Is Nothing Then
					_QdadeAnterior_isap_W = TearOff.QdadeAnterior_isap
				End If
				Return _QdadeAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeSolicitada_isap() As AggregateParameter 
			Get
				If _QdadeSolicitada_isap_W Is Nothing Then
					_QdadeSolicitada_isap_W = TearOff.QdadeSolicitada_isap
				End If
				Return _QdadeSolicitada_isap_W
			End Get
		End Property

		Public ReadOnly Property QdadeAprovada_isap() As AggregateParameter 
			Get
				If _QdadeAprovada_isap_W Is Nothing Then
					_QdadeAprovada_isap_W = TearOff.QdadeAprovada_isap
				End If
				Return _QdadeAprovada_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefAnterior_isap() As AggregateParameter 
			Get
				If _CoefAnterior_isap_W Is Nothing Then
					_CoefAnterior_isap_W = TearOff.CoefAnterior_isap
				End If
				Return _CoefAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefSolicitado_isap() As AggregateParameter 
			Get
				If _CoefSolicitado_isap_W Is Nothing Then
					_CoefSolicitado_isap_W = TearOff.CoefSolicitado_isap
				End If
				Return _CoefSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property CoefAprovado_isap() As AggregateParameter 
			Get
				If _CoefAprovado_isap_W Is Nothing Then
					_CoefAprovado_isap_W = TearOff.CoefAprovado_isap
				End If
				Return _CoefAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoAnterior_isap() As AggregateParameter 
			Get
				If _PrecoAnterior_isap_W Is Nothing Then
					_PrecoAnterior_isap_W = TearOff.PrecoAnterior_isap
				End If
				Return _PrecoAnterior_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoSolicitado_isap() As AggregateParameter 
			Get
				If _PrecoSolicitado_isap_W Is Nothing Then
					_PrecoSolicitado_isap_W = TearOff.PrecoSolicitado_isap
				End If
				Return _PrecoSolicitado_isap_W
			End Get
		End Property

		Public ReadOnly Property PrecoAprovado_isap() As AggregateParameter 
			Get
				If _PrecoAprovado_isap_W Is Nothing Then
					_PrecoAprovado_isap_W = TearOff.PrecoAprovado_isap
				End If
				Return _PrecoAprovado_isap_W
			End Get
		End Property

		Public ReadOnly Property ReajusteSolicitacao_isap() As AggregateParameter 
			Get
				If _ReajusteSolicitacao_isap_W Is Nothing Then
					_ReajusteSolicitacao_isap_W = TearOff.ReajusteSolicitacao_isap
				End If
				Return _ReajusteSolicitacao_isap_W
			End Get
		End Property

		Public ReadOnly Property Anexo_isap() As AggregateParameter 
			Get
				If _Anexo_isap_W Is Nothing Then
					_Anexo_isap_W = TearOff.Anexo_isap
				End If
				Return _Anexo_isap_W
			End Get
		End Property

		Public ReadOnly Property SelecaoAprovacao_isap() As AggregateParameter 
			Get
				If _SelecaoAprovacao_isap_W Is Nothing Then
					_SelecaoAprovacao_isap_W = TearOff.SelecaoAprovacao_isap
				End If
				Return _SelecaoAprovacao_isap_W
			End Get
		End Property

		''' <summary>
		''' Clears the 27 cached aggregate parameters and then flushes all aggregate parameters from
		''' the Query. Both steps are needed to keep the named properties and the query in step.
		''' </summary>
		Public Sub AggregateClauseReset()

	
			_Num_isap_W = Nothing
			_Empresa_isap_W = Nothing
			_Obra_isap_W = Nothing
			_PLMes_isap_W = Nothing
			_Ins_isap_W = Nothing
			_Item_isap_W = Nothing
			_Comp_isap_W = Nothing
			_Prod_isap_W = Nothing
			_Contrato_isap_W = Nothing
			_NumSap_isap_W = Nothing
			_Observacao_isap_W = Nothing
			_TotalPlanejado_isap_W = Nothing
			_SaldoPlanejado_isap_W = Nothing
			_ValorSolicitado_isap_W = Nothing
			_ValorAprovado_isap_W = Nothing
			_QdadeAnterior_isap_W = Nothing
			_QdadeSolicitada_isap_W = Nothing
			_QdadeAprovada_isap_W = Nothing
			_CoefAnterior_isap_W = Nothing
			_CoefSolicitado_isap_W = Nothing
			_CoefAprovado_isap_W = Nothing
			_PrecoAnterior_isap_W = Nothing
			_PrecoSolicitado_isap_W = Nothing
			_PrecoAprovado_isap_W = Nothing
			_ReajusteSolicitacao_isap_W = Nothing
			_Anexo_isap_W = Nothing
			_SelecaoAprovacao_isap_W = Nothing
			' Removes from the Query every aggregate parameter, including those added through
			' TearOff, which have no cache field in this class.
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter


		''' <summary>
		''' One cache field per column, each cleared by AggregateClauseReset.
		''' </summary>
		Private _Num_isap_W As AggregateParameter = Nothing
		Private _Empresa_isap_W As AggregateParameter = Nothing
		Private _Obra_isap_W As AggregateParameter = Nothing
		Private _PLMes_isap_W As AggregateParameter = Nothing
		Private _Ins_isap_W As AggregateParameter = Nothing
		Private _Item_isap_W As AggregateParameter = Nothing
		Private _Comp_isap_W As AggregateParameter = Nothing
		Private _Prod_isap_W As AggregateParameter = Nothing
		Private _Contrato_isap_W As AggregateParameter = Nothing
		Private _NumSap_isap_W As AggregateParameter = Nothing
		Private _Observacao_isap_W As AggregateParameter = Nothing
		Private _TotalPlanejado_isap_W As AggregateParameter = Nothing
		Private _SaldoPlanejado_isap_W As AggregateParameter = Nothing
		Private _ValorSolicitado_isap_W As AggregateParameter = Nothing
		Private _ValorAprovado_isap_W As AggregateParameter = Nothing
		Private _QdadeAnterior_isap_W As AggregateParameter = Nothing
		Private _QdadeSolicitada_isap_W As AggregateParameter = Nothing
		Private _QdadeAprovada_isap_W As AggregateParameter = Nothing
		Private _CoefAnterior_isap_W As AggregateParameter = Nothing
		Private _CoefSolicitado_isap_W As AggregateParameter = Nothing
		Private _CoefAprovado_isap_W As AggregateParameter = Nothing
		Private _PrecoAnterior_isap_W As AggregateParameter = Nothing
		Private _PrecoSolicitado_isap_W As AggregateParameter = Nothing
		Private _PrecoAprovado_isap_W As AggregateParameter = Nothing
		Private _ReajusteSolicitacao_isap_W As AggregateParameter = Nothing
		Private _Anexo_isap_W As AggregateParameter = Nothing
		Private _SelecaoAprovacao_isap_W As AggregateParameter = Nothing
	End Class	
	
	#End Region	
	
	#Region "Command"
	''' <summary>
	''' Builds an INSERT that lists every column except Num_isap and then reads the identity back.
	''' The text uses positional ? markers, which bind to cmd.Parameters in append order. The 26
	''' value markers take the first 26 parameters from CreateParameters, and the final ? in the
	''' SELECT takes Num_isap, which is why Num_isap must stay last there.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim sqlColumns As New StringBuilder()
		Dim sqlVariables As New StringBuilder()
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' chama a rotina que cria os parâmetros do comando
		CreateParameters(cmd)

		' Column names come from the parameter names with @ removed; for example, @Obra_isap
		' becomes [Obra_isap]. Each name in Parameters must therefore equal its column name.
		For Each myPAram as Parameter In cmd.Parameters

			' Num_isap is left out of the column list because the identity value is assigned by
			' the database rather than supplied.
			If myPAram.Name <> _ItensSolicitacaoAprovacaoPlanejamento.Parameters.Num_isap.Name Then
				sqlColumns.Append("[")
				sqlColumns.Append(myPAram.Name.Replace("@",""))
				sqlColumns.Append("],")
				' One ? per included column, appended in step with the column names, so the nth
				' column pairs with the nth marker and the nth parameter.
				sqlVariables.Append("?,")
			End If

		Next

		Dim updateKey As New ParameterClass()
		' The output direction lets the value selected from SCOPE_IDENTITY come back through the
		' Num_isap parameter after execution.
		cmd.Parameters(_ItensSolicitacaoAprovacaoPlanejamento.Parameters.Num_isap.Name).Direction =ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list; with 26 columns neither
		' builder is empty, so the length never goes negative. The resulting shape is INSERT INTO
		' [ItensSolicitacaoAprovacaoPlanejamento] ([Empresa_isap],...,[SelecaoAprovacao_isap])
		' VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " _
															+ " SELECT {3} = SCOPE_IDENTITY()  " _
															 , _
															Me.QuerySource, _
															sqlColumns.ToString(0,sqlColumns.Length -1 ), _
															sqlVariables.ToString(0,sqlVariables.Length -1), _
															"?") 
																

		Return cmd
	End Function

#Enable Warning
	''' <summary>
	''' Reuses the full parameter list with Num_isap last. The statement text comes from
	''' MyBase.GetSQLUpdate, which receives that same collection, so text and parameters are built
	''' from one list.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)	

		Return cmd
	End Function

#Disable Warning		
	''' <summary>
	''' Needs only the key parameter. The declaration text comes from CriaDeclaracaoParametros on
	''' the command, and the DELETE condition comes from GetWherePrimaryKey, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As New StringBuilder()
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
		' Only the key is appended, so the declaration built from cmd covers @Num_isap alone.
		cmd.Parameters.Append(Parameters.Num_isap)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' Appends one parameter per column in a fixed order shared by insert and update. That order is
	''' part of the contract behind the positional ? markers in GetInsertCommand, so reordering
	''' these appends changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As Command)	

		cmd.Parameters.Append(Parameters.Empresa_isap)
		cmd.Parameters.Append(Parameters.Obra_isap)
		cmd.Parameters.Append(Parameters.PLMes_isap)
		cmd.Parameters.Append(Parameters.Ins_isap)
		cmd.Parameters.Append(Parameters.Item_isap)
		cmd.Parameters.Append(Parameters.Comp_isap)
		cmd.Parameters.Append(Parameters.Prod_isap)
		cmd.Parameters.Append(Parameters.Contrato_isap)
		cmd.Parameters.Append(Parameters.NumSap_isap)
		cmd.Parameters.Append(Parameters.Observacao_isap)
		cmd.Parameters.Append(Parameters.TotalPlanejado_isap)
		cmd.Parameters.Append(Parameters.SaldoPlanejado_isap)
		cmd.Parameters.Append(Parameters.ValorSolicitado_isap)
		cmd.Parameters.Append(Parameters.ValorAprovado_isap)
		cmd.Parameters.Append(Parameters.QdadeAnterior_isap)
		cmd.Parameters.Append(Parameters.QdadeSolicitada_isap)
		cmd.Parameters.Append(Parameters.QdadeAprovada_isap)
		cmd.Parameters.Append(Parameters.CoefAnterior_isap)
		cmd.Parameters.Append(Parameters.CoefSolicitado_isap)
		cmd.Parameters.Append(Parameters.CoefAprovado_isap)
		cmd.Parameters.Append(Parameters.PrecoAnterior_isap)
		cmd.Parameters.Append(Parameters.PrecoSolicitado_isap)
		cmd.Parameters.Append(Parameters.PrecoAprovado_isap)
		cmd.Parameters.Append(Parameters.ReajusteSolicitacao_isap)
		cmd.Parameters.Append(Parameters.Anexo_isap)
		cmd.Parameters.Append(Parameters.SelecaoAprovacao_isap)
		' Must remain the last append, because GetInsertCommand binds the trailing ? of its SELECT
		' ... = SCOPE_IDENTITY() to it.
		cmd.Parameters.Append(Parameters.Num_isap)

	End Sub

#Enable Warning
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim param(0) As String
		param(0) = "Num_isap"
		Return Param
	End Function
	
	''' <summary>
	''' The identity column, the same as the key, which is why the insert command leaves it out of
	''' its column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_isap"
	End Function
	
	#End Region

	#Region "Criteria"
	''' <summary>
	''' Moves the cursor to the zero-based row Index. Index 0 or less goes to the first row.
	''' Index RowCount or more calls MoveNext RowCount - 1 times from the first row. For
	''' example, with 3 rows, Index 2 gives two MoveNext calls and lands on the third row,
	''' while Index 5 gives two.
	''' </summary>
	Public Sub Item(Index as Integer)
		' With no rows, Index 0 also takes this branch because 0 >= 0. The loop then runs from 0
		' to -2, does nothing, and leaves the cursor where Rewind put it.
		if Index >= Me.RowCount then
			Me.Rewind()
			For I as Integer = 0 To Me.RowCount -2
				Me.MoveNext()
			Next
		Elseif Index <= 0 then
			Me.Rewind()
		Else
			' For 0 < Index < RowCount the loop runs Index times; with 4 rows, Index 3 makes three
			' MoveNext calls and reaches the last row.
			Me.Rewind()
			
			For I as Integer = 0 To (Index -1)
				Me.MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' Created by the Joins property on first access and registered with the Query at that moment.
	''' </summary>
	Private _joins as JoinsProxy = Nothing
#Enable Warning
	''' <summary>
	''' Crie uma ou mais Join para esta consulta.   
	''' </summary>
	''' <value></value>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only when the proxy is created. Later reads return the same proxy
			' without calling it again.
			if _joins is Nothing then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End if
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Adds an alias indexer over ListJoinsParameter that wraps the stored JoinParameter in a
	''' JoinClause for this table's columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

#Disable Warning		
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias yields Nothing rather than an exception, so callers must check
				' the result. Every read creates a new JoinClause, so its cached condition fields
				' do not survive between two reads of the same alias. Duplicates are still
				' avoided, because the tear-off looks conditions up in the JoinParameter's
				' JoinConditions.
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class		
#Enable Warning
	''' <summary>
	''' Wraps one JoinParameter and exposes its join conditions per column of this table, with the
	''' same cache-plus-tear-off layout as WhereClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off shares this clause's JoinParameter, so any condition it adds is one the
		''' named properties can find again.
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
		''' Both result-column methods act directly on the JoinParameter, so their effect is shared
		''' by every JoinClause that wraps the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
#Enable Warning
		''' <summary>
		''' Clears the JoinParameter's conditions and all 27 cached ones. Both are needed, because a
		''' cached JoinCondition would otherwise refer to an entry no longer in JoinConditions. The
		''' method is Protected, so only a derived class can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_isap_J = Nothing
			_Empresa_isap_J = Nothing
			_Obra_isap_J = Nothing
			_PLMes_isap_J = Nothing
			_Ins_isap_J = Nothing
			_Item_isap_J = Nothing
			_Comp_isap_J = Nothing
			_Prod_isap_J = Nothing
			_Contrato_isap_J = Nothing
			_NumSap_isap_J = Nothing
			_Observacao_isap_J = Nothing
			_TotalPlanejado_isap_J = Nothing
			_SaldoPlanejado_isap_J = Nothing
			_ValorSolicitado_isap_J = Nothing
			_ValorAprovado_isap_J = Nothing
			_QdadeAnterior_isap_J = Nothing
			_QdadeSolicitada_isap_J = Nothing
			_QdadeAprovada_isap_J = Nothing
			_CoefAnterior_isap_J = Nothing
			_CoefSolicitado_isap_J = Nothing
			_CoefAprovado_isap_J = Nothing
			_PrecoAnterior_isap_J = Nothing
			_PrecoSolicitado_isap_J = Nothing
			_PrecoAprovado_isap_J = Nothing
			_ReajusteSolicitacao_isap_J = Nothing
			_Anexo_isap_J = Nothing
			_SelecaoAprovacao_isap_J = Nothing
		End Sub
#Disable Warning
		''' <summary>
		''' Builds the condition's column text from ColumnParameter's name without @. With no
		''' FromJoinClause the bare name is used, such as "Obra_isap"; with one, the name is
		''' qualified by that clause's alias, so alias X gives "[X].[Obra_isap]". An existing
		''' condition with the same text is returned unchanged, so Operand only takes effect the
		''' first time.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim ColumnName as String
			
			If FromJoinClause is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			Dim result as JoinCondition
			
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				result = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' Unlike the tear-off conditions, no table name is passed here (the last argument
				' is Nothing). The dictionary key is the qualified text whenever a FromJoinClause
				' is given.
				result = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				me._joinparameter.AddJoinCondition(result)
			End If
			
			Return result
		End Function

		''' <summary>
		''' Cached like the where properties. TearOff.Num_isap also returns an existing condition
		''' when one is already keyed under the bare column name.
		''' </summary>
		Public ReadOnly Property Num_isap() As JoinCondition
			Get
				If _Num_isap_J Is Nothing Then
					_Num_isap_J = TearOff.Num_isap
				End If
				Return _Num_isap_J
			End Get
		End Property

		Public ReadOnly Property Empresa_isap() As JoinCondition
			Get
				If _Empresa_isap_J Is Nothing Then
					_Empresa_isap_J = TearOff.Empresa_isap
				End If
				Return _Empresa_isap_J
			End Get
		End Property

		Public ReadOnly Property Obra_isap() As JoinCondition
			Get
				If _Obra_isap_J Is Nothing Then
					_Obra_isap_J = TearOff.Obra_isap
				End If
				Return _Obra_isap_J
			End Get
		End Property

		Public ReadOnly Property PLMes_isap() As JoinCondition
			Get
				If _PLMes_isap_J Is Nothing Then
					_PLMes_isap_J = TearOff.PLMes_isap
				End If
				Return _PLMes_isap_J
			End Get
		End Property

		Public ReadOnly Property Ins_isap() As JoinCondition
			Get
				If _Ins_isap_J Is Nothing Then
					_Ins_isap_J = TearOff.Ins_isap
				End If
				Return _Ins_isap_J
			End Get
		End Property

		Public ReadOnly Property Item_isap() As JoinCondition
			Get
				If _Item_isap_J Is Nothing Then
					_Item_isap_J = TearOff.Item_isap
				End If
				Return _Item_isap_J
			End Get
		End Property

		Public ReadOnly Property Comp_isap() As JoinCondition
			Get
				If _Comp_isap_J Is Nothing Then
					_Comp_isap_J = TearOff.Comp_isap
				End If
				Return _Comp_isap_J
			End Get
		End Property

		Public ReadOnly Property Prod_isap() As JoinCondition
			Get
				If _Prod_isap_J Is Nothing Then
					_Prod_isap_J = TearOff.Prod_isap
				End If
				Return _Prod_isap_J
			End Get
		End Property

		Public ReadOnly Property Contrato_isap() As JoinCondition
			Get
				If _Contrato_isap_J Is Nothing Then
					_Contrato_isap_J = TearOff.Contrato_isap
				End If
				Return _Contrato_isap_J
			End Get
		End Property

		Public ReadOnly Property NumSap_isap() As JoinCondition
			Get
				If _NumSap_isap_J Is Nothing Then
					_NumSap_isap_J = TearOff.NumSap_isap
				End If
				Return _NumSap_isap_J
			End Get
		End Property

		Public ReadOnly Property Observacao_isap() As JoinCondition
			Get
				If _Observacao_isap_J Is Nothing Then
					_Observacao_isap_J = TearOff.Observacao_isap
				End If
				Return _Observacao_isap_J
			End Get
		End Property

		Public ReadOnly Property TotalPlanejado_isap() As JoinCondition
			Get
				If _TotalPlanejado_isap_J Is Nothing Then
					_TotalPlanejado_isap_J = TearOff.TotalPlanejado_isap
				End If
				Return _TotalPlanejado_isap_J
			End Get
		End Property

		Public ReadOnly Property SaldoPlanejado_isap() As JoinCondition
			Get
				If _SaldoPlanejado_isap_J Is Nothing Then
					_SaldoPlanejado_isap_J = TearOff.SaldoPlanejado_isap
				End If
				Return _SaldoPlanejado_isap_J
			End Get
		End Property

		Public ReadOnly Property ValorSolicitado_isap() As JoinCondition
			Get
				If _ValorSolicitado_isap_J Is Nothing Then
					_ValorSolicitado_isap_J = TearOff.ValorSolicitado_isap
				End If
				Return _ValorSolicitado_isap_J
			End Get
		End Property

		Public ReadOnly Property ValorAprovado_isap() As JoinCondition
			Get
				If _ValorAprovado_isap_J Is Nothing Then
					_ValorAprovado_isap_J = TearOff.ValorAprovado_isap
				End If
				Return _ValorAprovado_isap_J
			End Get
		End Property

		Public ReadOnly Property QdadeAnterior_isap() As JoinCondition
			Get
				If _QdadeAnterior_isap_J Is Nothing Then
					_QdadeAnterior_isap_J = TearOff.QdadeAnterior_isap
				End If
				Return _QdadeAnterior_isap_J
			End Get
		End Property

		Public ReadOnly Property QdadeSolicitada_isap() As JoinCondition
			Get
				If _QdadeSolicitada_isap_J Is Nothing Then
					_QdadeSolicitada_isap_J = TearOff.QdadeSolicitada_isap
				End If
				Return _QdadeSolicitada_isap_J
			End Get
		End Property

		Public ReadOnly Property QdadeAprovada_isap() As JoinCondition
			Get
				If _QdadeAprovada_isap_J Is Nothing Then
					_QdadeAprovada_isap_J = TearOff.QdadeAprovada_isap
				End If
				Return _QdadeAprovada_isap_J
			End Get
		End Property

		Public ReadOnly Property CoefAnterior_isap() As JoinCondition
			Get
				If _CoefAnterior_isap_J Is Nothing Then
					_CoefAnterior_isap_J = TearOff.CoefAnterior_isap
				End If
				Return _CoefAnterior_isap_J
			End Get
		End Property

		Public ReadOnly Property CoefSolicitado_isap() As JoinCondition
			Get
				If _CoefSolicitado_isap_J Is Nothing Then
					_CoefSolicitado_isap_J = TearOff.CoefSolicitado_isap
				End If
				Return _CoefSolicitado_isap_J
			End Get
		End Property

		Public ReadOnly Property CoefAprovado_isap() As JoinCondition
			Get
				If _CoefAprovado_isap_J Is Nothing Then
					_CoefAprovado_isap_J = TearOff.CoefAprovado_isap
				End If
				Return _CoefAprovado_isap_J
			End Get
		End Property

		Public ReadOnly Property PrecoAnterior_isap() As JoinCondition
			Get
				If _PrecoAnterior_isap_J Is Nothing Then
					_PrecoAnterior_isap_J = TearOff.PrecoAnterior_isap
				End If
				Return _PrecoAnterior_isap_J
			End Get
		End Property

		Public ReadOnly Property PrecoSolicitado_isap() As JoinCondition
			Get
				If _PrecoSolicitado_isap_J Is Nothing Then
					_PrecoSolicitado_isap_J = TearOff.PrecoSolicitado_isap
				End If
				Return _PrecoSolicitado_isap_J
			End Get
		End Property

		Public ReadOnly Property PrecoAprovado_isap() As JoinCondition
			Get
				If _PrecoAprovado_isap_J Is Nothing Then
					_PrecoAprovado_isap_J = TearOff.PrecoAprovado_isap
				End If
				Return _PrecoAprovado_isap_J
			End Get
		End Property

		Public ReadOnly Property ReajusteSolicitacao_isap() As JoinCondition
			Get
				If _ReajusteSolicitacao_isap_J Is Nothing Then
					_ReajusteSolicitacao_isap_J = TearOff.ReajusteSolicitacao_isap
				End If
				Return _ReajusteSolicitacao_isap_J
			End Get
		End Property

		Public ReadOnly Property Anexo_isap() As JoinCondition
			Get
				If _Anexo_isap_J Is Nothing Then
					_Anexo_isap_J = TearOff.Anexo_isap
				End If
				Return _Anexo_isap_J
			End Get
		End Property

		Public ReadOnly Property SelecaoAprovacao_isap() As JoinCondition
			Get
				If _SelecaoAprovacao_isap_J Is Nothing Then
					_SelecaoAprovacao_isap_J = TearOff.SelecaoAprovacao_isap
				End If
				Return _SelecaoAprovacao_isap_J
			End Get
		End Property
		
#Disable Warning	
		''' <summary>
		''' Each property looks up JoinConditions by the bare column name. It adds an Equal
		''' condition tagged with this table's name only when none exists, so unlike the where
		''' tear-offs, repeated reads never add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter
		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Num_isap)
					Else
						' The last argument names this table as a literal and does not follow
						' QuerySource, so a change of table name has to be made in both places.
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Num_isap, Parameters.Num_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Empresa_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Empresa_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Empresa_isap, Parameters.Empresa_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Obra_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Obra_isap, Parameters.Obra_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PLMes_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PLMes_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.PLMes_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.PLMes_isap, Parameters.PLMes_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Ins_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Ins_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Ins_isap, Parameters.Ins_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Item_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Item_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Item_isap, Parameters.Item_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Comp_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Comp_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Comp_isap, Parameters.Comp_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Prod_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Prod_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Prod_isap, Parameters.Prod_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Contrato_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Contrato_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Contrato_isap, Parameters.Contrato_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumSap_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSap_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.NumSap_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.NumSap_isap, Parameters.NumSap_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Observacao_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Observacao_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Observacao_isap, Parameters.Observacao_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TotalPlanejado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TotalPlanejado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.TotalPlanejado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.TotalPlanejado_isap, Parameters.TotalPlanejado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property SaldoPlanejado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SaldoPlanejado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.SaldoPlanejado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.SaldoPlanejado_isap, Parameters.SaldoPlanejado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValorSolicitado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorSolicitado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.ValorSolicitado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.ValorSolicitado_isap, Parameters.ValorSolicitado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValorAprovado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorAprovado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.ValorAprovado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.ValorAprovado_isap, Parameters.ValorAprovado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QdadeAnterior_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QdadeAnterior_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.QdadeAnterior_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.QdadeAnterior_isap, Parameters.QdadeAnterior_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QdadeSolicitada_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QdadeSolicitada_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.QdadeSolicitada_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.QdadeSolicitada_isap, Parameters.QdadeSolicitada_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QdadeAprovada_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QdadeAprovada_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.QdadeAprovada_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.QdadeAprovada_isap, Parameters.QdadeAprovada_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CoefAnterior_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CoefAnterior_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.CoefAnterior_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.CoefAnterior_isap, Parameters.CoefAnterior_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CoefSolicitado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CoefSolicitado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.CoefSolicitado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.CoefSolicitado_isap, Parameters.CoefSolicitado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CoefAprovado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CoefAprovado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.CoefAprovado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.CoefAprovado_isap, Parameters.CoefAprovado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PrecoAnterior_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoAnterior_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.PrecoAnterior_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.PrecoAnterior_isap, Parameters.PrecoAnterior_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PrecoSolicitado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoSolicitado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.PrecoSolicitado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.PrecoSolicitado_isap, Parameters.PrecoSolicitado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property PrecoAprovado_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoAprovado_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.PrecoAprovado_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.PrecoAprovado_isap, Parameters.PrecoAprovado_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ReajusteSolicitacao_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ReajusteSolicitacao_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.ReajusteSolicitacao_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.ReajusteSolicitacao_isap, Parameters.ReajusteSolicitacao_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexo_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexo_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.Anexo_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Anexo_isap, Parameters.Anexo_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property SelecaoAprovacao_isap() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SelecaoAprovacao_isap) Then
						Return Me._clause.JoinConditions(ColumnNames.SelecaoAprovacao_isap)
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.SelecaoAprovacao_isap, Parameters.SelecaoAprovacao_isap, "", WhereParameter.Operand.Equal, False, Nothing, "ItensSolicitacaoAprovacaoPlanejamento")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every lookup and addition in this
			''' tear-off uses.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Set once by the constructor from the JoinParameter that JoinsProxy found for the alias.
		''' </summary>
		Private _joinparameter as JoinParameter
	
		''' <summary>
		''' One cache per column. ClearJoinConditions resets all of them together with the
		''' JoinParameter's dictionary.
		''' </summary>
		Private _Num_isap_J As JoinCondition = Nothing
		Private _Empresa_isap_J As JoinCondition = Nothing
		Private _Obra_isap_J As JoinCondition = Nothing
		Private _PLMes_isap_J As JoinCondition = Nothing
		Private _Ins_isap_J As JoinCondition = Nothing
		Private _Item_isap_J As JoinCondition = Nothing
		Private _Comp_isap_J As JoinCondition = Nothing
		Private _Prod_isap_J As JoinCondition = Nothing
		Private _Contrato_isap_J As JoinCondition = Nothing
		Private _NumSap_isap_J As JoinCondition = Nothing
		Private _Observacao_isap_J As JoinCondition = Nothing
		Private _TotalPlanejado_isap_J As JoinCondition = Nothing
		Private _SaldoPlanejado_isap_J As JoinCondition = Nothing
		Private _ValorSolicitado_isap_J As JoinCondition = Nothing
		Private _ValorAprovado_isap_J As JoinCondition = Nothing
		Private _QdadeAnterior_isap_J As JoinCondition = Nothing
		Private _QdadeSolicitada_isap_J As JoinCondition = Nothing
		Private _QdadeAprovada_isap_J As JoinCondition = Nothing
		Private _CoefAnterior_isap_J As JoinCondition = Nothing
		Private _CoefSolicitado_isap_J As JoinCondition = Nothing
		Private _CoefAprovado_isap_J As JoinCondition = Nothing
		Private _PrecoAnterior_isap_J As JoinCondition = Nothing
		Private _PrecoSolicitado_isap_J As JoinCondition = Nothing
		Private _PrecoAprovado_isap_J As JoinCondition = Nothing
		Private _ReajusteSolicitacao_isap_J As JoinCondition = Nothing
		Private _Anexo_isap_J As JoinCondition = Nothing
		Private _SelecaoAprovacao_isap_J As JoinCondition = Nothing
		
		Private _tearOff As TearOffJoinParameter
	End Class
	#End Region	

	#Region "Info"
	''' <summary>
	''' Runs ValidaDadosNotNull. The Catch rethrows with a bare Throw, which keeps the original
	''' exception and its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo)
		Try
			ValidaDadosNotNull(objItensSolicitacaoAprovacaoPlanejamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_isap As Integer)
	End Sub

	''' <summary>
	''' Collects the names of missing required fields, each followed by a comma, and throws one
	''' ExceptionValoresInvalidos listing them all. For example, when Obra_isap and Comp_isap are
	''' Nothing the list is "Obra_isap,Comp_isap,". An empty string is not Nothing, so it passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo)
		Dim strCamposInvalidos As String = ""
		Try
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.Obra_isap Is Nothing Then
				strCamposInvalidos &= "Obra_isap,"
			End If
			' A DateTime cannot be Nothing, so instead of a null test the date is compared with a
			' fixed value obtained from CDate. Any other date passes.
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.PLMes_isap = CDate("#12:00:00 AM#") Then
				strCamposInvalidos &= "PLMes_isap,"
			End If
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.Ins_isap Is Nothing Then
				strCamposInvalidos &= "Ins_isap,"
			End If
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.Item_isap Is Nothing Then
				strCamposInvalidos &= "Item_isap,"
			End If
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.Comp_isap Is Nothing Then
				strCamposInvalidos &= "Comp_isap,"
			End If
			' The throw comes after all checks, so a single exception reports every missing field
			' instead of stopping at the first.
			If strCamposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so an invalid Info leaves the rowset untouched. When rows are loaded, it
	''' searches them for the Info's key and adds a row only if none matches; on a match, the found
	''' row becomes current and is overwritten with the Info's values. Num_isap itself is never
	''' copied into the row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo)
		Try
			ValidaDados(objItensSolicitacaoAprovacaoPlanejamentoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensSolicitacaoAprovacaoPlanejamentoInfo)
				' EOF after FindByPrimaryKey means no loaded row has the Info's key.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded, the key search is skipped and a row is always added.
				MyBase.AddNew()
			End If
			Empresa_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Empresa_isap
			Obra_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Obra_isap
			PLMes_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.PLMes_isap
			Ins_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Ins_isap
			Item_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Item_isap
			Comp_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Comp_isap
			Prod_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Prod_isap
			Contrato_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Contrato_isap
			NumSap_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.NumSap_isap
			' Observacao_isap, Anexo_isap and SelecaoAprovacao_isap are the three columns whose
			' null state is carried from the Info to the row. Every other column is copied as a
			' plain value.
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Observacao_isap) Then
				MyBase.SetColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Observacao_isap)
			Else
				Observacao_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Observacao_isap
			End If
			TotalPlanejado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.TotalPlanejado_isap
			SaldoPlanejado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.SaldoPlanejado_isap
			ValorSolicitado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.ValorSolicitado_isap
			ValorAprovado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.ValorAprovado_isap
			QdadeAnterior_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.QdadeAnterior_isap
			QdadeSolicitada_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.QdadeSolicitada_isap
			QdadeAprovada_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.QdadeAprovada_isap
			CoefAnterior_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.CoefAnterior_isap
			CoefSolicitado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.CoefSolicitado_isap
			CoefAprovado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.CoefAprovado_isap
			PrecoAnterior_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.PrecoAnterior_isap
			PrecoSolicitado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.PrecoSolicitado_isap
			PrecoAprovado_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.PrecoAprovado_isap
			ReajusteSolicitacao_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.ReajusteSolicitacao_isap
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Anexo_isap) Then
				MyBase.SetColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().Anexo_isap)
			Else
				Anexo_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Anexo_isap
			End If
			If objItensSolicitacaoAprovacaoPlanejamentoInfo.IsColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().SelecaoAprovacao_isap) Then
				MyBase.SetColumnNull(objItensSolicitacaoAprovacaoPlanejamentoInfo.ColumnNames().SelecaoAprovacao_isap)
			Else
				SelecaoAprovacao_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.SelecaoAprovacao_isap
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, delegates to MyBase.Insert with the Info, and returns the Info's Num_isap. The
	''' returned key is whatever that Info holds once the base call finishes; this entity's rows are
	''' not read.
	''' </summary>
	Public Overloads Function Insert(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo) As Integer
		Try
			ValidaDados(objItensSolicitacaoAprovacaoPlanejamentoInfo)
			MyBase.Insert(objItensSolicitacaoAprovacaoPlanejamentoInfo)
			Return objItensSolicitacaoAprovacaoPlanejamentoInfo.Num_isap
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates with the same rules as Insert, then delegates to MyBase.Alter. Nothing is copied
	''' into this entity's rows here.
	''' </summary>
	Public Overloads Sub Alter(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo)
		Try
			ValidaDados(objItensSolicitacaoAprovacaoPlanejamentoInfo)
			MyBase.Alter(objItensSolicitacaoAprovacaoPlanejamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the key and reuses the Info overload, so both paths run the
	''' same database and rowset steps.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_isap As Integer)
		Try
			ValidaDELETE(Num_isap)
			Dim objInfo As New ItensSolicitacaoAprovacaoPlanejamentoInfo()
			objInfo.Num_isap = Num_isap
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then removes the matching row from the loaded rowset
	''' so the in-memory rows stay in step with the table. Only the Info's Num_isap is used for the
	''' local search.
	''' </summary>
	Public Overloads Sub Delete(ByVal objItensSolicitacaoAprovacaoPlanejamentoInfo As ItensSolicitacaoAprovacaoPlanejamentoInfo)
		Dim objItensSolicitacaoAprovacaoPlanejamento As New ItensSolicitacaoAprovacaoPlanejamento()
		Try
			ValidaDELETE(objItensSolicitacaoAprovacaoPlanejamentoInfo.Num_isap)
			MyBase.Delete(objItensSolicitacaoAprovacaoPlanejamentoInfo)
			If MyBase.RowCount <> 0 Then
				' Position and filter are stored because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New ItensSolicitacaoAprovacaoPlanejamentoInfo()
				objInfo.Num_isap = objItensSolicitacaoAprovacaoPlanejamentoInfo.Num_isap
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Both calls use adAffectCurrent, so they act only on the row found by key.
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
	''' Copies the current row into a new Info. Each call returns a fresh object, so changes made to
	''' it reach the rowset only when it is passed back through AddNew or Alter.
	''' </summary>
	Public Function GetInfoData() As ItensSolicitacaoAprovacaoPlanejamentoInfo
		Dim objInfo As New ItensSolicitacaoAprovacaoPlanejamentoInfo()
		' Fields are read only when there is a current row, that is, when the cursor
		' is at neither BOF nor EOF. With no current row, an info with default values
		' is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Num_isap = Num_isap
			objInfo.Empresa_isap = Empresa_isap
			objInfo.Obra_isap = Obra_isap
			objInfo.PLMes_isap = PLMes_isap
			objInfo.Ins_isap = Ins_isap
			objInfo.Item_isap = Item_isap
			objInfo.Comp_isap = Comp_isap
			objInfo.Prod_isap = Prod_isap
			objInfo.Contrato_isap = Contrato_isap
			objInfo.NumSap_isap = NumSap_isap
			' Nullable columns are copied only when not null, leaving the Info's own default
			' otherwise. AddNew checks IsColumnNull on the Info for the same three columns when
			' copying back.
			If Not MyBase.IsColumnNull("Observacao_isap") Then
				objInfo.Observacao_isap = Observacao_isap
			End If
			objInfo.TotalPlanejado_isap = TotalPlanejado_isap
			objInfo.SaldoPlanejado_isap = SaldoPlanejado_isap
			objInfo.ValorSolicitado_isap = ValorSolicitado_isap
			objInfo.ValorAprovado_isap = ValorAprovado_isap
			objInfo.QdadeAnterior_isap = QdadeAnterior_isap
			objInfo.QdadeSolicitada_isap = QdadeSolicitada_isap
			objInfo.QdadeAprovada_isap = QdadeAprovada_isap
			objInfo.CoefAnterior_isap = CoefAnterior_isap
			objInfo.CoefSolicitado_isap = CoefSolicitado_isap
			objInfo.CoefAprovado_isap = CoefAprovado_isap
			objInfo.PrecoAnterior_isap = PrecoAnterior_isap
			objInfo.PrecoSolicitado_isap = PrecoSolicitado_isap
			objInfo.PrecoAprovado_isap = PrecoAprovado_isap
			objInfo.ReajusteSolicitacao_isap = ReajusteSolicitacao_isap
			If Not MyBase.IsColumnNull("Anexo_isap") Then
				objInfo.Anexo_isap = Anexo_isap
			End If
			If Not MyBase.IsColumnNull("SelecaoAprovacao_isap") Then
				objInfo.SelecaoAprovacao_isap = SelecaoAprovacao_isap
			End If
		End If
		Return objInfo
	End Function
	#End Region

	#Region "Where Clause Declarations"
#Disable Warning
	''' <summary>
	''' Factory of ADODB parameters, one per column, each named @ plus the column name.
	''' GetInsertCommand and AddJoinCondition strip the @ to get column names, so these names must
	''' match the table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters
		Public Shared ReadOnly Property Num_isap As Parameter
			Get
				' Each read calls CriaADODBAParameter again. Callers get whatever that call
				' returns; this class holds no parameter field of its own.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_isap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_isap", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_isap", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PLMes_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PLMes_isap", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ins_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_isap", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_isap", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_isap", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Prod_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_isap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_isap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSap_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSap_isap", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Observacao_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Observacao_isap", SqlDbType.VarChar, 800)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPlanejado_isap As Parameter
			Get
				' 6S is a Short literal. The last two arguments give precision and scale, 18 and
				' 6, shared with the Saldo, Valor and Qdade columns.
				Return UAUADODBUtil.CriaADODBAParameter("@TotalPlanejado_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property SaldoPlanejado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SaldoPlanejado_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorSolicitado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorSolicitado_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorAprovado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorAprovado_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property QdadeAnterior_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QdadeAnterior_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property QdadeSolicitada_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QdadeSolicitada_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property QdadeAprovada_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QdadeAprovada_isap", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property CoefAnterior_isap As Parameter
			Get
				' Coef and Preco columns use precision 27 with scale 15, keeping more decimal
				' places than the 18/6 columns above.
				Return UAUADODBUtil.CriaADODBAParameter("@CoefAnterior_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property CoefSolicitado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefSolicitado_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property CoefAprovado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefAprovado_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoAnterior_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoAnterior_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoSolicitado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoSolicitado_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoAprovado_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoAprovado_isap", DataTypeEnum.adDouble, 27, 15S)
			End Get
		End Property

		Public Shared ReadOnly Property ReajusteSolicitacao_isap As Parameter
			Get
				' Bit for the Boolean column. Types here must agree with the typed properties,
				' because the same values flow through both.
				Return UAUADODBUtil.CriaADODBAParameter("@ReajusteSolicitacao_isap", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexo_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_isap", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SelecaoAprovacao_isap As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SelecaoAprovacao_isap", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#Enable Warning

#Disable Warning		
	''' <summary>
	''' Instance properties returning the column names, exposed to COM through ComClass, while
	''' ColumnNames is ComVisible(False). Both classes must list the same strings, and
	''' ColumnNamesCOM returns a cached instance of this class.
	''' </summary>
	<ComClass()>
	Public Class ItensSolicitacaoAprovacaoPlanejamentoColumnNames
		Public ReadOnly Property Num_isap() as String
			Get
				Return "Num_isap"
			End Get
		End Property

		Public ReadOnly Property Empresa_isap() as String
			Get
				Return "Empresa_isap"
			End Get
		End Property

		Public ReadOnly Property Obra_isap() as String
			Get
				Return "Obra_isap"
			End Get
		End Property

		Public ReadOnly Property PLMes_isap() as String
			Get
				Return "PLMes_isap"
			End Get
		End Property

		Public ReadOnly Property Ins_isap() as String
			Get
				Return "Ins_isap"
			End Get
		End Property

		Public ReadOnly Property Item_isap() as String
			Get
				Return "Item_isap"
			End Get
		End Property

		Public ReadOnly Property Comp_isap() as String
			Get
				Return "Comp_isap"
			End Get
		End Property

		Public ReadOnly Property Prod_isap() as String
			Get
				Return "Prod_isap"
			End Get
		End Property

		Public ReadOnly Property Contrato_isap() as String
			Get
				Return "Contrato_isap"
			End Get
		End Property

		Public ReadOnly Property NumSap_isap() as String
			Get
				Return "NumSap_isap"
			End Get
		End Property

		Public ReadOnly Property Observacao_isap() as String
			Get
				Return "Observacao_isap"
			End Get
		End Property

		Public ReadOnly Property TotalPlanejado_isap() as String
			Get
				Return "TotalPlanejado_isap"
			End Get
		End Property

		Public ReadOnly Property SaldoPlanejado_isap() as String
			Get
				Return "SaldoPlanejado_isap"
			End Get
		End Property

		Public ReadOnly Property ValorSolicitado_isap() as String
			Get
				Return "ValorSolicitado_isap"
			End Get
		End Property

		Public ReadOnly Property ValorAprovado_isap() as String
			Get
				Return "ValorAprovado_isap"
			End Get
		End Property

		Public ReadOnly Property QdadeAnterior_isap() as String
			Get
				Return "QdadeAnterior_isap"
			End Get
		End Property

		Public ReadOnly Property QdadeSolicitada_isap() as String
			Get
				Return "QdadeSolicitada_isap"
			End Get
		End Property

		Public ReadOnly Property QdadeAprovada_isap() as String
			Get
				Return "QdadeAprovada_isap"
			End Get
		End Property

		Public ReadOnly Property CoefAnterior_isap() as String
			Get
				Return "CoefAnterior_isap"
			End Get
		End Property

		Public ReadOnly Property CoefSolicitado_isap() as String
			Get
				Return "CoefSolicitado_isap"
			End Get
		End Property

		Public ReadOnly Property CoefAprovado_isap() as String
			Get
				Return "CoefAprovado_isap"
			End Get
		End Property

		Public ReadOnly Property PrecoAnterior_isap() as String
			Get
				Return "PrecoAnterior_isap"
			End Get
		End Property

		Public ReadOnly Property PrecoSolicitado_isap() as String
			Get
				Return "PrecoSolicitado_isap"
			End Get
		End Property

		Public ReadOnly Property PrecoAprovado_isap() as String
			Get
				Return "PrecoAprovado_isap"
			End Get
		End Property

		Public ReadOnly Property ReajusteSolicitacao_isap() as String
			Get
				Return "ReajusteSolicitacao_isap"
			End Get
		End Property

		Public ReadOnly Property Anexo_isap() as String
			Get
				Return "Anexo_isap"
			End Get
		End Property

		Public ReadOnly Property SelecaoAprovacao_isap() as String
			Get
				Return "SelecaoAprovacao_isap"
			End Get
		End Property

	End Class		
#Enable Warning
#Disable Warning		
	''' <summary>
	''' Compile-time constants used by the where, aggregate and join tear-offs. The JoinConditions
	''' keys created by TearOffJoinParameter are exactly these strings.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const Num_isap As String = "Num_isap"
		Public Const Empresa_isap As String = "Empresa_isap"
		Public Const Obra_isap As String = "Obra_isap"
		Public Const PLMes_isap As String = "PLMes_isap"
		Public Const Ins_isap As String = "Ins_isap"
		Public Const Item_isap As String = "Item_isap"
		Public Const Comp_isap As String = "Comp_isap"
		Public Const Prod_isap As String = "Prod_isap"
		Public Const Contrato_isap As String = "Contrato_isap"
		Public Const NumSap_isap As String = "NumSap_isap"
		Public Const Observacao_isap As String = "Observacao_isap"
		Public Const TotalPlanejado_isap As String = "TotalPlanejado_isap"
		Public Const SaldoPlanejado_isap As String = "SaldoPlanejado_isap"
		Public Const ValorSolicitado_isap As String = "ValorSolicitado_isap"
		Public Const ValorAprovado_isap As String = "ValorAprovado_isap"
		Public Const QdadeAnterior_isap As String = "QdadeAnterior_isap"
		Public Const QdadeSolicitada_isap As String = "QdadeSolicitada_isap"
		Public Const QdadeAprovada_isap As String = "QdadeAprovada_isap"
		Public Const CoefAnterior_isap As String = "CoefAnterior_isap"
		Public Const CoefSolicitado_isap As String = "CoefSolicitado_isap"
		Public Const CoefAprovado_isap As String = "CoefAprovado_isap"
		Public Const PrecoAnterior_isap As String = "PrecoAnterior_isap"
		Public Const PrecoSolicitado_isap As String = "PrecoSolicitado_isap"
		Public Const PrecoAprovado_isap As String = "PrecoAprovado_isap"
		Public Const ReajusteSolicitacao_isap As String = "ReajusteSolicitacao_isap"
		Public Const Anexo_isap As String = "Anexo_isap"
		Public Const SelecaoAprovacao_isap As String = "SelecaoAprovacao_isap"
	End Class		
#Enable Warning

	#End Region	
	
	#Region "MyFields" 
	''' <summary>
	''' One Field slot per column. Every typed property passes its slot to MyBase.GetField together
	''' with the column name. The auto-properties start as Nothing.
	''' </summary>
	Private class MyFields
		Public Property Num_isap As Field
		Public Property Empresa_isap As Field
		Public Property Obra_isap As Field
		Public Property PLMes_isap As Field
		Public Property Ins_isap As Field
		Public Property Item_isap As Field
		Public Property Comp_isap As Field
		Public Property Prod_isap As Field
		Public Property Contrato_isap As Field
		Public Property NumSap_isap As Field
		Public Property Observacao_isap As Field
		Public Property TotalPlanejado_isap As Field
		Public Property SaldoPlanejado_isap As Field
		Public Property ValorSolicitado_isap As Field
		Public Property ValorAprovado_isap As Field
		Public Property QdadeAnterior_isap As Field
		Public Property QdadeSolicitada_isap As Field
		Public Property QdadeAprovada_isap As Field
		Public Property CoefAnterior_isap As Field
		Public Property CoefSolicitado_isap As Field
		Public Property CoefAprovado_isap As Field
		Public Property PrecoAnterior_isap As Field
		Public Property PrecoSolicitado_isap As Field
		Public Property PrecoAprovado_isap As Field
		Public Property ReajusteSolicitacao_isap As Field
		Public Property Anexo_isap As Field
		Public Property SelecaoAprovacao_isap As Field
	End Class
   	#End Region	

End Class
