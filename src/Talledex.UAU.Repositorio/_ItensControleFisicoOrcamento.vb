' Maps the ItensControleFisicoOrcamento table onto the SqlClientEntity base. The base holds the
' loaded rows and the cursor, and each of the 14 columns gets a typed property, a string property
' that treats empty as null, a column-name constant and a parameter factory. Where, Aggregate and
' Joins return builders created on first use that add conditions, aggregates and joins to the
' entity's Query; each keeps per-column caches that have to be cleared together with what it
' added. AddNew, Insert and Alter take an ItensControleFisicoOrcamentoInfo, check its required
' fields through ValidaDados, and either stage it in the local rows or hand it to the base; Delete
' uses ValidaDELETE instead, and GetInfoData copies the current row back out. GetInsertCommand and
' GetUpdateCommand build their commands from CreateParameters, which appends Num_icfo last so the
' insert can read the identity back through SCOPE_IDENTITY.
Option Strict On
Option Explicit On
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Data

''' <summary>
''' Declared MustInherit, so it is used through a subclass. Everything that touches rows goes
''' through MyBase: GetField and the typed Get and Set helpers, IsColumnNull and SetColumnNull,
''' LoadFromSql, FindByPrimaryKey, and the cursor calls Rewind and MoveNext.
''' </summary>
Public MustInherit Class _ItensControleFisicoOrcamento
	Inherits SqlClientEntity

	Public Sub New() 
		' Every SQL text built in this class names this table through QuerySource.
		Me.QuerySource = "ItensControleFisicoOrcamento"
	End Sub

	''' <summary>
	''' Forwards to the base and adds a blank row with no lookup. The overload that takes an info
	''' reaches the same base call, but it first searches the loaded rows for the info's key and can
	''' end up overwriting an existing row instead.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns the Boolean from the base LoadFromSql unchanged. Because the text is a plain SELECT
	''' *, the columns arrive under their table names, which are the names that every GetField and
	''' IsColumnNull call in this class looks up.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		Dim parameters As ListDictionary = Nothing
		' Loads every row of the table. No parameters are needed, so Nothing is passed.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Overridable, so a subclass can replace how a single row is loaded. The dictionary holds one
	''' entry, keyed by a parameter object from the Parameters factory and valued with the Num_icfo
	''' argument, and the same dictionary serves both the declaration text and the LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_icfo As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim param As String = ""		
		parameters.Add(_ItensControleFisicoOrcamento.Parameters.Num_icfo,Num_icfo)

		' The text produced from the parameter list goes in front of the SELECT, so the query runs
		' with the parameters it names already in place.
		Dim sqlWhere As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point param is still empty, so the text ends in "WHERE ". The key condition is
		' appended only on the LoadFromSql line, after GetWherePrimaryKey has filled param. Keep
		' that order, or the WHERE would be left without a condition.
		sqlWhere = String.Concat(sqlWhere, "SELECT * FROM [", Me.QuerySource, "] WHERE ", param)
		param = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlWhere + param, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Each constant equals its column name exactly. GetField, IsColumnNull, SetColumnNull and the
	''' where, aggregate and join builders all find columns through these strings, so renaming a
	''' column in the table means changing the string value here and not only the identifier.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		
		Public Const Num_icfo As String = "Num_icfo"
		Public Const NumIabc_icfo As String = "NumIabc_icfo"
		Public Const NumCfo_icfo As String = "NumCfo_icfo"
		Public Const CodIns_icfo As String = "CodIns_icfo"
		Public Const DataCadastro_icfo As String = "DataCadastro_icfo"
		Public Const Quem_icfo As String = "Quem_icfo"
		Public Const QuantidadeEmPedido_icfo As String = "QuantidadeEmPedido_icfo"
		Public Const QuantidadeComprasRealizadas_icfo As String = "QuantidadeComprasRealizadas_icfo"
		Public Const DataAlteracaoVinculo_icfo As String = "DataAlteracaoVinculo_icfo"
		Public Const QuemAlterou_icfo As String = "QuemAlterou_icfo"
		Public Const NumJusPadrao_icfo As String = "NumJusPadrao_icfo"
		Public Const QuantidadeEmContrato_icfo As String = "QuantidadeEmContrato_icfo"
		Public Const TipoControle_icfo As String = "TipoControle_icfo"
		Public Const Anexos_icfo As String = "Anexos_icfo"
	End Class

	''' <summary>
	''' Each property returns the matching ColumnNames constant, so a column added to one list must
	''' be added to the other as well, or COM callers will not see it.
	''' </summary>
	<ComClass()> Public Class ItensControleFisicoOrcamentoColumnNames
		
		Public ReadOnly Property Num_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.Num_icfo
			End Get
		End Property
		Public ReadOnly Property NumIabc_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.NumIabc_icfo
			End Get
		End Property
		Public ReadOnly Property NumCfo_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.NumCfo_icfo
			End Get
		End Property
		Public ReadOnly Property CodIns_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.CodIns_icfo
			End Get
		End Property
		Public ReadOnly Property DataCadastro_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.DataCadastro_icfo
			End Get
		End Property
		Public ReadOnly Property Quem_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.Quem_icfo
			End Get
		End Property
		Public ReadOnly Property QuantidadeEmPedido_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.QuantidadeEmPedido_icfo
			End Get
		End Property
		Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.QuantidadeComprasRealizadas_icfo
			End Get
		End Property
		Public ReadOnly Property DataAlteracaoVinculo_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.DataAlteracaoVinculo_icfo
			End Get
		End Property
		Public ReadOnly Property QuemAlterou_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.QuemAlterou_icfo
			End Get
		End Property
		Public ReadOnly Property NumJusPadrao_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.NumJusPadrao_icfo
			End Get
		End Property
		Public ReadOnly Property QuantidadeEmContrato_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.QuantidadeEmContrato_icfo
			End Get
		End Property
		Public ReadOnly Property TipoControle_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.TipoControle_icfo
			End Get
		End Property
		Public ReadOnly Property Anexos_icfo() As String
			Get
				Return _ItensControleFisicoOrcamento.ColumnNames.Anexos_icfo
			End Get
		End Property

	End Class

	Private _columnNamesCOM As ItensControleFisicoOrcamentoColumnNames

	''' <summary>
	''' Created on first call and reused afterwards, which gives COM callers the column names
	''' without the shared constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensControleFisicoOrcamentoColumnNames 
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ItensControleFisicoOrcamentoColumnNames()
		End If
			
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' The typed accessors read and write the current row. Each one passes its MyFields slot and
	''' column name to GetField, then converts with the base's typed getter or setter. No null check
	''' happens on this path, which is why AddNew and GetInfoData test IsColumnNull themselves for
	''' the nullable columns before they use these properties.
	''' </summary>
	Public Overridable Property Num_icfo() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_icfo, ColumnNames.Num_icfo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_icfo, ColumnNames.Num_icfo), Value)
		End Set
	End Property

	Public Overridable Property NumIabc_icfo() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumIabc_icfo, ColumnNames.NumIabc_icfo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumIabc_icfo, ColumnNames.NumIabc_icfo), Value)
		End Set
	End Property

	Public Overridable Property NumCfo_icfo() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCfo_icfo, ColumnNames.NumCfo_icfo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumCfo_icfo, ColumnNames.NumCfo_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' The setter passes Value to SetString with no length check of its own. The limit of 10
	''' appears only in the parameter definition in Parameters.CodIns_icfo.
	''' </summary>
	Public Overridable Property CodIns_icfo() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_icfo, ColumnNames.CodIns_icfo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_icfo, ColumnNames.CodIns_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull treats an info whose DataCadastro_icfo was never assigned as missing this
	''' column. A DateTime default that reaches this property from elsewhere is not checked here.
	''' </summary>
	Public Overridable Property DataCadastro_icfo() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCadastro_icfo, ColumnNames.DataCadastro_icfo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCadastro_icfo, ColumnNames.DataCadastro_icfo), Value)
		End Set
	End Property

	Public Overridable Property Quem_icfo() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_icfo, ColumnNames.Quem_icfo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Quem_icfo, ColumnNames.Quem_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' The three quantity columns are exposed as Double here and sent as adDouble parameters. Their
	''' factory call takes the extra arguments 22 and 10 instead of a SqlDbType and a size.
	''' </summary>
	Public Overridable Property QuantidadeEmPedido_icfo() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeEmPedido_icfo, ColumnNames.QuantidadeEmPedido_icfo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QuantidadeEmPedido_icfo, ColumnNames.QuantidadeEmPedido_icfo), Value)
		End Set
	End Property

	Public Overridable Property QuantidadeComprasRealizadas_icfo() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeComprasRealizadas_icfo, ColumnNames.QuantidadeComprasRealizadas_icfo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QuantidadeComprasRealizadas_icfo, ColumnNames.QuantidadeComprasRealizadas_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' DataAlteracaoVinculo_icfo is one of the five columns that AddNew and GetInfoData treat as
	''' nullable. Read it only after IsColumnNull reports the column as set, as GetInfoData does.
	''' </summary>
	Public Overridable Property DataAlteracaoVinculo_icfo() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlteracaoVinculo_icfo, ColumnNames.DataAlteracaoVinculo_icfo))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlteracaoVinculo_icfo, ColumnNames.DataAlteracaoVinculo_icfo), Value)
		End Set
	End Property

	Public Overridable Property QuemAlterou_icfo() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.QuemAlterou_icfo, ColumnNames.QuemAlterou_icfo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.QuemAlterou_icfo, ColumnNames.QuemAlterou_icfo), Value)
		End Set
	End Property

	Public Overridable Property NumJusPadrao_icfo() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumJusPadrao_icfo, ColumnNames.NumJusPadrao_icfo))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumJusPadrao_icfo, ColumnNames.NumJusPadrao_icfo), Value)
		End Set
	End Property

	Public Overridable Property QuantidadeEmContrato_icfo() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QuantidadeEmContrato_icfo, ColumnNames.QuantidadeEmContrato_icfo))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QuantidadeEmContrato_icfo, ColumnNames.QuantidadeEmContrato_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter declared for this column, and both hold 0 to 255. Any
	''' value this property can store therefore fits the parameter when the row is written.
	''' </summary>
	Public Overridable Property TipoControle_icfo() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoControle_icfo, ColumnNames.TipoControle_icfo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoControle_icfo, ColumnNames.TipoControle_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' Anexos_icfo is also Byte and TinyInt, but unlike TipoControle_icfo it is on the nullable
	''' list that AddNew and GetInfoData check before copying.
	''' </summary>
	Public Overridable Property Anexos_icfo() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_icfo, ColumnNames.Anexos_icfo))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_icfo, ColumnNames.Anexos_icfo), Value)
		End Set
	End Property

	''' <summary>
	''' Text access maps null to String.Empty both ways: a null column reads as "", and assigning ""
	''' stores a database null. Any other text is converted by the base class and assigned through
	''' the typed property.
	''' </summary>
	Public Overridable Property s_Num_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_icfo) Then
				Return String.Empty
			Else
				' The base formats the stored integer as text. The getter reaches this branch only
				' for a non-null column, so "" is never produced here and stays reserved for null.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_icfo, ColumnNames.Num_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			' Only an exact empty string sets the column to null. Whitespace and other text go
			' through the conversion instead.
			If String.Empty = Value Then
				' SetColumnNull is given only the column name, while the typed setters go through
				' GetField with both the slot and the name.
				MyBase.SetColumnNull(ColumnNames.Num_icfo)
			Else
				' Assigning through Me.Num_icfo rather than calling the base setter directly means
				' that a subclass override of the typed property also runs when text is assigned.
				' The same holds for every s_ setter below.
				Me.Num_icfo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumIabc_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumIabc_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIabc_icfo, ColumnNames.NumIabc_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumIabc_icfo)
			Else
				Me.NumIabc_icfo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCfo_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCfo_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCfo_icfo, ColumnNames.NumCfo_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCfo_icfo)
			Else
				Me.NumCfo_icfo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text columns follow the same rule. Assigning "" through s_CodIns_icfo makes the column null,
	''' and only the typed CodIns_icfo property passes an empty string on to SetString.
	''' </summary>
	Public Overridable Property s_CodIns_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodIns_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_icfo, ColumnNames.CodIns_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodIns_icfo)
			Else
				Me.CodIns_icfo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCadastro_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCadastro_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCadastro_icfo, ColumnNames.DataCadastro_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCadastro_icfo)
			Else
				Me.DataCadastro_icfo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Quem_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_icfo, ColumnNames.Quem_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Quem_icfo)
			Else
				' As with CodIns_icfo, a Quem_icfo of "" cannot be stored through this property.
				' That matters because ValidaDadosNotNull accepts an empty string for this field
				' and rejects only Nothing.
				Me.Quem_icfo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QuantidadeEmPedido_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QuantidadeEmPedido_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeEmPedido_icfo, ColumnNames.QuantidadeEmPedido_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QuantidadeEmPedido_icfo)
			Else
				Me.QuantidadeEmPedido_icfo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QuantidadeComprasRealizadas_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QuantidadeComprasRealizadas_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeComprasRealizadas_icfo, ColumnNames.QuantidadeComprasRealizadas_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QuantidadeComprasRealizadas_icfo)
			Else
				Me.QuantidadeComprasRealizadas_icfo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlteracaoVinculo_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlteracaoVinculo_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlteracaoVinculo_icfo, ColumnNames.DataAlteracaoVinculo_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlteracaoVinculo_icfo)
			Else
				Me.DataAlteracaoVinculo_icfo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QuemAlterou_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QuemAlterou_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemAlterou_icfo, ColumnNames.QuemAlterou_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QuemAlterou_icfo)
			Else
				Me.QuemAlterou_icfo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumJusPadrao_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumJusPadrao_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusPadrao_icfo, ColumnNames.NumJusPadrao_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumJusPadrao_icfo)
			Else
				' NumJusPadrao_icfo is nullable in AddNew and GetInfoData, so for this column the
				' null written by "" is a value the rest of the class expects to see.
				Me.NumJusPadrao_icfo = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QuantidadeEmContrato_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QuantidadeEmContrato_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QuantidadeEmContrato_icfo, ColumnNames.QuantidadeEmContrato_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QuantidadeEmContrato_icfo)
			Else
				Me.QuantidadeEmContrato_icfo = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoControle_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoControle_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoControle_icfo, ColumnNames.TipoControle_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoControle_icfo)
			Else
				' The conversion to Byte happens in SetByteAsString before the typed setter runs,
				' so a subclass override of TipoControle_icfo receives a value that has already
				' been converted.
				Me.TipoControle_icfo = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_icfo() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_icfo) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_icfo, ColumnNames.Anexos_icfo))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_icfo)
			Else
				Me.Anexos_icfo = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Each parameter name is the column name with "@" in front. GetInsertCommand and
	''' AddJoinCondition get the column name back by removing "@" from Name, so the two must stay
	''' identical apart from that prefix.
	''' </summary>
	<ComVisible(False)>Public Class Parameters
		
		''' <summary>
		''' Each read calls the factory again. The name, database type and size defined here are
		''' what every command in this class uses for the column.
		''' </summary>
		Public Shared ReadOnly Property Num_icfo() As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width types Int, DateTime and TinyInt. Only the
				' three varchar columns carry a length: 10 for CodIns_icfo and 8 each for
				' Quem_icfo and QuemAlterou_icfo.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_icfo", System.Data.SqlDbType.Int,0)
			End Get
		End Property
		Public Shared ReadOnly Property NumIabc_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIabc_icfo", System.Data.SqlDbType.Int,0)
			End Get
		End Property
		Public Shared ReadOnly Property NumCfo_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCfo_icfo", System.Data.SqlDbType.Int,0)
			End Get
		End Property
		Public Shared ReadOnly Property CodIns_icfo() As UAUADODB.Parameter
			Get
				' CodIns_icfo is sent as a varchar of size 10.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_icfo", System.Data.SqlDbType.VarChar,10)
			End Get
		End Property
		Public Shared ReadOnly Property DataCadastro_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCadastro_icfo", System.Data.SqlDbType.DateTime,0)
			End Get
		End Property
		Public Shared ReadOnly Property Quem_icfo() As UAUADODB.Parameter
			Get
				' Quem_icfo is sent as a varchar of size 8. QuemAlterou_icfo below uses the same
				' size.
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_icfo", System.Data.SqlDbType.VarChar,8)
			End Get
		End Property
		Public Shared ReadOnly Property QuantidadeEmPedido_icfo() As UAUADODB.Parameter
			Get
				' This is the second form of the factory call, used only by the three Double
				' columns. It takes an ADO DataTypeEnum value and two numbers, 22 and 10, where
				' the other columns pass a SqlDbType and one size.
				Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeEmPedido_icfo", UAUADODB.DataTypeEnum.adDouble,22,10)
			End Get
		End Property
		Public Shared ReadOnly Property QuantidadeComprasRealizadas_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeComprasRealizadas_icfo", UAUADODB.DataTypeEnum.adDouble,22,10)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlteracaoVinculo_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlteracaoVinculo_icfo", System.Data.SqlDbType.DateTime,0)
			End Get
		End Property
		Public Shared ReadOnly Property QuemAlterou_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuemAlterou_icfo", System.Data.SqlDbType.VarChar,8)
			End Get
		End Property
		Public Shared ReadOnly Property NumJusPadrao_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumJusPadrao_icfo", System.Data.SqlDbType.Int,0)
			End Get
		End Property
		Public Shared ReadOnly Property QuantidadeEmContrato_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeEmContrato_icfo", UAUADODB.DataTypeEnum.adDouble,22,10)
			End Get
		End Property
		Public Shared ReadOnly Property TipoControle_icfo() As UAUADODB.Parameter
			Get
				' TinyInt is declared for both Byte columns, TipoControle_icfo and Anexos_icfo.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_icfo", System.Data.SqlDbType.TinyInt,0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_icfo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_icfo", System.Data.SqlDbType.TinyInt,0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot together with the
	''' column name to GetField.
	''' </summary>
	Private fields As New MyFields()
	
	''' <summary>
	''' Every slot starts as Nothing. In this class a slot is used only as the first argument to
	''' GetField, next to its column name, so whatever a slot comes to hold is decided inside
	''' GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_icfo() As UAUADODB.Field
			Get
				Return m_Num_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_Num_icfo = Value
			End Set
		End Property
		Private m_Num_icfo As UAUADODB.Field
		Public Property NumIabc_icfo() As UAUADODB.Field
			Get
				Return m_NumIabc_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_NumIabc_icfo = Value
			End Set
		End Property
		Private m_NumIabc_icfo As UAUADODB.Field
		Public Property NumCfo_icfo() As UAUADODB.Field
			Get
				Return m_NumCfo_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_NumCfo_icfo = Value
			End Set
		End Property
		Private m_NumCfo_icfo As UAUADODB.Field
		Public Property CodIns_icfo() As UAUADODB.Field
			Get
				Return m_CodIns_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_CodIns_icfo = Value
			End Set
		End Property
		Private m_CodIns_icfo As UAUADODB.Field
		Public Property DataCadastro_icfo() As UAUADODB.Field
			Get
				Return m_DataCadastro_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_DataCadastro_icfo = Value
			End Set
		End Property
		Private m_DataCadastro_icfo As UAUADODB.Field
		Public Property Quem_icfo() As UAUADODB.Field
			Get
				Return m_Quem_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_Quem_icfo = Value
			End Set
		End Property
		Private m_Quem_icfo As UAUADODB.Field
		Public Property QuantidadeEmPedido_icfo() As UAUADODB.Field
			Get
				Return m_QuantidadeEmPedido_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_QuantidadeEmPedido_icfo = Value
			End Set
		End Property
		Private m_QuantidadeEmPedido_icfo As UAUADODB.Field
		Public Property QuantidadeComprasRealizadas_icfo() As UAUADODB.Field
			Get
				Return m_QuantidadeComprasRealizadas_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_QuantidadeComprasRealizadas_icfo = Value
			End Set
		End Property
		Private m_QuantidadeComprasRealizadas_icfo As UAUADODB.Field
		Public Property DataAlteracaoVinculo_icfo() As UAUADODB.Field
			Get
				Return m_DataAlteracaoVinculo_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_DataAlteracaoVinculo_icfo = Value
			End Set
		End Property
		Private m_DataAlteracaoVinculo_icfo As UAUADODB.Field
		Public Property QuemAlterou_icfo() As UAUADODB.Field
			Get
				Return m_QuemAlterou_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_QuemAlterou_icfo = Value
			End Set
		End Property
		Private m_QuemAlterou_icfo As UAUADODB.Field
		Public Property NumJusPadrao_icfo() As UAUADODB.Field
			Get
				Return m_NumJusPadrao_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_NumJusPadrao_icfo = Value
			End Set
		End Property
		Private m_NumJusPadrao_icfo As UAUADODB.Field
		Public Property QuantidadeEmContrato_icfo() As UAUADODB.Field
			Get
				Return m_QuantidadeEmContrato_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_QuantidadeEmContrato_icfo = Value
			End Set
		End Property
		Private m_QuantidadeEmContrato_icfo As UAUADODB.Field
		Public Property TipoControle_icfo() As UAUADODB.Field
			Get
				Return m_TipoControle_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_TipoControle_icfo = Value
			End Set
		End Property
		Private m_TipoControle_icfo As UAUADODB.Field
		Public Property Anexos_icfo() As UAUADODB.Field
			Get
				Return m_Anexos_icfo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				m_Anexos_icfo = Value
			End Set
		End Property
		Private m_Anexos_icfo As UAUADODB.Field
	End Class

	''' <summary>
	''' Holds the entity, so every condition built here is added to that entity's Query. The caller
	''' gets the WhereParameter back to work on further, and the same object also sits in the
	''' query's list.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each property read on TearOff adds another parameter to the query. Use it to put two
		''' conditions on the same column, for example a lower and an upper bound. The properties on
		''' WhereClause itself add a column's parameter only once until reset.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' A single tear-off per clause is enough because it holds nothing but the back
				' reference to this clause and keeps no state per column.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_icfo() As WhereParameter
				Get
					' Every condition starts with Operand.Equal and a parameter object from the
					' factory, which gives it the column's database type and size. The entity's
					' QuerySource is passed along with it, so the condition is registered under
					' this table's name.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Num_icfo, _ItensControleFisicoOrcamento.Parameters.Num_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumIabc_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumIabc_icfo, _ItensControleFisicoOrcamento.Parameters.NumIabc_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumCfo_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumCfo_icfo, _ItensControleFisicoOrcamento.Parameters.NumCfo_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property CodIns_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.CodIns_icfo, _ItensControleFisicoOrcamento.Parameters.CodIns_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataCadastro_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataCadastro_icfo, _ItensControleFisicoOrcamento.Parameters.DataCadastro_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Quem_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Quem_icfo, _ItensControleFisicoOrcamento.Parameters.Quem_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmPedido_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.QuantidadeEmPedido_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmPedido_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.QuantidadeComprasRealizadas_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeComprasRealizadas_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataAlteracaoVinculo_icfo() As WhereParameter
				Get
					' Reading this property twice adds two conditions on
					' DataAlteracaoVinculo_icfo, which suits a date range. The cached
					' DataAlteracaoVinculo_icfo property on WhereClause adds it only once.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataAlteracaoVinculo_icfo, _ItensControleFisicoOrcamento.Parameters.DataAlteracaoVinculo_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property QuemAlterou_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.QuemAlterou_icfo, _ItensControleFisicoOrcamento.Parameters.QuemAlterou_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumJusPadrao_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumJusPadrao_icfo, _ItensControleFisicoOrcamento.Parameters.NumJusPadrao_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmContrato_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.QuantidadeEmContrato_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmContrato_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property TipoControle_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.TipoControle_icfo, _ItensControleFisicoOrcamento.Parameters.TipoControle_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Anexos_icfo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Anexos_icfo, _ItensControleFisicoOrcamento.Parameters.Anexos_icfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		''' <summary>
		''' The first read creates the parameter and registers it with the query. Later reads return
		''' that same instance, so repeated access does not add duplicate conditions.
		''' </summary>
		Public ReadOnly Property Num_icfo() As WhereParameter
			Get
				If _Num_icfo_W Is Nothing Then
					_Num_icfo_W = TearOff.Num_icfo
				End If
				Return _Num_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumIabc_icfo() As WhereParameter
			Get
				If _NumIabc_icfo_W Is Nothing Then
					_NumIabc_icfo_W = TearOff.NumIabc_icfo
				End If
				Return _NumIabc_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumCfo_icfo() As WhereParameter
			Get
				If _NumCfo_icfo_W Is Nothing Then
					_NumCfo_icfo_W = TearOff.NumCfo_icfo
				End If
				Return _NumCfo_icfo_W
			End Get
		End Property

		Public ReadOnly Property CodIns_icfo() As WhereParameter
			Get
				If _CodIns_icfo_W Is Nothing Then
					_CodIns_icfo_W = TearOff.CodIns_icfo
				End If
				Return _CodIns_icfo_W
			End Get
		End Property

		Public ReadOnly Property DataCadastro_icfo() As WhereParameter
			Get
				If _DataCadastro_icfo_W Is Nothing Then
					_DataCadastro_icfo_W = TearOff.DataCadastro_icfo
				End If
				Return _DataCadastro_icfo_W
			End Get
		End Property

		Public ReadOnly Property Quem_icfo() As WhereParameter
			Get
				If _Quem_icfo_W Is Nothing Then
					_Quem_icfo_W = TearOff.Quem_icfo
				End If
				Return _Quem_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmPedido_icfo() As WhereParameter
			Get
				If _QuantidadeEmPedido_icfo_W Is Nothing Then
					_QuantidadeEmPedido_icfo_W = TearOff.QuantidadeEmPedido_icfo
				End If
				Return _QuantidadeEmPedido_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As WhereParameter
			Get
				If _QuantidadeComprasRealizadas_icfo_W Is Nothing Then
					_QuantidadeComprasRealizadas_icfo_W = TearOff.QuantidadeComprasRealizadas_icfo
				End If
				Return _QuantidadeComprasRealizadas_icfo_W
			End Get
		End Property

		Public ReadOnly Property DataAlteracaoVinculo_icfo() As WhereParameter
			Get
				If _DataAlteracaoVinculo_icfo_W Is Nothing Then
					_DataAlteracaoVinculo_icfo_W = TearOff.DataAlteracaoVinculo_icfo
				End If
				Return _DataAlteracaoVinculo_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuemAlterou_icfo() As WhereParameter
			Get
				If _QuemAlterou_icfo_W Is Nothing Then
					_QuemAlterou_icfo_W = TearOff.QuemAlterou_icfo
				End If
				Return _QuemAlterou_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumJusPadrao_icfo() As WhereParameter
			Get
				If _NumJusPadrao_icfo_W Is Nothing Then
					_NumJusPadrao_icfo_W = TearOff.NumJusPadrao_icfo
				End If
				Return _NumJusPadrao_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmContrato_icfo() As WhereParameter
			Get
				If _QuantidadeEmContrato_icfo_W Is Nothing Then
					_QuantidadeEmContrato_icfo_W = TearOff.QuantidadeEmContrato_icfo
				End If
				Return _QuantidadeEmContrato_icfo_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_icfo() As WhereParameter
			Get
				If _TipoControle_icfo_W Is Nothing Then
					_TipoControle_icfo_W = TearOff.TipoControle_icfo
				End If
				Return _TipoControle_icfo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_icfo() As WhereParameter
			Get
				If _Anexos_icfo_W Is Nothing Then
					_Anexos_icfo_W = TearOff.Anexos_icfo
				End If
				Return _Anexos_icfo_W
			End Get
		End Property

		''' <summary>
		''' There is one cache per column. Nothing means that the cached path has not added that
		''' column since construction or since the last WhereClauseReset. Reads through TearOff
		''' never fill or clear these fields.
		''' </summary>
		Private _Num_icfo_W As WhereParameter = Nothing
		Private _NumIabc_icfo_W As WhereParameter = Nothing
		Private _NumCfo_icfo_W As WhereParameter = Nothing
		Private _CodIns_icfo_W As WhereParameter = Nothing
		Private _DataCadastro_icfo_W As WhereParameter = Nothing
		Private _Quem_icfo_W As WhereParameter = Nothing
		Private _QuantidadeEmPedido_icfo_W As WhereParameter = Nothing
		Private _QuantidadeComprasRealizadas_icfo_W As WhereParameter = Nothing
		Private _DataAlteracaoVinculo_icfo_W As WhereParameter = Nothing
		Private _QuemAlterou_icfo_W As WhereParameter = Nothing
		Private _NumJusPadrao_icfo_W As WhereParameter = Nothing
		Private _QuantidadeEmContrato_icfo_W As WhereParameter = Nothing
		Private _TipoControle_icfo_W As WhereParameter = Nothing
		Private _Anexos_icfo_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where parameters together. Clearing
		''' only the caches would leave the old conditions in the query. Flushing only the query
		''' would make the cached properties hand back parameters that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_icfo_W = Nothing
			_NumIabc_icfo_W = Nothing
			_NumCfo_icfo_W = Nothing
			_CodIns_icfo_W = Nothing
			_DataCadastro_icfo_W = Nothing
			_Quem_icfo_W = Nothing
			_QuantidadeEmPedido_icfo_W = Nothing
			_QuantidadeComprasRealizadas_icfo_W = Nothing
			_DataAlteracaoVinculo_icfo_W = Nothing
			_QuemAlterou_icfo_W = Nothing
			_NumJusPadrao_icfo_W = Nothing
			_QuantidadeEmContrato_icfo_W = Nothing
			_TipoControle_icfo_W = Nothing
			_Anexos_icfo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first access and kept for the entity's lifetime, so conditions built through it
	''' accumulate until WhereClauseReset.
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

	''' <summary>
	''' Mirrors WhereClause, with the same tear-off and caching scheme. It adds AggregateParameter
	''' objects through AddAggregateParameter, and it passes no QuerySource and no operand.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each property read on TearOff adds a new aggregate parameter to the query. The cached
		''' properties below add one per column until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' Built once and kept, like the where tear-off. It holds only the back reference
				' to this clause.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_icfo() As AggregateParameter
				Get
					' The aggregate gets the column name and a parameter object from the factory,
					' so it knows the column's database type. The query receives exactly the
					' object that is returned to the caller.
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Num_icfo, _ItensControleFisicoOrcamento.Parameters.Num_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumIabc_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumIabc_icfo, _ItensControleFisicoOrcamento.Parameters.NumIabc_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumCfo_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumCfo_icfo, _ItensControleFisicoOrcamento.Parameters.NumCfo_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property CodIns_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_icfo, _ItensControleFisicoOrcamento.Parameters.CodIns_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataCadastro_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataCadastro_icfo, _ItensControleFisicoOrcamento.Parameters.DataCadastro_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Quem_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Quem_icfo, _ItensControleFisicoOrcamento.Parameters.Quem_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmPedido_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeEmPedido_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmPedido_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeComprasRealizadas_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeComprasRealizadas_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataAlteracaoVinculo_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataAlteracaoVinculo_icfo, _ItensControleFisicoOrcamento.Parameters.DataAlteracaoVinculo_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property QuemAlterou_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.QuemAlterou_icfo, _ItensControleFisicoOrcamento.Parameters.QuemAlterou_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumJusPadrao_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumJusPadrao_icfo, _ItensControleFisicoOrcamento.Parameters.NumJusPadrao_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmContrato_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeEmContrato_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmContrato_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property TipoControle_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_icfo, _ItensControleFisicoOrcamento.Parameters.TipoControle_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Anexos_icfo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_icfo, _ItensControleFisicoOrcamento.Parameters.Anexos_icfo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Created and registered with the query on first read, then reused until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_icfo() As AggregateParameter
			Get
				If _Num_icfo_W Is Nothing Then
					_Num_icfo_W = TearOff.Num_icfo
				End If
				Return _Num_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumIabc_icfo() As AggregateParameter
			Get
				If _NumIabc_icfo_W Is Nothing Then
					_NumIabc_icfo_W = TearOff.NumIabc_icfo
				End If
				Return _NumIabc_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumCfo_icfo() As AggregateParameter
			Get
				If _NumCfo_icfo_W Is Nothing Then
					_NumCfo_icfo_W = TearOff.NumCfo_icfo
				End If
				Return _NumCfo_icfo_W
			End Get
		End Property

		Public ReadOnly Property CodIns_icfo() As AggregateParameter
			Get
				If _CodIns_icfo_W Is Nothing Then
					_CodIns_icfo_W = TearOff.CodIns_icfo
				End If
				Return _CodIns_icfo_W
			End Get
		End Property

		Public ReadOnly Property DataCadastro_icfo() As AggregateParameter
			Get
				If _DataCadastro_icfo_W Is Nothing Then
					_DataCadastro_icfo_W = TearOff.DataCadastro_icfo
				End If
				Return _DataCadastro_icfo_W
			End Get
		End Property

		Public ReadOnly Property Quem_icfo() As AggregateParameter
			Get
				If _Quem_icfo_W Is Nothing Then
					_Quem_icfo_W = TearOff.Quem_icfo
				End If
				Return _Quem_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmPedido_icfo() As AggregateParameter
			Get
				If _QuantidadeEmPedido_icfo_W Is Nothing Then
					_QuantidadeEmPedido_icfo_W = TearOff.QuantidadeEmPedido_icfo
				End If
				Return _QuantidadeEmPedido_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As AggregateParameter
			Get
				If _QuantidadeComprasRealizadas_icfo_W Is Nothing Then
					_QuantidadeComprasRealizadas_icfo_W = TearOff.QuantidadeComprasRealizadas_icfo
				End If
				Return _QuantidadeComprasRealizadas_icfo_W
			End Get
		End Property

		Public ReadOnly Property DataAlteracaoVinculo_icfo() As AggregateParameter
			Get
				If _DataAlteracaoVinculo_icfo_W Is Nothing Then
					_DataAlteracaoVinculo_icfo_W = TearOff.DataAlteracaoVinculo_icfo
				End If
				Return _DataAlteracaoVinculo_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuemAlterou_icfo() As AggregateParameter
			Get
				If _QuemAlterou_icfo_W Is Nothing Then
					_QuemAlterou_icfo_W = TearOff.QuemAlterou_icfo
				End If
				Return _QuemAlterou_icfo_W
			End Get
		End Property

		Public ReadOnly Property NumJusPadrao_icfo() As AggregateParameter
			Get
				If _NumJusPadrao_icfo_W Is Nothing Then
					_NumJusPadrao_icfo_W = TearOff.NumJusPadrao_icfo
				End If
				Return _NumJusPadrao_icfo_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmContrato_icfo() As AggregateParameter
			Get
				If _QuantidadeEmContrato_icfo_W Is Nothing Then
					_QuantidadeEmContrato_icfo_W = TearOff.QuantidadeEmContrato_icfo
				End If
				Return _QuantidadeEmContrato_icfo_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_icfo() As AggregateParameter
			Get
				If _TipoControle_icfo_W Is Nothing Then
					_TipoControle_icfo_W = TearOff.TipoControle_icfo
				End If
				Return _TipoControle_icfo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_icfo() As AggregateParameter
			Get
				If _Anexos_icfo_W Is Nothing Then
					_Anexos_icfo_W = TearOff.Anexos_icfo
				End If
				Return _Anexos_icfo_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column has no aggregate from the cached path. AggregateClauseReset
		''' sets all 14 fields back to Nothing.
		''' </summary>
		Private _Num_icfo_W As AggregateParameter = Nothing
		Private _NumIabc_icfo_W As AggregateParameter = Nothing
		Private _NumCfo_icfo_W As AggregateParameter = Nothing
		Private _CodIns_icfo_W As AggregateParameter = Nothing
		Private _DataCadastro_icfo_W As AggregateParameter = Nothing
		Private _Quem_icfo_W As AggregateParameter = Nothing
		Private _QuantidadeEmPedido_icfo_W As AggregateParameter = Nothing
		Private _QuantidadeComprasRealizadas_icfo_W As AggregateParameter = Nothing
		Private _DataAlteracaoVinculo_icfo_W As AggregateParameter = Nothing
		Private _QuemAlterou_icfo_W As AggregateParameter = Nothing
		Private _NumJusPadrao_icfo_W As AggregateParameter = Nothing
		Private _QuantidadeEmContrato_icfo_W As AggregateParameter = Nothing
		Private _TipoControle_icfo_W As AggregateParameter = Nothing
		Private _Anexos_icfo_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes the query's aggregate parameters together, for
		''' the same reason as the where reset: the caches and the query must not disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_icfo_W = Nothing
			_NumIabc_icfo_W = Nothing
			_NumCfo_icfo_W = Nothing
			_CodIns_icfo_W = Nothing
			_DataCadastro_icfo_W = Nothing
			_Quem_icfo_W = Nothing
			_QuantidadeEmPedido_icfo_W = Nothing
			_QuantidadeComprasRealizadas_icfo_W = Nothing
			_DataAlteracaoVinculo_icfo_W = Nothing
			_QuemAlterou_icfo_W = Nothing
			_NumJusPadrao_icfo_W = Nothing
			_QuantidadeEmContrato_icfo_W = Nothing
			_TipoControle_icfo_W = Nothing
			_Anexos_icfo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access and kept, so aggregates accumulate until AggregateClauseReset.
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

	''' <summary>
	''' Overloads the parameterless AddNew. It stages the info's values in the local row set and
	''' sends nothing to the database itself. Insert and Alter, by contrast, pass the info straight
	''' to the base.
	''' </summary>
	Public Overloads Sub AddNew(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo)
		Try
			' Validation runs before any lookup or new row. An info with missing required fields
			' throws ExceptionValoresInvalidos and leaves the row set and the cursor as they were.
			Me.ValidaDados(objItensControleFisicoOrcamentoInfo)
			' An empty set of rows goes straight to a new row. Otherwise the key from the info is
			' looked up first. A match makes the following assignments overwrite that existing row
			' in place, and only a miss (EOF) appends a new row.
			If Me.RowCount <> 0 Then 
				MyBase.FindByPrimaryKey(objItensControleFisicoOrcamentoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded, no lookup is made, so a new local row is added even if a
				' row with that key already exists in the database.
				MyBase.AddNew()
			End If
		' Nullable columns copy a database null across as a null. The other columns are assigned
		' directly from the info, and Num_icfo is never copied here, so the row's key is left to
		' the lookup above or to the insert.
		If objItensControleFisicoOrcamentoInfo.IsColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().NumIabc_icfo) Then
				' The name passed to Me.SetColumnNull comes from the info's ColumnNames(), so it
				' must equal this class's column name for the right column to be nulled. The same
				' holds for the other four nullable columns.
				Me.SetColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().NumIabc_icfo)
			Else
				Me.NumIabc_icfo = objItensControleFisicoOrcamentoInfo.NumIabc_icfo
			End If
			' These columns are copied whatever the info holds, with no null check. An info field
			' that was never set therefore writes its default into the row, unless ValidaDados has
			' already rejected it.
			Me.NumCfo_icfo = objItensControleFisicoOrcamentoInfo.NumCfo_icfo
			Me.CodIns_icfo = objItensControleFisicoOrcamentoInfo.CodIns_icfo
			Me.DataCadastro_icfo = objItensControleFisicoOrcamentoInfo.DataCadastro_icfo
			Me.Quem_icfo = objItensControleFisicoOrcamentoInfo.Quem_icfo
			Me.QuantidadeEmPedido_icfo = objItensControleFisicoOrcamentoInfo.QuantidadeEmPedido_icfo
			Me.QuantidadeComprasRealizadas_icfo = objItensControleFisicoOrcamentoInfo.QuantidadeComprasRealizadas_icfo
		If objItensControleFisicoOrcamentoInfo.IsColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().DataAlteracaoVinculo_icfo) Then
				Me.SetColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().DataAlteracaoVinculo_icfo)
			Else
				Me.DataAlteracaoVinculo_icfo = objItensControleFisicoOrcamentoInfo.DataAlteracaoVinculo_icfo
			End If
		If objItensControleFisicoOrcamentoInfo.IsColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().QuemAlterou_icfo) Then
				Me.SetColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().QuemAlterou_icfo)
			Else
				Me.QuemAlterou_icfo = objItensControleFisicoOrcamentoInfo.QuemAlterou_icfo
			End If
		If objItensControleFisicoOrcamentoInfo.IsColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().NumJusPadrao_icfo) Then
				Me.SetColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().NumJusPadrao_icfo)
			Else
				Me.NumJusPadrao_icfo = objItensControleFisicoOrcamentoInfo.NumJusPadrao_icfo
			End If
			Me.QuantidadeEmContrato_icfo = objItensControleFisicoOrcamentoInfo.QuantidadeEmContrato_icfo
			' TipoControle_icfo is copied directly, as a Byte, while Anexos_icfo, the other Byte
			' column, is checked for null just below.
			Me.TipoControle_icfo = objItensControleFisicoOrcamentoInfo.TipoControle_icfo
		If objItensControleFisicoOrcamentoInfo.IsColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().Anexos_icfo) Then
				Me.SetColumnNull(objItensControleFisicoOrcamentoInfo.ColumnNames().Anexos_icfo)
			Else
				Me.Anexos_icfo = objItensControleFisicoOrcamentoInfo.Anexos_icfo
			End If
		Catch ex As Exception
			' Throw with no operand rethrows the same exception with its stack trace intact. The
			' Try blocks in this class add no handling of their own.
			Throw
		End Try
	End Sub

	Public Function Insert(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo) as Int32
		Try
			ValidaDados(objItensControleFisicoOrcamentoInfo)
			' Checks the required fields before the base insert, so invalid input throws
			' ExceptionValoresInvalidos and nothing is sent to the database.
			Call MyBase.Insert(objItensControleFisicoOrcamentoInfo)
			' Returns the info's Num_icfo as it stands after the base insert call.
			Return objItensControleFisicoOrcamentoInfo.Num_icfo
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo)
		Try
			' Applies the same required-field check as Insert before the base update.
			ValidaDados(objItensControleFisicoOrcamentoInfo)
			Call MyBase.Alter(objItensControleFisicoOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info carrying only the key and hands it to the overload that takes an info, so
	''' both paths share the same database and local removal.
	''' </summary>
	Public Sub Delete(Num_icfo As Int32)
		Try
			ValidaDELETE(Num_icfo)
			' Only Num_icfo is set on this info. The delete path never calls ValidaDados, so the
			' empty required fields do not stop it.
			Dim objItensControleFisicoOrcamentoInfo as New ItensControleFisicoOrcamentoInfo()
			objItensControleFisicoOrcamentoInfo.Num_icfo = Num_icfo
			' The info overload calls ValidaDELETE a second time with the same key, then runs the
			' base delete and removes the row locally.
			Call Delete(objItensControleFisicoOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo)
		Dim ent As New ItensControleFisicoOrcamento()
		Try
			ValidaDELETE(objItensControleFisicoOrcamentoInfo.Num_icfo)
			Call MyBase.Delete(objItensControleFisicoOrcamentoInfo)

			' The database delete runs first. Then, only when rows are loaded, the matching row is
			' also taken out of the local set so that it no longer shows the deleted record.
			If  Me.RowCount <> 0 Then 
				 ' The current position and filter are saved before FindByPrimaryKey moves the
				 ' cursor, and they are restored afterwards. The caller's view is therefore
				 ' unchanged apart from the removed row.
				 Me.ArmazenarPosicaoEFiltro()

				' A separate filter info that carries only the key goes to FindByPrimaryKey, so
				' the caller's info is not used for the local lookup.
				Dim objItensControleFisicoOrcamentoInfofilter As New ItensControleFisicoOrcamentoInfo()
				objItensControleFisicoOrcamentoInfofilter.Num_icfo = objItensControleFisicoOrcamentoInfo.Num_icfo
				 Call MyBase.FindByPrimaryKey(objItensControleFisicoOrcamentoInfofilter)

				' When the key is not among the loaded rows, nothing local is removed, and the
				' database delete still stands.
				If Not Me.DefaultView.EOF  Then
					  ' Only the current row found by the key lookup is deleted and accepted.
					  ' Other pending changes in the set are not affected.
					  Call Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					  Call Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				 Call Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Reads the row under the cursor into a new info. It never moves the cursor and never changes
	''' the row.
	''' </summary>
	Public Function GetInfoData() As ItensControleFisicoOrcamentoInfo

		Dim objItensControleFisicoOrcamentoInfo As New ItensControleFisicoOrcamentoInfo()
		' This is false when there is no current row, that is, when EOF or BOF is set. In that
		' case the info comes back with every field at its default value.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then 
		objItensControleFisicoOrcamentoInfo.Num_icfo = Me.Num_icfo
		' For a column that is null in the row, the matching info field is left at its default,
		' and no value is read through the typed property.
		If Not Me.IsColumnNull("NumIabc_icfo") Then
			objItensControleFisicoOrcamentoInfo.NumIabc_icfo = Me.NumIabc_icfo
		End If
			' The columns read here without a null check are the same eight that AddNew copies
			' directly. The five that are checked are the same five that AddNew copies across as
			' null, so a round trip through GetInfoData and AddNew keeps nulls in those five.
			objItensControleFisicoOrcamentoInfo.NumCfo_icfo = Me.NumCfo_icfo
			objItensControleFisicoOrcamentoInfo.CodIns_icfo = Me.CodIns_icfo
			objItensControleFisicoOrcamentoInfo.DataCadastro_icfo = Me.DataCadastro_icfo
			objItensControleFisicoOrcamentoInfo.Quem_icfo = Me.Quem_icfo
			objItensControleFisicoOrcamentoInfo.QuantidadeEmPedido_icfo = Me.QuantidadeEmPedido_icfo
			objItensControleFisicoOrcamentoInfo.QuantidadeComprasRealizadas_icfo = Me.QuantidadeComprasRealizadas_icfo
		' These checks use literal column names rather than the ColumnNames constants, so renaming
		' a column means updating these strings too.
		If Not Me.IsColumnNull("DataAlteracaoVinculo_icfo") Then
			objItensControleFisicoOrcamentoInfo.DataAlteracaoVinculo_icfo = Me.DataAlteracaoVinculo_icfo
		End If
		If Not Me.IsColumnNull("QuemAlterou_icfo") Then
			objItensControleFisicoOrcamentoInfo.QuemAlterou_icfo = Me.QuemAlterou_icfo
		End If
		If Not Me.IsColumnNull("NumJusPadrao_icfo") Then
			objItensControleFisicoOrcamentoInfo.NumJusPadrao_icfo = Me.NumJusPadrao_icfo
		End If
			objItensControleFisicoOrcamentoInfo.QuantidadeEmContrato_icfo = Me.QuantidadeEmContrato_icfo
			objItensControleFisicoOrcamentoInfo.TipoControle_icfo = Me.TipoControle_icfo
		If Not Me.IsColumnNull("Anexos_icfo") Then
			objItensControleFisicoOrcamentoInfo.Anexos_icfo = Me.Anexos_icfo
		End If
		End If
		' With no current row, the caller gets a fresh info that looks like a row full of default
		' values. Only checking EOF or BOF beforehand tells the two cases apart.
		Return objItensControleFisicoOrcamentoInfo
		
	End Function

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new Command is built on each call and filled with parameter objects taken from the
		' Parameters factory during that call.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim csFields As New StringBuilder()
		Dim csParameters As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' The key column is left out of the column and value lists because it is the identity
			' field (see GetIdentityField), and the database fills it. Every other parameter adds
			' one "[name]," and one "?," in the same order, so the columns and values line up one
			' to one.
			If p.Name <> _ItensControleFisicoOrcamento.Parameters.Num_icfo.Name Then
				csFields.Append("[")
				csFields.Append(p.Name.Replace("@", ""))
				csFields.Append("],")
				csParameters.Append("?,")
			End If
		Next

		Dim pk As New UAUADODB.ParameterClass()
		' Num_icfo is an output parameter because the database assigns it as the identity. The
		' trailing "?" in the command text is positional and binds to the last parameter in the
		' collection, which is Num_icfo as appended last by CreateParameters. Reordering
		' CreateParameters would bind the identity to a different column.
		cmd.Parameters.Item(_ItensControleFisicoOrcamento.Parameters.Num_icfo.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma. For example,
		' "[NumIabc_icfo],[NumCfo_icfo]," becomes "[NumIabc_icfo],[NumCfo_icfo]". With the 13
		' non-key parameters there are 13 markers in VALUES plus one more for the SCOPE_IDENTITY
		' result.
		cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY() " + " ", New Object() {Me.QuerySource, csFields.ToString(0, csFields.Length - 1), csParameters.ToString(0, csParameters.Length - 1) , "?"})

		' Traced for this table, the text reads INSERT INTO [ItensControleFisicoOrcamento]
		' ([NumIabc_icfo],...,[Anexos_icfo]) VALUES (?,...) SELECT ? = SCOPE_IDENTITY(), with 13
		' markers inside VALUES. The returned command carries all 14 parameters, the last one set
		' as output.
		Return cmd

	End Function

	''' <summary>
	''' Unlike GetInsertCommand, nothing here changes a parameter's direction, and the key stays in
	''' the collection that GetSQLUpdate reads.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The update text is built from the full parameter list, in the order CreateParameters
		' appends it, with Num_icfo last.
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim deleteCommandText As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' A delete needs only the key, so this is the only parameter, and it backs the condition
		' from GetWherePrimaryKey.
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.Num_icfo)

		' The command text first holds only the text built from the command's own parameter
		' collection, and the DELETE is appended after it. LoadByPrimaryKey builds its text in the
		' same layout, but from a ListDictionary.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends all 14 parameters, one per column, in ColumnNames order except that Num_icfo moves
	''' from first to last. Both GetInsertCommand and GetUpdateCommand depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.NumIabc_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.NumCfo_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.CodIns_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.DataCadastro_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.Quem_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.QuantidadeEmPedido_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.QuantidadeComprasRealizadas_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.DataAlteracaoVinculo_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.QuemAlterou_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.NumJusPadrao_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.QuantidadeEmContrato_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.TipoControle_icfo)
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.Anexos_icfo)
		' Num_icfo must stay the last parameter. The INSERT text from GetInsertCommand ends with
		' "SELECT ? = SCOPE_IDENTITY()", and positional "?" markers bind in append order, so that
		' final marker must land on this output parameter.
		cmd.Parameters.Append(_ItensControleFisicoOrcamento.Parameters.Num_icfo)

	End Sub

	''' <summary>
	''' Num_icfo is both the only key column and the identity field. That is why GetInsertCommand
	''' leaves it out of the column list and reads it back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {
			(ColumnNames.Num_icfo)
		}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return _ItensControleFisicoOrcamento.ColumnNames.Num_icfo
	End Function

	''' <summary>
	''' Shadows hides any base member named Item, so a call made through a base-typed reference does
	''' not reach this positioning method. It is a Sub and returns nothing; only the cursor moves.
	''' </summary>
	Public Shadows Sub Item (ByVal Index as Int32)

		' Any index at or past RowCount rewinds and then calls MoveNext RowCount - 1 times,
		' which stops on the last row. Indexes of zero or below stay on the first row.
		If Index >= Me.RowCount Then
			Call Me.Rewind()
			' For example, with RowCount 5 and Index 9 the loop runs from 0 to 3, four moves, and
			' stops on the fifth row. With RowCount 0 the loop runs from 0 to -2, which is no
			' moves, so only Rewind happens.
			For i As Int32 = 0 To (Me.RowCount-2) STEP +1
				Call Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Call MyBase.Rewind()
		Else
			Call MyBase.Rewind()
			' Positioning is zero-based, with one MoveNext per step from the first row. For
			' example, an Index of 3 gives three moves and lands on the fourth row.
			For i As Int32 = 0 To (Index-1) STEP +1
				Call Me.MoveNext()
			Next
		End If

	End Sub

	Public ReadOnly Property Joins as JoinsProxy 
		Get
			' The proxy is registered with the query once, on first access. Later calls return the
			' same proxy, so joins added through it stay attached to this query.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing	
	''' <summary>
	''' Wraps one JoinParameter. Result columns and join conditions are stored on that parameter,
	''' while the _J fields only cache the conditions this wrapper has handed out.
	''' </summary>
	<ComVisible(false)>Public Class JoinClause
	
		''' <summary>
		''' Every change made through this wrapper goes to the JoinParameter it was given, which
		''' JoinsProxy takes from its stored list.
		''' </summary>
		Public Sub New(JParameter As JoinParameter) 
			Me._joinparameter = JParameter
		End Sub
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Built on first use over the same join parameter, so its conditions go into this join's
		''' condition list.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' ColumnName is passed on exactly as given. Unlike AddJoinCondition, no "@" is removed and
		''' no brackets or alias are added.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns of the joined table. The join conditions and the _J
		''' caches stay as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the condition list and this wrapper's caches together, so no cached property
		''' hands back a condition that is no longer in the list. Being Protected, it can be called
		''' only from a subclass of JoinClause.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_icfo_J = Nothing
			Me._NumIabc_icfo_J = Nothing
			Me._NumCfo_icfo_J = Nothing
			Me._CodIns_icfo_J = Nothing
			Me._DataCadastro_icfo_J = Nothing
			Me._Quem_icfo_J = Nothing
			Me._QuantidadeEmPedido_icfo_J = Nothing
			Me._QuantidadeComprasRealizadas_icfo_J = Nothing
			Me._DataAlteracaoVinculo_icfo_J = Nothing
			Me._QuemAlterou_icfo_J = Nothing
			Me._NumJusPadrao_icfo_J = Nothing
			Me._QuantidadeEmContrato_icfo_J = Nothing
			Me._TipoControle_icfo_J = Nothing
			Me._Anexos_icfo_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
			Dim jp As JoinCondition
			Dim c As String 
			' Without a source clause, the bare column name is used. With one, the name is
			' qualified by that clause's alias. For example, alias X with parameter "@NumCfo_icfo"
			' gives "[X].[NumCfo_icfo]".
			If FromJoinClause is Nothing Then
				' For example, "@NumCfo_icfo" becomes NumCfo_icfo with no brackets. That is the
				' same text the TearOff properties look for, so both paths find each other's
				' condition for a column.
				c = ColumnParameter.Name.Replace("@", "")
			Else
				' Replace removes every "@" in the name, not only the leading one. The alias is
				' inserted as given, with no escaping.
				c = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Conditions are keyed by the column text. Asking again for the same column returns
			' the existing condition instead of adding a second one.
			If Me._joinparameter.JoinConditions.ContainsKey(c) Then
				' The existing condition is returned even when the Operand asked for differs from
				' the one it was created with.
				Return Me._joinparameter.JoinConditions(c)
			End If

			' A new condition gets the requested operand, Equal by default, an empty string,
			' False, and Nothing twice. Unlike the tear-off conditions, no table name is passed as
			' the last argument.
			jp = New JoinCondition(c, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jp)

			Return jp

		End Function

		''' <summary>
		''' Works on the JoinParameter directly rather than on a JoinClause. It shares the condition
		''' list with the wrapper but none of the wrapper's _J caches.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					' Conditions are keyed by column name. An existing condition for the column is
					' reused, and a new one is created with the table name and added only when
					' absent.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.Num_icfo)
					Else
						' Only this path puts the table name "ItensControleFisicoOrcamento" into
						' the condition's last argument. Conditions from AddJoinCondition leave it
						' as Nothing.
						jc = New JoinCondition(ColumnNames.Num_icfo, _ItensControleFisicoOrcamento.Parameters.Num_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumIabc_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIabc_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumIabc_icfo)
					Else
						jc = New JoinCondition(ColumnNames.NumIabc_icfo, _ItensControleFisicoOrcamento.Parameters.NumIabc_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumCfo_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCfo_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumCfo_icfo)
					Else
						jc = New JoinCondition(ColumnNames.NumCfo_icfo, _ItensControleFisicoOrcamento.Parameters.NumCfo_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodIns_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.CodIns_icfo)
					Else
						jc = New JoinCondition(ColumnNames.CodIns_icfo, _ItensControleFisicoOrcamento.Parameters.CodIns_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataCadastro_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCadastro_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.DataCadastro_icfo)
					Else
						jc = New JoinCondition(ColumnNames.DataCadastro_icfo, _ItensControleFisicoOrcamento.Parameters.DataCadastro_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Quem_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.Quem_icfo)
					Else
						jc = New JoinCondition(ColumnNames.Quem_icfo, _ItensControleFisicoOrcamento.Parameters.Quem_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmPedido_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeEmPedido_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.QuantidadeEmPedido_icfo)
					Else
						jc = New JoinCondition(ColumnNames.QuantidadeEmPedido_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmPedido_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeComprasRealizadas_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.QuantidadeComprasRealizadas_icfo)
					Else
						jc = New JoinCondition(ColumnNames.QuantidadeComprasRealizadas_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeComprasRealizadas_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataAlteracaoVinculo_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlteracaoVinculo_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.DataAlteracaoVinculo_icfo)
					Else
						jc = New JoinCondition(ColumnNames.DataAlteracaoVinculo_icfo, _ItensControleFisicoOrcamento.Parameters.DataAlteracaoVinculo_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property QuemAlterou_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuemAlterou_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.QuemAlterou_icfo)
					Else
						jc = New JoinCondition(ColumnNames.QuemAlterou_icfo, _ItensControleFisicoOrcamento.Parameters.QuemAlterou_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumJusPadrao_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJusPadrao_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumJusPadrao_icfo)
					Else
						jc = New JoinCondition(ColumnNames.NumJusPadrao_icfo, _ItensControleFisicoOrcamento.Parameters.NumJusPadrao_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property QuantidadeEmContrato_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeEmContrato_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.QuantidadeEmContrato_icfo)
					Else
						jc = New JoinCondition(ColumnNames.QuantidadeEmContrato_icfo, _ItensControleFisicoOrcamento.Parameters.QuantidadeEmContrato_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property TipoControle_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.TipoControle_icfo)
					Else
						jc = New JoinCondition(ColumnNames.TipoControle_icfo, _ItensControleFisicoOrcamento.Parameters.TipoControle_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Anexos_icfo() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_icfo) Then
						jc = Me._clause.JoinConditions(ColumnNames.Anexos_icfo)
					Else
						jc = New JoinCondition(ColumnNames.Anexos_icfo, _ItensControleFisicoOrcamento.Parameters.Anexos_icfo, "", WhereParameter.Operand.Equal, False, Nothing, "ItensControleFisicoOrcamento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Caches the condition the tear-off returns. The tear-off itself also reuses an existing
		''' condition for the same column.
		''' </summary>
		Public ReadOnly Property Num_icfo() As JoinCondition
			Get
				If _Num_icfo_J Is Nothing Then
					_Num_icfo_J = TearOff.Num_icfo
				End If
				Return _Num_icfo_J
			End Get
		End Property

		Public ReadOnly Property NumIabc_icfo() As JoinCondition
			Get
				If _NumIabc_icfo_J Is Nothing Then
					_NumIabc_icfo_J = TearOff.NumIabc_icfo
				End If
				Return _NumIabc_icfo_J
			End Get
		End Property

		Public ReadOnly Property NumCfo_icfo() As JoinCondition
			Get
				If _NumCfo_icfo_J Is Nothing Then
					_NumCfo_icfo_J = TearOff.NumCfo_icfo
				End If
				Return _NumCfo_icfo_J
			End Get
		End Property

		Public ReadOnly Property CodIns_icfo() As JoinCondition
			Get
				If _CodIns_icfo_J Is Nothing Then
					_CodIns_icfo_J = TearOff.CodIns_icfo
				End If
				Return _CodIns_icfo_J
			End Get
		End Property

		Public ReadOnly Property DataCadastro_icfo() As JoinCondition
			Get
				If _DataCadastro_icfo_J Is Nothing Then
					_DataCadastro_icfo_J = TearOff.DataCadastro_icfo
				End If
				Return _DataCadastro_icfo_J
			End Get
		End Property

		Public ReadOnly Property Quem_icfo() As JoinCondition
			Get
				If _Quem_icfo_J Is Nothing Then
					_Quem_icfo_J = TearOff.Quem_icfo
				End If
				Return _Quem_icfo_J
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmPedido_icfo() As JoinCondition
			Get
				If _QuantidadeEmPedido_icfo_J Is Nothing Then
					_QuantidadeEmPedido_icfo_J = TearOff.QuantidadeEmPedido_icfo
				End If
				Return _QuantidadeEmPedido_icfo_J
			End Get
		End Property

		Public ReadOnly Property QuantidadeComprasRealizadas_icfo() As JoinCondition
			Get
				If _QuantidadeComprasRealizadas_icfo_J Is Nothing Then
					_QuantidadeComprasRealizadas_icfo_J = TearOff.QuantidadeComprasRealizadas_icfo
				End If
				Return _QuantidadeComprasRealizadas_icfo_J
			End Get
		End Property

		Public ReadOnly Property DataAlteracaoVinculo_icfo() As JoinCondition
			Get
				If _DataAlteracaoVinculo_icfo_J Is Nothing Then
					_DataAlteracaoVinculo_icfo_J = TearOff.DataAlteracaoVinculo_icfo
				End If
				Return _DataAlteracaoVinculo_icfo_J
			End Get
		End Property

		Public ReadOnly Property QuemAlterou_icfo() As JoinCondition
			Get
				If _QuemAlterou_icfo_J Is Nothing Then
					_QuemAlterou_icfo_J = TearOff.QuemAlterou_icfo
				End If
				Return _QuemAlterou_icfo_J
			End Get
		End Property

		Public ReadOnly Property NumJusPadrao_icfo() As JoinCondition
			Get
				If _NumJusPadrao_icfo_J Is Nothing Then
					_NumJusPadrao_icfo_J = TearOff.NumJusPadrao_icfo
				End If
				Return _NumJusPadrao_icfo_J
			End Get
		End Property

		Public ReadOnly Property QuantidadeEmContrato_icfo() As JoinCondition
			Get
				If _QuantidadeEmContrato_icfo_J Is Nothing Then
					_QuantidadeEmContrato_icfo_J = TearOff.QuantidadeEmContrato_icfo
				End If
				Return _QuantidadeEmContrato_icfo_J
			End Get
		End Property

		Public ReadOnly Property TipoControle_icfo() As JoinCondition
			Get
				If _TipoControle_icfo_J Is Nothing Then
					_TipoControle_icfo_J = TearOff.TipoControle_icfo
				End If
				Return _TipoControle_icfo_J
			End Get
		End Property

		Public ReadOnly Property Anexos_icfo() As JoinCondition
			Get
				If _Anexos_icfo_J Is Nothing Then
					_Anexos_icfo_J = TearOff.Anexos_icfo
				End If
				Return _Anexos_icfo_J
			End Get
		End Property

		''' <summary>
		''' Each field is Nothing until its property is first read, and ClearJoinConditions resets
		''' all 14 to Nothing.
		''' </summary>
		Private _Num_icfo_J As JoinCondition = Nothing
		Private _NumIabc_icfo_J As JoinCondition = Nothing
		Private _NumCfo_icfo_J As JoinCondition = Nothing
		Private _CodIns_icfo_J As JoinCondition = Nothing
		Private _DataCadastro_icfo_J As JoinCondition = Nothing
		Private _Quem_icfo_J As JoinCondition = Nothing
		Private _QuantidadeEmPedido_icfo_J As JoinCondition = Nothing
		Private _QuantidadeComprasRealizadas_icfo_J As JoinCondition = Nothing
		Private _DataAlteracaoVinculo_icfo_J As JoinCondition = Nothing
		Private _QuemAlterou_icfo_J As JoinCondition = Nothing
		Private _NumJusPadrao_icfo_J As JoinCondition = Nothing
		Private _QuantidadeEmContrato_icfo_J As JoinCondition = Nothing
		Private _TipoControle_icfo_J As JoinCondition = Nothing
		Private _Anexos_icfo_J As JoinCondition = Nothing
	
	End Class


	''' <summary>
	''' Adds to ListJoinsParameter a lookup by alias that returns the JoinClause wrapper rather than
	''' the stored JoinParameter. Because it is declared Overloads, base members named Item with
	''' other signatures stay available.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that has not been added. Each lookup wraps the stored join
		''' in a new JoinClause, so that clause's cached conditions do not carry over between
		''' lookups.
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
	
	''' <summary>
	''' Runs the required-field check and rethrows whatever it raises, so callers get
	''' ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo)
		Try
			ValidaDadosNotNull(objItensControleFisicoOrcamentoInfo)
			Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(Num_icfo as Int32)

	End Sub
	   
	Private Sub ValidaDadosNotNull(objItensControleFisicoOrcamentoInfo As ItensControleFisicoOrcamentoInfo)

		' Stays "" when every checked field is present. Each missing field appends its name and a
		' comma.
		Dim aValidar As String = ""
		Try

			' Only Nothing counts as missing. An empty string passes this check for CodIns_icfo
			' and Quem_icfo.
			If objItensControleFisicoOrcamentoInfo.CodIns_icfo Is Nothing Then  aValidar = aValidar & "CodIns_icfo,"
			' A time-only date literal has the date part 1/1/0001, so this compares equal to a
			' DateTime that was never assigned. A default-valued DataCadastro_icfo is treated as
			' missing.
			If objItensControleFisicoOrcamentoInfo.DataCadastro_icfo = CDate("#12:00:00 AM#") Then  aValidar = aValidar & "DataCadastro_icfo,"
			If objItensControleFisicoOrcamentoInfo.Quem_icfo Is Nothing Then  aValidar = aValidar & "Quem_icfo,"

			' The names of all missing fields are collected before throwing, so one exception
			' reports every problem at once. For example, missing CodIns and Quem give
			' "CodIns_icfo,Quem_icfo," with the trailing comma kept.
			If aValidar <> "" Then
				' The first argument is an empty string and the second carries the list of names.
				' Only CodIns_icfo, DataCadastro_icfo and Quem_icfo are checked, so neither the
				' nullable columns nor the numeric ones ever raise this exception.
				Throw New ExceptionValoresInvalidos("",aValidar)
			End If 
		Catch ex As Exception
			Throw
		End Try 
	End Sub
	

End Class
