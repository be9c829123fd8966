' Maps the PropostaRecebePgtoCartao table to a row set built on SqlClientEntity, keyed by
' NumPrpg_prpc, with one typed property, one string property and one parameter definition for each
' of its fourteen columns. LoadAll and LoadByPrimaryKey send SQL text to LoadFromSql, and the
' property pairs then read or write the current row. GetInfoData copies the current row into a
' PropostaRecebePgtoCartaoInfo, and the AddNew overload copies an info object back into a row.
' Where, Aggregate and Joins each create a helper on first use that adds conditions to the
' entity's Query, and those conditions stay until a reset flushes them. Insert and update commands
' take their column order from CreateParameters, and delete commands use only the key. Insert,
' Alter and the AddNew overload first throw when the NSU, reference or authorization values of the
' info object are Nothing.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB


Public MustInherit Class _PropostaRecebePgtoCartao
	Inherits SqlClientEntity

#Region "Constructors"
	Public Sub New() 
		' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and the Where tear-offs all place it in SQL or pass it to the query, so it has
		' to be set before any of them runs.
		Me.QuerySource = "PropostaRecebePgtoCartao"
	End Sub
#End Region

	''' <summary>
	''' Adds a blank row through the base class with no validation. The Overloads AddNew that takes
	''' an info object validates first and can write into an existing row instead of adding one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "LoadAll Method"
	''' <summary>
	''' Returns whatever LoadFromSql reports for an unfiltered SELECT over the table. Unlike the key
	''' lookup and delete paths, this one does not wrap the table name in brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
#End Region

#Region "LoadBy Primary Key"
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumPrpg_prpc As Long) As Boolean

		' The key value is stored in a ListDictionary under a Parameter object.
		' CriaDeclaracaoParametros turns that dictionary into parameter declaration text, which is
		' placed ahead of the SELECT.
		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey as String = ""

		' The dictionary key is the Parameter from Parameters.NumPrpg_prpc, named @NumPrpg_prpc
		' and typed bigint, and its value is the caller's Long.
		parms.Add(_PropostaRecebePgtoCartao.Parameters.NumPrpg_prpc, NumPrpg_prpc)

		' The CType picks the IDictionary form of CriaDeclaracaoParametros. GetDeleteCommand calls
		' the same helper with a Command instead.
		Dim sqlParams As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parms, IDictionary))

		' wherePrimaryKey is still empty at this point, so this text ends with the bare WHERE
		' keyword. The next line fetches the key condition, and only the final call appends it.
		' The result is the declarations, then SELECT * FROM [PropostaRecebePgtoCartao] WHERE,
		' then the text from GetWherePrimaryKey.
		sqlParams = sqlParams & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(sqlParams + wherePrimaryKey)
	End Function

#End Region

#Region "ColumnNames"
	''' <summary>
	''' Constants used as keys for GetField, IsColumnNull, SetColumnNull, the where and aggregate
	''' parameters and the join conditions. Each one must equal both the table column and the
	''' parameter name without its @ prefix, because GetInsertCommand builds its column list from
	''' the parameter names. The class is hidden from COM, and COM callers get the same names
	''' through ColumnNamesCOM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const NumPrpg_prpc As String = "NumPrpg_prpc"
		Public Const NumTerminal_prpc As String = "NumTerminal_prpc"
		Public Const NSU_prpc As String = "NSU_prpc"
		Public Const NumReferencia_prpc As String = "NumReferencia_prpc"
		Public Const CodAutorizacao_prpc As String = "CodAutorizacao_prpc"
		Public Const ValorTaxaCartao_prpc As String = "ValorTaxaCartao_prpc"
		Public Const Modalidade_prpc As String = "Modalidade_prpc"
		Public Const TotalParcelas_prpc As String = "TotalParcelas_prpc"
		Public Const NumResumoVenda_prpc As String = "NumResumoVenda_prpc"
		Public Const Empresa_prpc As String = "Empresa_prpc"
		Public Const Banco_prpc As String = "Banco_prpc"
		Public Const Conta_prpc As String = "Conta_prpc"
		Public Const NumEs_prpc As String = "NumEs_prpc"
		Public Const EntSai_prpc As String = "EntSai_prpc"
	End Class

	''' <summary>
	''' ComClass exposes these read-only instance properties to COM clients. Each property returns
	''' the same literal as the ColumnNames constant of the same name, so a renamed column has to be
	''' changed in both classes.
	''' </summary>
	<ComClass()>
	Public Class PropostaRecebePgtoCartaoColumnNames

		Public ReadOnly Property NumPrpg_prpc As String
			Get
				Return "NumPrpg_prpc"
			End Get
		End Property

		Public ReadOnly Property NumTerminal_prpc As String
			Get
				Return "NumTerminal_prpc"
			End Get
		End Property

		Public ReadOnly Property NSU_prpc As String
			Get
				Return "NSU_prpc"
			End Get
		End Property

		Public ReadOnly Property NumReferencia_prpc As String
			Get
				Return "NumReferencia_prpc"
			End Get
		End Property

		Public ReadOnly Property CodAutorizacao_prpc As String
			Get
				Return "CodAutorizacao_prpc"
			End Get
		End Property

		Public ReadOnly Property ValorTaxaCartao_prpc As String
			Get
				Return "ValorTaxaCartao_prpc"
			End Get
		End Property

		Public ReadOnly Property Modalidade_prpc As String
			Get
				Return "Modalidade_prpc"
			End Get
		End Property

		Public ReadOnly Property TotalParcelas_prpc As String
			Get
				Return "TotalParcelas_prpc"
			End Get
		End Property

		Public ReadOnly Property NumResumoVenda_prpc As String
			Get
				Return "NumResumoVenda_prpc"
			End Get
		End Property

		Public ReadOnly Property Empresa_prpc As String
			Get
				Return "Empresa_prpc"
			End Get
		End Property

		Public ReadOnly Property Banco_prpc As String
			Get
				Return "Banco_prpc"
			End Get
		End Property

		Public ReadOnly Property Conta_prpc As String
			Get
				Return "Conta_prpc"
			End Get
		End Property

		Public ReadOnly Property NumEs_prpc As String
			Get
				Return "NumEs_prpc"
			End Get
		End Property

		Public ReadOnly Property EntSai_prpc As String
			Get
				Return "EntSai_prpc"
			End Get
		End Property

	End Class

	''' <summary>
	''' The instance is created on the first call and kept in _columnNamesCom, so every later call
	''' on the same entity returns that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaRecebePgtoCartaoColumnNames
		If _columnNamesCom Is Nothing Then  _columnNamesCom = New PropostaRecebePgtoCartaoColumnNames
		Return _columnNamesCom
	End Function
	Private _columnNamesCom As PropostaRecebePgtoCartaoColumnNames
#End Region	

#Region "Properties" 
	''' <summary>
	''' Each typed property passes its column's slot in fields to GetField, together with the column
	''' name. It then reads or writes through the base accessor for its CLR type, which matches the
	''' SQL type in Parameters: Long for bigint, Integer for int, Short for smallint, Byte for
	''' tinyint, String for varchar, and Double for the fee column.
	''' </summary>
	Public Overridable Property NumPrpg_prpc As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumPrpg_prpc, ColumnNames.NumPrpg_prpc))
		End Get
		Set
			MyBase.SetLong(MyBase.GetField(fields.NumPrpg_prpc, ColumnNames.NumPrpg_prpc), Value)
		End Set
	End Property

	Public Overridable Property NumTerminal_prpc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTerminal_prpc, ColumnNames.NumTerminal_prpc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumTerminal_prpc, ColumnNames.NumTerminal_prpc), Value)
		End Set
	End Property

	Public Overridable Property NSU_prpc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NSU_prpc, ColumnNames.NSU_prpc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NSU_prpc, ColumnNames.NSU_prpc), Value)
		End Set
	End Property

	Public Overridable Property NumReferencia_prpc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumReferencia_prpc, ColumnNames.NumReferencia_prpc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumReferencia_prpc, ColumnNames.NumReferencia_prpc), Value)
		End Set
	End Property

	Public Overridable Property CodAutorizacao_prpc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodAutorizacao_prpc, ColumnNames.CodAutorizacao_prpc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodAutorizacao_prpc, ColumnNames.CodAutorizacao_prpc), Value)
		End Set
	End Property

	''' <summary>
	''' The fee is held as a Double. Its parameter is the only one declared with an ADO DataTypeEnum
	''' value instead of a SqlDbType.
	''' </summary>
	Public Overridable Property ValorTaxaCartao_prpc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTaxaCartao_prpc, ColumnNames.ValorTaxaCartao_prpc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorTaxaCartao_prpc, ColumnNames.ValorTaxaCartao_prpc), Value)
		End Set
	End Property

	Public Overridable Property Modalidade_prpc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Modalidade_prpc, ColumnNames.Modalidade_prpc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Modalidade_prpc, ColumnNames.Modalidade_prpc), Value)
		End Set
	End Property

	Public Overridable Property TotalParcelas_prpc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TotalParcelas_prpc, ColumnNames.TotalParcelas_prpc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.TotalParcelas_prpc, ColumnNames.TotalParcelas_prpc), Value)
		End Set
	End Property

	Public Overridable Property NumResumoVenda_prpc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumResumoVenda_prpc, ColumnNames.NumResumoVenda_prpc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.NumResumoVenda_prpc, ColumnNames.NumResumoVenda_prpc), Value)
		End Set
	End Property

	Public Overridable Property Empresa_prpc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prpc, ColumnNames.Empresa_prpc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_prpc, ColumnNames.Empresa_prpc), Value)
		End Set
	End Property

	Public Overridable Property Banco_prpc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_prpc, ColumnNames.Banco_prpc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Banco_prpc, ColumnNames.Banco_prpc), Value)
		End Set
	End Property

	Public Overridable Property Conta_prpc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_prpc, ColumnNames.Conta_prpc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Conta_prpc, ColumnNames.Conta_prpc), Value)
		End Set
	End Property

	Public Overridable Property NumEs_prpc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEs_prpc, ColumnNames.NumEs_prpc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumEs_prpc, ColumnNames.NumEs_prpc), Value)
		End Set
	End Property

	''' <summary>
	''' The Byte type matches the tinyint parameter, so values run from 0 to 255. Assigning a larger
	''' Integer fails in the VB conversion to Byte before SetByte is reached.
	''' </summary>
	Public Overridable Property EntSai_prpc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.EntSai_prpc, ColumnNames.EntSai_prpc))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.EntSai_prpc, ColumnNames.EntSai_prpc), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 

	''' <summary>
	''' Each s_ property is a text view of one column. The getter returns String.Empty for a
	''' database null and the base's text form otherwise. The setter turns String.Empty into a null;
	''' because VB's = treats Nothing as equal to String.Empty, assigning Nothing also nulls the
	''' column. Any other text goes through the matching SetXAsString helper and then the typed
	''' property. For example, s_NumPrpg_prpc = "42" stores 42.
	''' </summary>
	Public Overridable Property s_NumPrpg_prpc As String
		Get
			' Null is tested by column name before GetField is called, so a null column never
			' reaches the typed text conversion.
			If Me.IsColumnNull(ColumnNames.NumPrpg_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumPrpg_prpc, ColumnNames.NumPrpg_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPrpg_prpc)
			Else
				Me.NumPrpg_prpc = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumTerminal_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumTerminal_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTerminal_prpc, ColumnNames.NumTerminal_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumTerminal_prpc)
			Else
				Me.NumTerminal_prpc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string cannot be stored in a varchar column through this property. s_NSU_prpc = ""
	''' writes a null, which then reads back as String.Empty, the same as a column that was never
	''' set.
	''' </summary>
	Public Overridable Property s_NSU_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.NSU_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NSU_prpc, ColumnNames.NSU_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NSU_prpc)
			Else
				Me.NSU_prpc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumReferencia_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumReferencia_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumReferencia_prpc, ColumnNames.NumReferencia_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumReferencia_prpc)
			Else
				Me.NumReferencia_prpc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodAutorizacao_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodAutorizacao_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAutorizacao_prpc, ColumnNames.CodAutorizacao_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodAutorizacao_prpc)
			Else
				Me.CodAutorizacao_prpc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTaxaCartao_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorTaxaCartao_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTaxaCartao_prpc, ColumnNames.ValorTaxaCartao_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorTaxaCartao_prpc)
			Else
				Me.ValorTaxaCartao_prpc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Modalidade_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.Modalidade_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Modalidade_prpc, ColumnNames.Modalidade_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Modalidade_prpc)
			Else
				Me.Modalidade_prpc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Worked case: s_TotalParcelas_prpc = "12" passes through SetShortAsString and stores 12. A
	''' null TotalParcelas_prpc reads back here as String.Empty, not "0".
	''' </summary>
	Public Overridable Property s_TotalParcelas_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.TotalParcelas_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TotalParcelas_prpc, ColumnNames.TotalParcelas_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TotalParcelas_prpc)
			Else
				Me.TotalParcelas_prpc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumResumoVenda_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumResumoVenda_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumResumoVenda_prpc, ColumnNames.NumResumoVenda_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumResumoVenda_prpc)
			Else
				Me.NumResumoVenda_prpc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_prpc, ColumnNames.Empresa_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_prpc)
			Else
				Me.Empresa_prpc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_prpc, ColumnNames.Banco_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Banco_prpc)
			Else
				Me.Banco_prpc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_prpc, ColumnNames.Conta_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Conta_prpc)
			Else
				Me.Conta_prpc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEs_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEs_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEs_prpc, ColumnNames.NumEs_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEs_prpc)
			Else
				Me.NumEs_prpc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EntSai_prpc As String
		Get
			If Me.IsColumnNull(ColumnNames.EntSai_prpc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_prpc, ColumnNames.EntSai_prpc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EntSai_prpc)
			Else
				Me.EntSai_prpc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
	''' <summary>
	''' Collects equality conditions on this entity's Query. Each column property gets its
	''' WhereParameter once from TearOff and caches it, so reading Where.Empresa_prpc twice returns
	''' the same object and registers it only once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Unlike the cached properties of WhereClause, every read of a tear-off property builds a new
	''' WhereParameter with the Equal operand and registers it on the query under QuerySource.
	''' Reading TearOff.Banco_prpc twice therefore adds two separate conditions on Banco_prpc.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumPrpg_prpc() As WhereParameter
			Get
				' The condition is named after the column and carries a Parameter from the
				' Parameters class. It is registered on the query before it is returned, whether
				' or not the caller uses it afterwards.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPrpg_prpc, Parameters.NumPrpg_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumTerminal_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTerminal_prpc, Parameters.NumTerminal_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NSU_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NSU_prpc, Parameters.NSU_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumReferencia_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReferencia_prpc, Parameters.NumReferencia_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAutorizacao_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAutorizacao_prpc, Parameters.CodAutorizacao_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorTaxaCartao_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTaxaCartao_prpc, Parameters.ValorTaxaCartao_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Modalidade_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Modalidade_prpc, Parameters.Modalidade_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TotalParcelas_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalParcelas_prpc, Parameters.TotalParcelas_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumResumoVenda_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResumoVenda_prpc, Parameters.NumResumoVenda_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_prpc, Parameters.Empresa_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_prpc, Parameters.Banco_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_prpc, Parameters.Conta_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEs_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_prpc, Parameters.NumEs_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EntSai_prpc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_prpc, Parameters.EntSai_prpc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Gives the tear-off access to the owning WhereClause's private _entity, which is how it
		''' reaches Query and QuerySource.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' On the first read this calls the tear-off, which adds the condition to the query. Later
	''' reads return the stored WhereParameter and add nothing.
	''' </summary>
	Public ReadOnly Property NumPrpg_prpc() As WhereParameter 
		Get
			If _NumPrpg_prpc_W Is Nothing Then
				_NumPrpg_prpc_W = TearOff.NumPrpg_prpc
			End If
			Return _NumPrpg_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumTerminal_prpc() As WhereParameter 
		Get
			If _NumTerminal_prpc_W Is Nothing Then
				_NumTerminal_prpc_W = TearOff.NumTerminal_prpc
			End If
			Return _NumTerminal_prpc_W
		End Get
	End Property

	Public ReadOnly Property NSU_prpc() As WhereParameter 
		Get
			If _NSU_prpc_W Is Nothing Then
				_NSU_prpc_W = TearOff.NSU_prpc
			End If
			Return _NSU_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumReferencia_prpc() As WhereParameter 
		Get
			If _NumReferencia_prpc_W Is Nothing Then
				_NumReferencia_prpc_W = TearOff.NumReferencia_prpc
			End If
			Return _NumReferencia_prpc_W
		End Get
	End Property

	Public ReadOnly Property CodAutorizacao_prpc() As WhereParameter 
		Get
			If _CodAutorizacao_prpc_W Is Nothing Then
				_CodAutorizacao_prpc_W = TearOff.CodAutorizacao_prpc
			End If
			Return _CodAutorizacao_prpc_W
		End Get
	End Property

	Public ReadOnly Property ValorTaxaCartao_prpc() As WhereParameter 
		Get
			If _ValorTaxaCartao_prpc_W Is Nothing Then
				_ValorTaxaCartao_prpc_W = TearOff.ValorTaxaCartao_prpc
			End If
			Return _ValorTaxaCartao_prpc_W
		End Get
	End Property

	Public ReadOnly Property Modalidade_prpc() As WhereParameter 
		Get
			If _Modalidade_prpc_W Is Nothing Then
				_Modalidade_prpc_W = TearOff.Modalidade_prpc
			End If
			Return _Modalidade_prpc_W
		End Get
	End Property

	Public ReadOnly Property TotalParcelas_prpc() As WhereParameter 
		Get
			If _TotalParcelas_prpc_W Is Nothing Then
				_TotalParcelas_prpc_W = TearOff.TotalParcelas_prpc
			End If
			Return _TotalParcelas_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumResumoVenda_prpc() As WhereParameter 
		Get
			If _NumResumoVenda_prpc_W Is Nothing Then
				_NumResumoVenda_prpc_W = TearOff.NumResumoVenda_prpc
			End If
			Return _NumResumoVenda_prpc_W
		End Get
	End Property

	Public ReadOnly Property Empresa_prpc() As WhereParameter 
		Get
			If _Empresa_prpc_W Is Nothing Then
				_Empresa_prpc_W = TearOff.Empresa_prpc
			End If
			Return _Empresa_prpc_W
		End Get
	End Property

	Public ReadOnly Property Banco_prpc() As WhereParameter 
		Get
			If _Banco_prpc_W Is Nothing Then
				_Banco_prpc_W = TearOff.Banco_prpc
			End If
			Return _Banco_prpc_W
		End Get
	End Property

	Public ReadOnly Property Conta_prpc() As WhereParameter 
		Get
			If _Conta_prpc_W Is Nothing Then
				_Conta_prpc_W = TearOff.Conta_prpc
			End If
			Return _Conta_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumEs_prpc() As WhereParameter 
		Get
			If _NumEs_prpc_W Is Nothing Then
				_NumEs_prpc_W = TearOff.NumEs_prpc
			End If
			Return _NumEs_prpc_W
		End Get
	End Property

	Public ReadOnly Property EntSai_prpc() As WhereParameter 
		Get
			If _EntSai_prpc_W Is Nothing Then
				_EntSai_prpc_W = TearOff.EntSai_prpc
			End If
			Return _EntSai_prpc_W
		End Get
	End Property

	''' <summary>
	''' One cached WhereParameter per column. Each is Nothing until its property is first read, and
	''' again after WhereClauseReset.
	''' </summary>
	Private _NumPrpg_prpc_W As WhereParameter = Nothing
	Private _NumTerminal_prpc_W As WhereParameter = Nothing
	Private _NSU_prpc_W As WhereParameter = Nothing
	Private _NumReferencia_prpc_W As WhereParameter = Nothing
	Private _CodAutorizacao_prpc_W As WhereParameter = Nothing
	Private _ValorTaxaCartao_prpc_W As WhereParameter = Nothing
	Private _Modalidade_prpc_W As WhereParameter = Nothing
	Private _TotalParcelas_prpc_W As WhereParameter = Nothing
	Private _NumResumoVenda_prpc_W As WhereParameter = Nothing
	Private _Empresa_prpc_W As WhereParameter = Nothing
	Private _Banco_prpc_W As WhereParameter = Nothing
	Private _Conta_prpc_W As WhereParameter = Nothing
	Private _NumEs_prpc_W As WhereParameter = Nothing
	Private _EntSai_prpc_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing only the query would leave the cached fields holding
		''' parameters that are no longer in it, and later reads would return them without adding
		''' them back. Clearing only the fields would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumPrpg_prpc_W = Nothing
			_NumTerminal_prpc_W = Nothing
			_NSU_prpc_W = Nothing
			_NumReferencia_prpc_W = Nothing
			_CodAutorizacao_prpc_W = Nothing
			_ValorTaxaCartao_prpc_W = Nothing
			_Modalidade_prpc_W = Nothing
			_TotalParcelas_prpc_W = Nothing
			_NumResumoVenda_prpc_W = Nothing
			_Empresa_prpc_W = Nothing
			_Banco_prpc_W = Nothing
			_Conta_prpc_W = Nothing
			_NumEs_prpc_W = Nothing
			_EntSai_prpc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' entity is the BusinessEntity whose Query receives every condition. The entity's Where
	''' property passes itself here.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' Created on first use and shared by all column properties of this clause, so it is built once
	''' per WhereClause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _entity As BusinessEntity
#End Region	
	
	End Class
	

	''' <summary>
	''' One WhereClause per entity, created on the first read. Its cached conditions therefore last
	''' across calls until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	''' Works like WhereClause but for aggregate columns. Each property caches the
	''' AggregateParameter that its tear-off creates and registers with AddAggregateParameter,
	''' which, unlike AddWhereParemeter, is not given the QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' The first read adds one aggregate for the column to the query, and later reads return that
	''' same cached object.
	''' </summary>
	Public ReadOnly Property NumPrpg_prpc() As AggregateParameter 
		Get
			If _NumPrpg_prpc_W Is Nothing Then
				_NumPrpg_prpc_W = TearOff.NumPrpg_prpc
			End If
			Return _NumPrpg_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumTerminal_prpc() As AggregateParameter 
		Get
			If _NumTerminal_prpc_W Is Nothing Then
				_NumTerminal_prpc_W = TearOff.NumTerminal_prpc
			End If
			Return _NumTerminal_prpc_W
		End Get
	End Property

	Public ReadOnly Property NSU_prpc() As AggregateParameter 
		Get
			If _NSU_prpc_W Is Nothing Then
				_NSU_prpc_W = TearOff.NSU_prpc
			End If
			Return _NSU_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumReferencia_prpc() As AggregateParameter 
		Get
			If _NumReferencia_prpc_W Is Nothing Then
				_NumReferencia_prpc_W = TearOff.NumReferencia_prpc
			End If
			Return _NumReferencia_prpc_W
		End Get
	End Property

	Public ReadOnly Property CodAutorizacao_prpc() As AggregateParameter 
		Get
			If _CodAutorizacao_prpc_W Is Nothing Then
				_CodAutorizacao_prpc_W = TearOff.CodAutorizacao_prpc
			End If
			Return _CodAutorizacao_prpc_W
		End Get
	End Property

	Public ReadOnly Property ValorTaxaCartao_prpc() As AggregateParameter 
		Get
			If _ValorTaxaCartao_prpc_W Is Nothing Then
				_ValorTaxaCartao_prpc_W = TearOff.ValorTaxaCartao_prpc
			End If
			Return _ValorTaxaCartao_prpc_W
		End Get
	End Property

	Public ReadOnly Property Modalidade_prpc() As AggregateParameter 
		Get
			If _Modalidade_prpc_W Is Nothing Then
				_Modalidade_prpc_W = TearOff.Modalidade_prpc
			End If
			Return _Modalidade_prpc_W
		End Get
	End Property

	Public ReadOnly Property TotalParcelas_prpc() As AggregateParameter 
		Get
			If _TotalParcelas_prpc_W Is Nothing Then
				_TotalParcelas_prpc_W = TearOff.TotalParcelas_prpc
			End If
			Return _TotalParcelas_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumResumoVenda_prpc() As AggregateParameter 
		Get
			If _NumResumoVenda_prpc_W Is Nothing Then
				_NumResumoVenda_prpc_W = TearOff.NumResumoVenda_prpc
			End If
			Return _NumResumoVenda_prpc_W
		End Get
	End Property

	Public ReadOnly Property Empresa_prpc() As AggregateParameter 
		Get
			If _Empresa_prpc_W Is Nothing Then
				_Empresa_prpc_W = TearOff.Empresa_prpc
			End If
			Return _Empresa_prpc_W
		End Get
	End Property

	Public ReadOnly Property Banco_prpc() As AggregateParameter 
		Get
			If _Banco_prpc_W Is Nothing Then
				_Banco_prpc_W = TearOff.Banco_prpc
			End If
			Return _Banco_prpc_W
		End Get
	End Property

	Public ReadOnly Property Conta_prpc() As AggregateParameter 
		Get
			If _Conta_prpc_W Is Nothing Then
				_Conta_prpc_W = TearOff.Conta_prpc
			End If
			Return _Conta_prpc_W
		End Get
	End Property

	Public ReadOnly Property NumEs_prpc() As AggregateParameter 
		Get
			If _NumEs_prpc_W Is Nothing Then
				_NumEs_prpc_W = TearOff.NumEs_prpc
			End If
			Return _NumEs_prpc_W
		End Get
	End Property

	Public ReadOnly Property EntSai_prpc() As AggregateParameter 
		Get
			If _EntSai_prpc_W Is Nothing Then
				_EntSai_prpc_W = TearOff.EntSai_prpc
			End If
			Return _EntSai_prpc_W
		End Get
	End Property

	''' <summary>
	''' These fields reuse the _W suffix of the where clause but hold AggregateParameter objects.
	''' Each is Nothing until its property is first read.
	''' </summary>
	Private _NumPrpg_prpc_W As AggregateParameter = Nothing
	Private _NumTerminal_prpc_W As AggregateParameter = Nothing
	Private _NSU_prpc_W As AggregateParameter = Nothing
	Private _NumReferencia_prpc_W As AggregateParameter = Nothing
	Private _CodAutorizacao_prpc_W As AggregateParameter = Nothing
	Private _ValorTaxaCartao_prpc_W As AggregateParameter = Nothing
	Private _Modalidade_prpc_W As AggregateParameter = Nothing
	Private _TotalParcelas_prpc_W As AggregateParameter = Nothing
	Private _NumResumoVenda_prpc_W As AggregateParameter = Nothing
	Private _Empresa_prpc_W As AggregateParameter = Nothing
	Private _Banco_prpc_W As AggregateParameter = Nothing
	Private _Conta_prpc_W As AggregateParameter = Nothing
	Private _NumEs_prpc_W As AggregateParameter = Nothing
	Private _EntSai_prpc_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached parameters and flushes the query's aggregate list together, so neither one
	''' keeps a parameter the other has dropped. It is the aggregate counterpart of
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

		_NumPrpg_prpc_W = Nothing
		_NumTerminal_prpc_W = Nothing
		_NSU_prpc_W = Nothing
		_NumReferencia_prpc_W = Nothing
		_CodAutorizacao_prpc_W = Nothing
		_ValorTaxaCartao_prpc_W = Nothing
		_Modalidade_prpc_W = Nothing
		_TotalParcelas_prpc_W = Nothing
		_NumResumoVenda_prpc_W = Nothing
		_Empresa_prpc_W = Nothing
		_Banco_prpc_W = Nothing
		_Conta_prpc_W = Nothing
		_NumEs_prpc_W = Nothing
		_EntSai_prpc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity

	Private _tearOff As TearOffAggregateParameter
	''' <summary>
	''' Created on first use and shared by every column property of this clause.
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
	''' <summary>
	''' Each read creates an AggregateParameter for the column and adds it to the query, with no
	''' cache. Reading a property here twice therefore adds two aggregates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property NumPrpg_prpc() As AggregateParameter
		Get
			' The local variable is named where but holds an AggregateParameter built from the
			' column name and a Parameter, with no operand argument.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPrpg_prpc, Parameters.NumPrpg_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumTerminal_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTerminal_prpc, Parameters.NumTerminal_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NSU_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NSU_prpc, Parameters.NSU_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumReferencia_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReferencia_prpc, Parameters.NumReferencia_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodAutorizacao_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAutorizacao_prpc, Parameters.CodAutorizacao_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorTaxaCartao_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTaxaCartao_prpc, Parameters.ValorTaxaCartao_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Modalidade_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modalidade_prpc, Parameters.Modalidade_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TotalParcelas_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalParcelas_prpc, Parameters.TotalParcelas_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumResumoVenda_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResumoVenda_prpc, Parameters.NumResumoVenda_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_prpc, Parameters.Empresa_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Banco_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_prpc, Parameters.Banco_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_prpc, Parameters.Conta_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumEs_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_prpc, Parameters.NumEs_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EntSai_prpc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_prpc, Parameters.EntSai_prpc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		''' <summary>
		''' Lets the tear-off reach the private _entity of the owning AggregateClause.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region	

	End Class

	''' <summary>
	''' One AggregateClause per entity, created on the first read and kept until the entity goes
	''' away.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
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
	''' Builds the column list and the ? placeholder list in a single pass over the parameters that
	''' CreateParameters appended. Column i therefore always pairs with placeholder i and parameter
	''' i.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim sbFields As StringBuilder = New StringBuilder
		Dim sbParams As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
	
		' Each name loses its @ prefix and is bracketed. For example, @NSU_prpc becomes
		' [NSU_prpc].
		For Each p As Parameter In cmd.Parameters
		  sbFields.Append("[")
		  sbFields.Append(p.Name.Replace("@", ""))
		  sbFields.Append("],")
		  sbParams.Append("?,")
		Next
	
		' ToString(0, Length - 1) trims the trailing comma left by the loop. With fourteen
		' parameters the placeholder text is 28 characters before trimming and 27 after. This
		' depends on at least one parameter being present, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))
	
		Return cmd
	End Function


	''' <summary>
	''' Uses the same fourteen parameters as the insert. GetSQLUpdate in the base class builds the
	''' statement text from that collection, so it receives them in the order set by
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = mybase.GetSQLUpdate(cmd.Parameters)
	

		Return cmd
	End Function

	''' <summary>
	''' Builds a delete on the key alone. The declaration text comes first, then the DELETE, with
	''' its condition taken from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbWhere As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, so the declaration text covers NumPrpg_prpc alone,
		' matching the single key from GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.NumPrpg_prpc)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' += puts the DELETE after the declaration text inside the same CommandText.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Sets the order of the fourteen parameters on every insert and update command. Adding or
	''' reordering a column here changes both the INSERT column list and the collection given to
	''' GetSQLUpdate. Each Parameters property calls CriaADODBAParameter again on every read.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
	
		cmd.Parameters.Append(Parameters.NumPrpg_prpc)
		cmd.Parameters.Append(Parameters.NumTerminal_prpc)
		cmd.Parameters.Append(Parameters.NSU_prpc)
		cmd.Parameters.Append(Parameters.NumReferencia_prpc)
		cmd.Parameters.Append(Parameters.CodAutorizacao_prpc)
		cmd.Parameters.Append(Parameters.ValorTaxaCartao_prpc)
		cmd.Parameters.Append(Parameters.Modalidade_prpc)
		cmd.Parameters.Append(Parameters.TotalParcelas_prpc)
		cmd.Parameters.Append(Parameters.NumResumoVenda_prpc)
		cmd.Parameters.Append(Parameters.Empresa_prpc)
		cmd.Parameters.Append(Parameters.Banco_prpc)
		cmd.Parameters.Append(Parameters.Conta_prpc)
		cmd.Parameters.Append(Parameters.NumEs_prpc)
		cmd.Parameters.Append(Parameters.EntSai_prpc)

	End Sub

	''' <summary>
	''' Only NumPrpg_prpc is reported as the key. This matches the single argument of
	''' LoadByPrimaryKey and the single parameter that GetDeleteCommand appends.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumPrpg_prpc"}
	End Function

#Region "TrataDados"
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so a call
	''' can take up to RowCount - 1 moves wherever the cursor stood before. Negative indexes land on
	''' the first row, and indexes past the end land on the last row. On an empty set, any Index of
	''' zero or more takes the first branch, where the loop to -2 makes no moves.
	''' </summary>
	Public Sub Item(Index As Integer)
		' When Index is at or beyond RowCount, the cursor moves RowCount - 1 times from the
		' first row and ends on the last row. With 5 rows and Index 9, it makes four MoveNext
		' calls.
		If Index >= Me.RowCount() Then

			Me.Rewind()
			For cont As Integer = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
			Return

		End If
		' For Index 0 or below, Rewind alone leaves the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		' The loop runs Index times. For example, Index 3 makes three MoveNext calls from the
		' first row and stops on the fourth row.
		For cont As Integer = 0 To (Index - 1)
			Me.MoveNext()
		Next
	End Sub
#End Region

#Region "Joins"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list and adds conditions and result columns to it.
	''' The column properties cache conditions per JoinClause object, but the JoinsProxy indexer
	''' returns a new JoinClause on every read. Reuse across reads therefore comes from the
	''' JoinConditions lookup in the tear-off, not from these fields.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Forwards the column name to the wrapped JoinParameter's AddResultColumnFromJoinedTable;
		''' this clause keeps no copy.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' Clears every condition on the joined table, including ones added through the
			' column properties. Those properties rebuild a condition on their next read only
			' if their cached value is Nothing, so the lines below reset those values.
			_joinparameter.JoinConditions.Clear()
			_NumPrpg_prpc_J = Nothing
			_NumTerminal_prpc_J = Nothing
			_NSU_prpc_J = Nothing
			_NumReferencia_prpc_J = Nothing
			_CodAutorizacao_prpc_J = Nothing
			_ValorTaxaCartao_prpc_J = Nothing
			_Modalidade_prpc_J = Nothing
			_TotalParcelas_prpc_J = Nothing
			_NumResumoVenda_prpc_J = Nothing
			_Empresa_prpc_J = Nothing
			_Banco_prpc_J = Nothing
			_Conta_prpc_J = Nothing
			_NumEs_prpc_J = Nothing
			_EntSai_prpc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for a column, reusing any condition already registered under the
		''' same name. When FromJoinClause is Nothing the key is the bare column, such as
		''' NumEs_prpc. Otherwise the key is qualified by that clause's alias: alias P gives
		''' [P].[NumEs_prpc]. Because the lookup is by that string, a bare name shares its entry
		''' with the column properties below, which also use bare names as keys.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnName As String

			If FromJoinClause Is Nothing	Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim condition As JoinCondition

			' An existing condition is returned unchanged, so the Operand argument has no effect
			' on it.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				' New conditions are created with the given operand.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

		''' <summary>
		''' Cached on the first read. ClearJoinConditions resets this field, so the tear-off can
		''' rebuild the condition after the dictionary has been cleared.
		''' </summary>
		Public ReadOnly Property NumPrpg_prpc() As JoinCondition
			Get
				If _NumPrpg_prpc_J Is Nothing Then
						_NumPrpg_prpc_J = TearOff.NumPrpg_prpc
				End If

				Return _NumPrpg_prpc_J
			End Get
		End Property

		Public ReadOnly Property NumTerminal_prpc() As JoinCondition
			Get
				If _NumTerminal_prpc_J Is Nothing Then
						_NumTerminal_prpc_J = TearOff.NumTerminal_prpc
				End If

				Return _NumTerminal_prpc_J
			End Get
		End Property

		Public ReadOnly Property NSU_prpc() As JoinCondition
			Get
				If _NSU_prpc_J Is Nothing Then
						_NSU_prpc_J = TearOff.NSU_prpc
				End If

				Return _NSU_prpc_J
			End Get
		End Property

		Public ReadOnly Property NumReferencia_prpc() As JoinCondition
			Get
				If _NumReferencia_prpc_J Is Nothing Then
						_NumReferencia_prpc_J = TearOff.NumReferencia_prpc
				End If

				Return _NumReferencia_prpc_J
			End Get
		End Property

		Public ReadOnly Property CodAutorizacao_prpc() As JoinCondition
			Get
				If _CodAutorizacao_prpc_J Is Nothing Then
						_CodAutorizacao_prpc_J = TearOff.CodAutorizacao_prpc
				End If

				Return _CodAutorizacao_prpc_J
			End Get
		End Property

		Public ReadOnly Property ValorTaxaCartao_prpc() As JoinCondition
			Get
				If _ValorTaxaCartao_prpc_J Is Nothing Then
						_ValorTaxaCartao_prpc_J = TearOff.ValorTaxaCartao_prpc
				End If

				Return _ValorTaxaCartao_prpc_J
			End Get
		End Property

		Public ReadOnly Property Modalidade_prpc() As JoinCondition
			Get
				If _Modalidade_prpc_J Is Nothing Then
						_Modalidade_prpc_J = TearOff.Modalidade_prpc
				End If

				Return _Modalidade_prpc_J
			End Get
		End Property

		Public ReadOnly Property TotalParcelas_prpc() As JoinCondition
			Get
				If _TotalParcelas_prpc_J Is Nothing Then
						_TotalParcelas_prpc_J = TearOff.TotalParcelas_prpc
				End If

				Return _TotalParcelas_prpc_J
			End Get
		End Property

		Public ReadOnly Property NumResumoVenda_prpc() As JoinCondition
			Get
				If _NumResumoVenda_prpc_J Is Nothing Then
						_NumResumoVenda_prpc_J = TearOff.NumResumoVenda_prpc
				End If

				Return _NumResumoVenda_prpc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_prpc() As JoinCondition
			Get
				If _Empresa_prpc_J Is Nothing Then
						_Empresa_prpc_J = TearOff.Empresa_prpc
				End If

				Return _Empresa_prpc_J
			End Get
		End Property

		Public ReadOnly Property Banco_prpc() As JoinCondition
			Get
				If _Banco_prpc_J Is Nothing Then
						_Banco_prpc_J = TearOff.Banco_prpc
				End If

				Return _Banco_prpc_J
			End Get
		End Property

		Public ReadOnly Property Conta_prpc() As JoinCondition
			Get
				If _Conta_prpc_J Is Nothing Then
						_Conta_prpc_J = TearOff.Conta_prpc
				End If

				Return _Conta_prpc_J
			End Get
		End Property

		Public ReadOnly Property NumEs_prpc() As JoinCondition
			Get
				If _NumEs_prpc_J Is Nothing Then
						_NumEs_prpc_J = TearOff.NumEs_prpc
				End If

				Return _NumEs_prpc_J
			End Get
		End Property

		Public ReadOnly Property EntSai_prpc() As JoinCondition
			Get
				If _EntSai_prpc_J Is Nothing Then
						_EntSai_prpc_J = TearOff.EntSai_prpc
				End If

				Return _EntSai_prpc_J
			End Get
		End Property

		''' <summary>
		''' One cached condition per column. Each stays Nothing until read and is set back to
		''' Nothing by ClearJoinConditions.
		''' </summary>
		Private _NumPrpg_prpc_J As JoinCondition = Nothing
		Private _NumTerminal_prpc_J As JoinCondition = Nothing
		Private _NSU_prpc_J As JoinCondition = Nothing
		Private _NumReferencia_prpc_J As JoinCondition = Nothing
		Private _CodAutorizacao_prpc_J As JoinCondition = Nothing
		Private _ValorTaxaCartao_prpc_J As JoinCondition = Nothing
		Private _Modalidade_prpc_J As JoinCondition = Nothing
		Private _TotalParcelas_prpc_J As JoinCondition = Nothing
		Private _NumResumoVenda_prpc_J As JoinCondition = Nothing
		Private _Empresa_prpc_J As JoinCondition = Nothing
		Private _Banco_prpc_J As JoinCondition = Nothing
		Private _Conta_prpc_J As JoinCondition = Nothing
		Private _NumEs_prpc_J As JoinCondition = Nothing
		Private _EntSai_prpc_J As JoinCondition = Nothing


		''' <summary>
		''' The JoinParameter this clause edits. It comes from the JoinsProxy indexer and owns the
		''' JoinConditions dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built lazily around the JoinParameter itself, not around this clause. It therefore reads
		''' and writes the same JoinConditions dictionary that AddJoinCondition uses.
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
		''' Each property looks up its bare column name in JoinConditions and returns the condition
		''' found there. If none exists, it creates an Equal condition tagged with the table name
		''' PropostaRecebePgtoCartao and adds it. Repeated reads, even through different JoinClause
		''' objects over the same JoinParameter, therefore give one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
	


		Public ReadOnly Property NumPrpg_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPrpg_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumPrpg_prpc)
				Else
					' New conditions get an empty third argument, the Equal operand, False,
					' Nothing and the table name. AddJoinCondition in JoinClause passes Nothing in
					' place of the table name.
					where = New JoinCondition(ColumnNames.NumPrpg_prpc, Parameters.NumPrpg_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property NumTerminal_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTerminal_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumTerminal_prpc)
				Else
					where = New JoinCondition(ColumnNames.NumTerminal_prpc, Parameters.NumTerminal_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property NSU_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NSU_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NSU_prpc)
				Else
					where = New JoinCondition(ColumnNames.NSU_prpc, Parameters.NSU_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property NumReferencia_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReferencia_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumReferencia_prpc)
				Else
					where = New JoinCondition(ColumnNames.NumReferencia_prpc, Parameters.NumReferencia_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property CodAutorizacao_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAutorizacao_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.CodAutorizacao_prpc)
				Else
					where = New JoinCondition(ColumnNames.CodAutorizacao_prpc, Parameters.CodAutorizacao_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property ValorTaxaCartao_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTaxaCartao_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.ValorTaxaCartao_prpc)
				Else
					where = New JoinCondition(ColumnNames.ValorTaxaCartao_prpc, Parameters.ValorTaxaCartao_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property Modalidade_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Modalidade_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.Modalidade_prpc)
				Else
					where = New JoinCondition(ColumnNames.Modalidade_prpc, Parameters.Modalidade_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property TotalParcelas_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TotalParcelas_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.TotalParcelas_prpc)
				Else
					where = New JoinCondition(ColumnNames.TotalParcelas_prpc, Parameters.TotalParcelas_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property NumResumoVenda_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumResumoVenda_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumResumoVenda_prpc)
				Else
					where = New JoinCondition(ColumnNames.NumResumoVenda_prpc, Parameters.NumResumoVenda_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property Empresa_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_prpc)
				Else
					where = New JoinCondition(ColumnNames.Empresa_prpc, Parameters.Empresa_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property Banco_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.Banco_prpc)
				Else
					where = New JoinCondition(ColumnNames.Banco_prpc, Parameters.Banco_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property Conta_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.Conta_prpc)
				Else
					where = New JoinCondition(ColumnNames.Conta_prpc, Parameters.Conta_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property NumEs_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEs_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumEs_prpc)
				Else
					where = New JoinCondition(ColumnNames.NumEs_prpc, Parameters.NumEs_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		Public ReadOnly Property EntSai_prpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.EntSai_prpc) Then
					where = Me._clause.JoinConditions(ColumnNames.EntSai_prpc)
				Else
					where = New JoinCondition(ColumnNames.EntSai_prpc, Parameters.EntSai_prpc, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoCartao")
					Me._clause.AddJoinCondition(where)
				End If
				return where
			End Get
		End Property

		''' <summary>
		''' The JoinParameter whose JoinConditions dictionary every property here reads and adds to.
		''' </summary>
		Private _clause as Talledex.UAU.DAL.JoinParameter
				End Class

	End Class

	''' <summary>
	''' A ListJoinsParameter whose indexer wraps the stored JoinParameter for an alias in a
	''' JoinClause. An unknown alias gives Nothing, so callers have to check the result before using
	''' it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	Public Sub New()
		End Sub

	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If Me.Contains(JoinedAlias) Then
				' A new JoinClause is created on every read, so its cached condition fields last
				' only as long as the caller keeps that object.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created once per entity and given to Query.SetJoins only on the first read.
	''' Later reads return the same proxy without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get

			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region
	
#Region "Metodos"
	''' <summary>
	''' Realiza Validacao nos dados antes de Adicionar um Novo Registro
	''' </summary>
	''' <param name="objPropostaRecebePgtoCartaoInfo"></param>
	''' <remarks></remarks>
	Private Sub ValidaDados(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		' Only the not-null check runs here. The Catch rethrows with a bare Throw, which keeps the
		' original exception and stack trace for the caller.
		Try
			ValidaDadosNotNull(objPropostaRecebePgtoCartaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Realiza Validacao nos dados antes de Deletar um Registro
	''' </summary>
	''' <param name="NumPrpg_prpc"></param>
	''' <remarks></remarks>
	Private Sub ValidaDELETE(NumPrpg_prpc As Long)
	End Sub

	''' <summary>
	''' Gathers every missing value before throwing, so one exception names all of them. Erros is a
	''' comma-terminated list: with NSU_prpc and CodAutorizacao_prpc both Nothing it becomes
	''' NSU_prpc,CodAutorizacao_prpc, and ExceptionValoresInvalidos is thrown with an empty first
	''' argument and that list. Only Nothing is rejected; an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		Dim Erros As String = ""
		Try
			'Valida NSU
			If objPropostaRecebePgtoCartaoInfo.NSU_prpc Is Nothing Then
				' Each missing column adds its name followed by a comma, so names appear in the
				' message in the order of these checks.
				Erros = Erros + "NSU_prpc,"
			End If

			'Valida NumReferencia
			If objPropostaRecebePgtoCartaoInfo.NumReferencia_prpc Is Nothing Then
				Erros = Erros + "NumReferencia_prpc,"
			End If

			'Valida CodAutorizacao
			If objPropostaRecebePgtoCartaoInfo.CodAutorizacao_prpc Is Nothing Then
				Erros = Erros + "CodAutorizacao_prpc,"
			End If

			'Se o Erro Nao For Vazio Retorna Exception com os Erros
			If Erros <> "" Then
				Throw New ExceptionValoresInvalidos("", Erros)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first, then chooses which row to write. With no rows loaded it always adds one.
	''' With rows loaded it calls FindByPrimaryKey with the info object and adds a row only when the
	''' view ends at EOF.
	''' </summary>
	Public Overloads Sub AddNew(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		Try
			'Realiza Validacao dos Dados para saber se Pode Inserir nas Tabelas
			ValidaDados(objPropostaRecebePgtoCartaoInfo)

			If MyBase.RowCount <> 0 Then
				Me.FindByPrimaryKey(objPropostaRecebePgtoCartaoInfo)

				' When the view is not at EOF, FindByPrimaryKey has left a row current. No row is
				' added, and the assignments below overwrite that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The first seven columns are copied without any null check, so whatever the info
			' returns for them is written, never a null.
			Me.NumPrpg_prpc = objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc
			Me.NumTerminal_prpc = objPropostaRecebePgtoCartaoInfo.NumTerminal_prpc
			Me.NSU_prpc = objPropostaRecebePgtoCartaoInfo.NSU_prpc
			Me.NumReferencia_prpc = objPropostaRecebePgtoCartaoInfo.NumReferencia_prpc
			Me.CodAutorizacao_prpc = objPropostaRecebePgtoCartaoInfo.CodAutorizacao_prpc
			Me.ValorTaxaCartao_prpc = objPropostaRecebePgtoCartaoInfo.ValorTaxaCartao_prpc
			Me.Modalidade_prpc = objPropostaRecebePgtoCartaoInfo.Modalidade_prpc
			' The remaining columns follow the info's own null flags. A null in the info becomes
			' SetColumnNull here, which also clears any value an existing row held for that
			' column.
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().TotalParcelas_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().TotalParcelas_prpc)
			Else
				Me.TotalParcelas_prpc = objPropostaRecebePgtoCartaoInfo.TotalParcelas_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().NumResumoVenda_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().NumResumoVenda_prpc)
			Else
				Me.NumResumoVenda_prpc = objPropostaRecebePgtoCartaoInfo.NumResumoVenda_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Empresa_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Empresa_prpc)
			Else
				Me.Empresa_prpc = objPropostaRecebePgtoCartaoInfo.Empresa_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Banco_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Banco_prpc)
			Else
				Me.Banco_prpc = objPropostaRecebePgtoCartaoInfo.Banco_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Conta_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().Conta_prpc)
			Else
				Me.Conta_prpc = objPropostaRecebePgtoCartaoInfo.Conta_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().NumEs_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().NumEs_prpc)
			Else
				Me.NumEs_prpc = objPropostaRecebePgtoCartaoInfo.NumEs_prpc
			End If
			If objPropostaRecebePgtoCartaoInfo.IsColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().EntSai_prpc) Then
				SetColumnNull(objPropostaRecebePgtoCartaoInfo.ColumnNames().EntSai_prpc)
			Else
				Me.EntSai_prpc = objPropostaRecebePgtoCartaoInfo.EntSai_prpc
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same not-null validation, then hands the info to the base Insert. Unlike the AddNew
	''' overload, it does not search or change the loaded rows here.
	''' </summary>
	Public Sub Insert(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		Try
			'Realiza Validacao dos Dados para saber se Pode Inserir nas Tabelas
			ValidaDados(objPropostaRecebePgtoCartaoInfo)

			MyBase.Insert(objPropostaRecebePgtoCartaoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same not-null validation as Insert before handing the info to the base Alter.
	''' </summary>
	Public Sub Alter(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		Try
			'Realiza Validacao dos Dados para saber se Pode Inserir nas Tabelas
			ValidaDados(objPropostaRecebePgtoCartaoInfo)

			MyBase.Alter(objPropostaRecebePgtoCartaoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new info object with only NumPrpg_prpc set and delegates to the info
	''' overload, so ValidaDELETE is called once here and once there.
	''' </summary>
	Public Sub Delete(NumPrpg_prpc As Long)
		Try
			'Realiza Validacao dos Dados para saber se Pode Deletar o Registro 
			ValidaDELETE(NumPrpg_prpc)

			Dim objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo = New PropostaRecebePgtoCartaoInfo

			objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc = NumPrpg_prpc

			Me.Delete(objPropostaRecebePgtoCartaoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then, when rows are loaded, removes the matching in-memory
	''' row too. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search and the
	''' removal, and RestaurarPosicaoFiltro runs on both the found and the not-found path.
	''' </summary>
	Public Sub Delete(objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo)
		Dim objPropostaRecebePgtoCartao As PropostaRecebePgtoCartao = New PropostaRecebePgtoCartao
		Try
			'Realiza Validacao dos Dados para saber se Pode Deletar o Registro 
			ValidaDELETE(objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc)

			' The base Delete runs before anything in memory is touched. An exception from it
			' leaves the loaded rows unchanged and skips ArmazenarPosicaoEFiltro.
			MyBase.Delete(objPropostaRecebePgtoCartaoInfo)

			If Me.RowCount <> 0 Then

				Me.ArmazenarPosicaoEFiltro()

				' The search uses a fresh info object that holds only the key, so other values in
				' the caller's info play no part in finding the row.
				Dim objPropostaRecebePgtoCartaoPK As PropostaRecebePgtoCartaoInfo = New PropostaRecebePgtoCartaoInfo()

				objPropostaRecebePgtoCartaoPK.NumPrpg_prpc = objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc

				Me.FindByPrimaryKey(objPropostaRecebePgtoCartaoPK)

				' EOF after FindByPrimaryKey is taken to mean the key is not among the loaded
				' rows, and then nothing is removed. Otherwise only the current row is deleted
				' from the view and accepted.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The first seven columns are read directly.
	''' The rest are copied only when not null, so a null column leaves that info property at
	''' whatever the new info object starts with.
	''' </summary>
	Public Function GetInfoData() As PropostaRecebePgtoCartaoInfo

		Dim objPropostaRecebePgtoCartaoInfo As PropostaRecebePgtoCartaoInfo = New PropostaRecebePgtoCartaoInfo

		' BOF or EOF means there is no current row, so a blank info is returned without
		' reading any column.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
			Return objPropostaRecebePgtoCartaoInfo
		End If

		objPropostaRecebePgtoCartaoInfo.NumPrpg_prpc = NumPrpg_prpc
		objPropostaRecebePgtoCartaoInfo.NumTerminal_prpc = NumTerminal_prpc
		objPropostaRecebePgtoCartaoInfo.NSU_prpc = NSU_prpc
		objPropostaRecebePgtoCartaoInfo.NumReferencia_prpc = NumReferencia_prpc
		objPropostaRecebePgtoCartaoInfo.CodAutorizacao_prpc = CodAutorizacao_prpc
		objPropostaRecebePgtoCartaoInfo.ValorTaxaCartao_prpc = ValorTaxaCartao_prpc
		objPropostaRecebePgtoCartaoInfo.Modalidade_prpc = Modalidade_prpc
		' These null checks use literal strings instead of the ColumnNames constants, so they must
		' be kept equal to the column names by hand.
		If Not Me.IsColumnNull("TotalParcelas_prpc") Then
			objPropostaRecebePgtoCartaoInfo.TotalParcelas_prpc = TotalParcelas_prpc
		End If
		If Not Me.IsColumnNull("NumResumoVenda_prpc") Then
			objPropostaRecebePgtoCartaoInfo.NumResumoVenda_prpc = NumResumoVenda_prpc
		End If
		If Not Me.IsColumnNull("Empresa_prpc") Then
			objPropostaRecebePgtoCartaoInfo.Empresa_prpc = Empresa_prpc
		End If
		If Not Me.IsColumnNull("Banco_prpc") Then
			objPropostaRecebePgtoCartaoInfo.Banco_prpc = Banco_prpc
		End If
		If Not Me.IsColumnNull("Conta_prpc") Then
			objPropostaRecebePgtoCartaoInfo.Conta_prpc = Conta_prpc
		End If
		If Not Me.IsColumnNull("NumEs_prpc") Then
			objPropostaRecebePgtoCartaoInfo.NumEs_prpc = NumEs_prpc
		End If
		If Not Me.IsColumnNull("EntSai_prpc") Then
			objPropostaRecebePgtoCartaoInfo.EntSai_prpc = EntSai_prpc
		End If

		Return objPropostaRecebePgtoCartaoInfo

	End Function
#End Region

#Region "My Fields"
	''' <summary>
	''' Holds one Field slot per column. The typed properties pass the matching slot to GetField
	''' together with the column name, and each entity has its own instance in fields.
	''' </summary>
	Private class MyFields
		Property NumPrpg_prpc as Field
		Property NumTerminal_prpc as Field
		Property NSU_prpc as Field
		Property NumReferencia_prpc as Field
		Property CodAutorizacao_prpc as Field
		Property ValorTaxaCartao_prpc as Field
		Property Modalidade_prpc as Field
		Property TotalParcelas_prpc as Field
		Property NumResumoVenda_prpc as Field
		Property Empresa_prpc as Field
		Property Banco_prpc as Field
		Property Conta_prpc as Field
		Property NumEs_prpc as Field
		Property EntSai_prpc as Field
	End Class

	Private fields As MyFields = New MyFields()
#End Region

#Region "Parameters"
	''' <summary>
	''' Every Shared property calls CriaADODBAParameter on each read. The names carry the @ prefix
	''' that GetInsertCommand and AddJoinCondition strip to get column names. Varchar parameters are
	''' sized 15 for NSU_prpc, NumReferencia_prpc, CodAutorizacao_prpc and NumResumoVenda_prpc, and
	''' 20 for Conta_prpc.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>	
	public class Parameters

		Public Shared ReadOnly Property NumPrpg_prpc As Parameter
			Get
				' bigint for the Long key. Size 0 is passed for every fixed-size numeric parameter
				' in this class.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPrpg_prpc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumTerminal_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTerminal_prpc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NSU_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NSU_prpc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property NumReferencia_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReferencia_prpc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property CodAutorizacao_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodAutorizacao_prpc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTaxaCartao_prpc As Parameter
			Get
				' Takes DataTypeEnum.adDouble instead of a SqlDbType and passes 18 and 6 as two
				' extra arguments after the type.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTaxaCartao_prpc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Modalidade_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Modalidade_prpc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TotalParcelas_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TotalParcelas_prpc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumResumoVenda_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumResumoVenda_prpc", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_prpc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_prpc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' Conta_prpc is the only varchar parameter sized 20 rather than 15.
		''' </summary>
		Public Shared ReadOnly Property Conta_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_prpc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property NumEs_prpc As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEs_prpc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EntSai_prpc As Parameter
			Get
				' tinyint, matching the Byte type of the EntSai_prpc property and its 0 to 255
				' range.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EntSai_prpc", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

End Class
