' Maps the ReconhecimentoControleFinanceiro table onto an abstract SqlClientEntity. For each
' column, a typed property and an s_ string property read or write the current recordset row. A
' five-column composite key drives LoadByPrimaryKey and the delete command, and parameterised
' INSERT, UPDATE and DELETE commands are assembled for the base class. The nested Parameters class
' defines each column's ADODB parameter name, type and size, and the commands, LoadByPrimaryKey
' and the where, aggregate and join builders all take their parameters from it. Where, Aggregate
' and Joins are created on first use and push their conditions into the entity's Query. Column
' names are repeated as string literals throughout, so renaming a column means changing the
' properties, Parameters, both name classes and the builders together.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL


''' <summary>
''' Abstract, so only derived entity classes are instantiated. Column access goes through the
''' SqlClientEntity getters and setters, and every statement built here targets the table held in
''' QuerySource.
''' </summary>
Public MustInherit Class _ReconhecimentoControleFinanceiro
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is set once here. LoadAll, LoadByPrimaryKey, the insert and delete commands and
	''' every where tear-off read it, so the table name changes for all of them at this one point.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ReconhecimentoControleFinanceiro"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class. The overload taking an Info calls the base class
	''' AddNew directly, not this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table. parameters stays Nothing because the statement has no
	''' placeholders, and the Boolean from LoadFromSql is returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing


		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)


	End Function

	''' <summary>
	''' Loads only the rows matching all five key values. The dictionary pairs each parameter
	''' definition from the Parameters class with its value, added in the order EmpresaEs, BancoEs,
	''' ContaEs, NumEs, EntSaiEs.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(BancoEs_rcf As Int16, ContaEs_rcf As String, EmpresaEs_rcf As Int16, EntSaiEs_rcf As Byte, NumEs_rcf As Int32)	As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""

		parameters.Add(_ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf, EmpresaEs_rcf)
		parameters.Add(_ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf, BancoEs_rcf)
		parameters.Add(_ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf, ContaEs_rcf)
		parameters.Add(_ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf, NumEs_rcf)
		parameters.Add(_ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf, EntSaiEs_rcf)

        ' The text that CriaDeclaracaoParametros returns for these five parameters comes first in
        ' the command, ahead of the SELECT.
        Dim strParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePK is still empty when this line runs, so the text ends in "WHERE ". The key
        ' predicate is joined on only in the return statement.
        strParam &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK

		' The predicate text comes from the base class GetWherePrimaryKey, and the values travel
		' in the parameters rather than in the SQL string.
		wherePK = Me.GetWherePrimaryKey()

		' Example: for key values Banco 1, Conta "A", Empresa 2, EntSai 0 and Num 10, the command
		' is the declaration text, then SELECT * FROM [ReconhecimentoControleFinanceiro] WHERE,
		' then the key predicate. The five values are bound through the dictionary built above.
		Return MyBase.LoadFromSql(strParam & wherePK, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until that function is first called.
	''' </summary>
	Private _columnNamesCOM As _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames
	''' <summary>
	''' Creates one ReconhecimentoControleFinanceiroColumnNames per entity on first call and returns
	''' the same instance afterwards. It gives COM callers the column names, since the ColumnNames
	''' constants class is hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames
		If _columnNamesCOM Is Nothing Then _columnNamesCOM = New _ReconhecimentoControleFinanceiro.ReconhecimentoControleFinanceiroColumnNames()
		Return _columnNamesCOM
	End Function
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column's name, to GetField to reach that column on the current row.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Key column, SmallInt in Parameters, handled as Int16. Every typed getter in this class calls
	''' its base getter with no null check, so use the s_ property or IsColumnNull when a column may
	''' be null.
	''' </summary>
	Public Overridable Property EmpresaEs_rcf As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.EmpresaEs_rcf, "EmpresaEs_rcf"))		
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.EmpresaEs_rcf,"EmpresaEs_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Key column, SmallInt, handled as Int16 through GetShort and SetShort.
	''' </summary>
	Public Overridable Property BancoEs_rcf As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.BancoEs_rcf, "BancoEs_rcf"))		
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.BancoEs_rcf,"BancoEs_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Key column, and the only text one in the key. Its parameter is VarChar(20), and
	''' ValidaDadosNotNull rejects an Info that leaves it Nothing.
	''' </summary>
	Public Overridable Property ContaEs_rcf As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ContaEs_rcf, "ContaEs_rcf"))		
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.ContaEs_rcf,"ContaEs_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Key column, Int in Parameters, handled as Int32.
	''' </summary>
	Public Overridable Property NumEs_rcf As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumEs_rcf, "NumEs_rcf"))		
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumEs_rcf,"NumEs_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Key column held as Byte to match its TinyInt parameter, so only values 0 to 255 fit.
	''' </summary>
	Public Overridable Property EntSaiEs_rcf As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.EntSaiEs_rcf, "EntSaiEs_rcf"))		
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(Me.GetField(fields.EntSaiEs_rcf,"EntSaiEs_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Bit column exposed as Boolean. It is not part of the key, yet AddNew copies it with no null
	''' check, like the key columns.
	''' </summary>
	Public Overridable Property ControleFinanceiroReconhecido_rcf As Boolean
		Get
			Return MyBase.GetBoolean(Me.GetField(fields.ControleFinanceiroReconhecido_rcf, "ControleFinanceiroReconhecido_rcf"))		
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(Me.GetField(fields.ControleFinanceiroReconhecido_rcf,"ControleFinanceiroReconhecido_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' The only 64-bit column: Int64 through GetLong and SetLong, matching the BigInt parameter.
	''' </summary>
	Public Overridable Property NumRJO_rcf As Int64
		Get
			Return MyBase.GetLong(Me.GetField(fields.NumRJO_rcf, "NumRJO_rcf"))		
		End Get
		Set(ByVal value As Int64)
			MyBase.SetLong(Me.GetField(fields.NumRJO_rcf,"NumRJO_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Bit column exposed as Boolean. AddNew and GetInfoData treat it as optional and check it for
	''' null.
	''' </summary>
	Public Overridable Property VendaParcelaGerada_rcf As Boolean
		Get
			Return MyBase.GetBoolean(Me.GetField(fields.VendaParcelaGerada_rcf, "VendaParcelaGerada_rcf"))		
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(Me.GetField(fields.VendaParcelaGerada_rcf,"VendaParcelaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column handled as Int16, checked for null by AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property EmpVendaOrigem_rcf As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.EmpVendaOrigem_rcf, "EmpVendaOrigem_rcf"))		
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.EmpVendaOrigem_rcf,"EmpVendaOrigem_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is VarChar(5).
	''' </summary>
	Public Overridable Property ObraVendaOrigem_rcf As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ObraVendaOrigem_rcf, "ObraVendaOrigem_rcf"))		
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.ObraVendaOrigem_rcf,"ObraVendaOrigem_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Int column handled as Int32.
	''' </summary>
	Public Overridable Property NumVendaOrigem_rcf As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumVendaOrigem_rcf, "NumVendaOrigem_rcf"))		
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumVendaOrigem_rcf,"NumVendaOrigem_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' SmallInt column handled as Int16.
	''' </summary>
	Public Overridable Property EmpVendaGerada_rcf As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.EmpVendaGerada_rcf, "EmpVendaGerada_rcf"))		
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.EmpVendaGerada_rcf,"EmpVendaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is VarChar(5), the same width as ObraVendaOrigem_rcf.
	''' </summary>
	Public Overridable Property ObraVendaGerada_rcf As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ObraVendaGerada_rcf, "ObraVendaGerada_rcf"))		
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.ObraVendaGerada_rcf,"ObraVendaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Int column handled as Int32.
	''' </summary>
	Public Overridable Property NumVendaGerada_rcf As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumVendaGerada_rcf, "NumVendaGerada_rcf"))		
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumVendaGerada_rcf,"NumVendaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is VarChar(3), the narrowest width in the table.
	''' </summary>
	Public Overridable Property TipoParcVendaGerada_rcf As String
		Get
			Return MyBase.GetString(Me.GetField(fields.TipoParcVendaGerada_rcf, "TipoParcVendaGerada_rcf"))		
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.TipoParcVendaGerada_rcf,"TipoParcVendaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' Int column handled as Int32.
	''' </summary>
	Public Overridable Property NumParcVendaGerada_rcf As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumParcVendaGerada_rcf, "NumParcVendaGerada_rcf"))		
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumParcVendaGerada_rcf,"NumParcVendaGerada_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' This is the one column whose name lacks the _rcf suffix. The same spelling is used in its
	''' literals, parameter name and constants, so any rename must change all of them together.
	''' </summary>
	Public Overridable Property NumParcGerVendaGerada As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumParcGerVendaGerada, "NumParcGerVendaGerada"))		
		End Get
		Set(ByVal value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumParcGerVendaGerada,"NumParcGerVendaGerada"),value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is VarChar(8). ValidaDadosNotNull requires it to be set on an
	''' Info.
	''' </summary>
	Public Overridable Property UsrCad_rcf As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrCad_rcf, "UsrCad_rcf"))		
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.UsrCad_rcf,"UsrCad_rcf"),value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, also checked by ValidaDadosNotNull, and copied by AddNew with no null
	''' check.
	''' </summary>
	Public Overridable Property DataCad_rcf As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataCad_rcf, "DataCad_rcf"))		
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataCad_rcf,"DataCad_rcf"),value)
		End Set
	End Property


	''' <summary>
	''' String form of EmpresaEs_rcf, where an empty string stands for SQL null in both directions.
	''' The getter checks IsColumnNull before formatting with GetShortAsString, because the typed
	''' getter has no way to report null. The setter turns an empty string into SetColumnNull and
	''' otherwise converts with SetShortAsString and stores the result through the typed property.
	''' </summary>
	Public Overridable Property s_EmpresaEs_rcf As String
		Get
			If Me.IsColumnNull("EmpresaEs_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(Me.GetField(fields.EmpresaEs_rcf, "EmpresaEs_rcf"))
		End Get
		Set(ByVal value As String)
			' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
			' here also sets the column null. The same holds for every s_ setter in this class.
			If String.Empty = value Then
				Me.SetColumnNull("EmpresaEs_rcf")
			Else
				' Example: s_EmpresaEs_rcf = "" makes EmpresaEs_rcf null, while s_EmpresaEs_rcf =
				' "3" stores the Int16 that SetShortAsString returns for "3".
				Me.EmpresaEs_rcf = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule for BancoEs_rcf, converted with GetShortAsString and
	''' SetShortAsString.
	''' </summary>
	Public Overridable Property s_BancoEs_rcf As String
		Get
			If Me.IsColumnNull("BancoEs_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(Me.GetField(fields.BancoEs_rcf, "BancoEs_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("BancoEs_rcf")
			Else
				Me.BancoEs_rcf = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Even for this text column, an empty string is not stored as text: it sets ContaEs_rcf null.
	''' An empty ContaEs_rcf therefore cannot be written through this property.
	''' </summary>
	Public Overridable Property s_ContaEs_rcf As String
		Get
			If Me.IsColumnNull("ContaEs_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.ContaEs_rcf, "ContaEs_rcf"))
		End Get
		Set(ByVal value As String)
			' Non-empty values pass through SetStringAsString before reaching the typed
			' ContaEs_rcf setter.
			If String.Empty = value Then
				Me.SetColumnNull("ContaEs_rcf")
			Else
				Me.ContaEs_rcf = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' NumEs_rcf as a string, converted with GetIntegerAsString and SetIntegerAsString, with empty
	''' meaning null.
	''' </summary>
	Public Overridable Property s_NumEs_rcf As String
		Get
			If Me.IsColumnNull("NumEs_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumEs_rcf, "NumEs_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumEs_rcf")
			Else
				Me.NumEs_rcf = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' EntSaiEs_rcf as a string. The Byte conversion goes through GetByteAsString and
	''' SetByteAsString.
	''' </summary>
	Public Overridable Property s_EntSaiEs_rcf As String
		Get
			If Me.IsColumnNull("EntSaiEs_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(Me.GetField(fields.EntSaiEs_rcf, "EntSaiEs_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EntSaiEs_rcf")
			Else
				Me.EntSaiEs_rcf = MyBase.SetByteAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Boolean column as a string, converted with GetBooleanAsString and SetBooleanAsString. Empty
	''' gives null, which is distinct from both True and False.
	''' </summary>
	Public Overridable Property s_ControleFinanceiroReconhecido_rcf As String
		Get
			If Me.IsColumnNull("ControleFinanceiroReconhecido_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(Me.GetField(fields.ControleFinanceiroReconhecido_rcf, "ControleFinanceiroReconhecido_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ControleFinanceiroReconhecido_rcf")
			Else
				Me.ControleFinanceiroReconhecido_rcf = MyBase.SetBooleanAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' NumRJO_rcf as a string, converted through the Long helpers, so it uses the 64-bit range
	''' rather than Int32.
	''' </summary>
	Public Overridable Property s_NumRJO_rcf As String
		Get
			If Me.IsColumnNull("NumRJO_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(Me.GetField(fields.NumRJO_rcf, "NumRJO_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumRJO_rcf")
			Else
				Me.NumRJO_rcf = MyBase.SetLongAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Boolean column as a string. An empty string clears it to null rather than to False.
	''' </summary>
	Public Overridable Property s_VendaParcelaGerada_rcf As String
		Get
			If Me.IsColumnNull("VendaParcelaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(Me.GetField(fields.VendaParcelaGerada_rcf, "VendaParcelaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("VendaParcelaGerada_rcf")
			Else
				Me.VendaParcelaGerada_rcf = MyBase.SetBooleanAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' SmallInt column as a string, converted with the Short helpers, with empty meaning null.
	''' </summary>
	Public Overridable Property s_EmpVendaOrigem_rcf As String
		Get
			If Me.IsColumnNull("EmpVendaOrigem_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(Me.GetField(fields.EmpVendaOrigem_rcf, "EmpVendaOrigem_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EmpVendaOrigem_rcf")
			Else
				Me.EmpVendaOrigem_rcf = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Text column as a string. As with ContaEs_rcf, an empty string sets null instead of storing
	''' empty text.
	''' </summary>
	Public Overridable Property s_ObraVendaOrigem_rcf As String
		Get
			If Me.IsColumnNull("ObraVendaOrigem_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.ObraVendaOrigem_rcf, "ObraVendaOrigem_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ObraVendaOrigem_rcf")
			Else
				Me.ObraVendaOrigem_rcf = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Int column as a string, converted with the Integer helpers.
	''' </summary>
	Public Overridable Property s_NumVendaOrigem_rcf As String
		Get
			If Me.IsColumnNull("NumVendaOrigem_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumVendaOrigem_rcf, "NumVendaOrigem_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumVendaOrigem_rcf")
			Else
				Me.NumVendaOrigem_rcf = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' SmallInt column as a string, converted with the Short helpers.
	''' </summary>
	Public Overridable Property s_EmpVendaGerada_rcf As String
		Get
			If Me.IsColumnNull("EmpVendaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(Me.GetField(fields.EmpVendaGerada_rcf, "EmpVendaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EmpVendaGerada_rcf")
			Else
				Me.EmpVendaGerada_rcf = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Text column as a string. An empty value becomes null, not empty text.
	''' </summary>
	Public Overridable Property s_ObraVendaGerada_rcf As String
		Get
			If Me.IsColumnNull("ObraVendaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.ObraVendaGerada_rcf, "ObraVendaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ObraVendaGerada_rcf")
			Else
				Me.ObraVendaGerada_rcf = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Int column as a string, converted with the Integer helpers.
	''' </summary>
	Public Overridable Property s_NumVendaGerada_rcf As String
		Get
			If Me.IsColumnNull("NumVendaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumVendaGerada_rcf, "NumVendaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumVendaGerada_rcf")
			Else
				Me.NumVendaGerada_rcf = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Text column as a string. An empty value becomes null, not empty text.
	''' </summary>
	Public Overridable Property s_TipoParcVendaGerada_rcf As String
		Get
			If Me.IsColumnNull("TipoParcVendaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.TipoParcVendaGerada_rcf, "TipoParcVendaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoParcVendaGerada_rcf")
			Else
				Me.TipoParcVendaGerada_rcf = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Int column as a string, converted with the Integer helpers.
	''' </summary>
	Public Overridable Property s_NumParcVendaGerada_rcf As String
		Get
			If Me.IsColumnNull("NumParcVendaGerada_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumParcVendaGerada_rcf, "NumParcVendaGerada_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumParcVendaGerada_rcf")
			Else
				Me.NumParcVendaGerada_rcf = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Int column without the _rcf suffix, as a string. The literal passed to IsColumnNull and
	''' SetColumnNull uses that same spelling.
	''' </summary>
	Public Overridable Property s_NumParcGerVendaGerada As String
		Get
			If Me.IsColumnNull("NumParcGerVendaGerada") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumParcGerVendaGerada, "NumParcGerVendaGerada"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumParcGerVendaGerada")
			Else
				Me.NumParcGerVendaGerada = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Text column as a string. Assigning an empty string leaves UsrCad_rcf null rather than empty.
	''' </summary>
	Public Overridable Property s_UsrCad_rcf As String
		Get
			If Me.IsColumnNull("UsrCad_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_rcf, "UsrCad_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_rcf")
			Else
				Me.UsrCad_rcf = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' DateTime column as a string. The text form is whatever GetDateTimeAsString produces, and
	''' parsing of non-empty input is left to SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataCad_rcf As String
		Get
			If Me.IsColumnNull("DataCad_rcf") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_rcf, "DataCad_rcf"))
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_rcf")
			Else
				Me.DataCad_rcf = MyBase.SetDateTimeAsString(value)
			End If

		End Set
	End Property



	''' <summary>
	''' Backing field for Where. It stays Nothing until the first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read and bound to this entity, then returned unchanged afterwards.
	''' Conditions set through it accumulate in this entity's Query until WhereClauseReset.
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
	''' Backing field for Aggregate, created on its first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created lazily like Where and bound to this entity. Parameters added through it stay in the
	''' Query until AggregateClauseReset.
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
	''' Builds a parameterised INSERT over all 19 columns. The column list and the ? placeholders
	''' come from the same parameter collection in one loop, so the column at each position binds to
	''' the parameter at that same position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd = New CommandClass()
		Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The loop runs once per parameter that CreateParameters appended, in its order.
		For Each param As Parameter In cmd.Parameters
			sql.Append("[")
			' Parameter names carry an @ prefix, and removing it gives the column name. For
			' example, @NumEs_rcf becomes [NumEs_rcf].
			sql.Append(param.Name.Replace("@", ""))
			sql.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. The result reads INSERT
		' INTO [ReconhecimentoControleFinanceiro] ([EmpresaEs_rcf], … ,[DataCad_rcf]) VALUES with
		' 19 placeholders. CreateParameters always appends 19 parameters, so neither list is empty
		' here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			sql.ToString(0, sql.Length - 1), _
			values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The UPDATE text itself comes from the base class GetSQLUpdate, which receives the same 19
	''' parameters in the order CreateParameters gives them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim sql As String

		sql = Me.GetSQLUpdate(cmd.Parameters)

			cmd.CommandText = sql

		Return cmd
	End Function

	''' <summary>
	''' DELETE by key only. Just the five key parameters are appended, the text
	''' CriaDeclaracaoParametros returns for them is placed first, and the target row is selected by
	''' the predicate from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf)
		' CommandText is assigned here and then only extended with +=, so the declaration text
		' stays at the front of the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] "
		cmd.CommandText += "WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function
	''' <summary>
	''' The one place that fixes parameter order for both GetInsertCommand and GetUpdateCommand.
	''' Adding, removing or reordering a column here changes both statements and the order in which
	''' the INSERT placeholders are bound.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.ControleFinanceiroReconhecido_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumRJO_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.VendaParcelaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EmpVendaOrigem_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.ObraVendaOrigem_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumVendaOrigem_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.EmpVendaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.ObraVendaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumVendaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.TipoParcVendaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumParcVendaGerada_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.NumParcGerVendaGerada)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.UsrCad_rcf)
		cmd.Parameters.Append(_ReconhecimentoControleFinanceiro.Parameters.DataCad_rcf)

	End Sub

	''' <summary>
	''' Dim pk(4) sets the upper bound to 4, giving five elements, indexes 0 to 4. There is one per
	''' key column, in alphabetical order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim pk(4) As String
            pk(0) = "BancoEs_rcf"
            pk(1) = "ContaEs_rcf"
            pk(2) = "EmpresaEs_rcf"
            pk(3) = "EntSaiEs_rcf"
            pk(4) = "NumEs_rcf"

		Return pk

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. Each
	''' call costs up to RowCount moves, whatever row was current before. Nothing is returned; read
	''' the row afterwards through the typed properties.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Any index at or past the end steps through every row and leaves the cursor on the
		' last row. With no rows loaded, RowCount is 0, the loop runs zero times and only the
		' rewind happens.
		If Index >= Me.RowCount Then
				
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Me.RowCount - 2
				
				Me.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both end on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
			
		Me.Rewind()
		Dim j As Integer
		' Example: Index 2 with five rows loaded rewinds, then MoveNext runs for j = 0 and j = 1,
		' leaving the third row current.
		For j = 0 To Index - 1
			
			Me.MoveNext()
		Next

		
	End Sub

	''' <summary>
	''' Backing field for Joins, created on first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first read, and Query.SetJoins is called with it only then. Later reads return
	''' the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Defines each column's ADODB parameter: the @-prefixed name, the SQL type, and a size. The
	''' size is 0 for every fixed-size type and the column width for VarChar. Each property read
	''' calls CriaADODBAParameter again, since nothing is cached in this class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property EmpresaEs_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEs_rcf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property BancoEs_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BancoEs_rcf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' The width 20 given here applies wherever this parameter is used: LoadByPrimaryKey, the
		''' insert, update and delete commands, and the where, aggregate and join builders.
		''' </summary>
		Public Shared ReadOnly Property ContaEs_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaEs_rcf", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property NumEs_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEs_rcf", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt matches the Byte type of the EntSaiEs_rcf property.
		''' </summary>
		Public Shared ReadOnly Property EntSaiEs_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EntSaiEs_rcf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ControleFinanceiroReconhecido_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ControleFinanceiroReconhecido_rcf", SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' BigInt matches the Int64 type of the NumRJO_rcf property.
		''' </summary>
		Public Shared ReadOnly Property NumRJO_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRJO_rcf", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VendaParcelaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VendaParcelaGerada_rcf", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpVendaOrigem_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpVendaOrigem_rcf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar width 5, shared with ObraVendaGerada_rcf.
		''' </summary>
		Public Shared ReadOnly Property ObraVendaOrigem_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVendaOrigem_rcf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVendaOrigem_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVendaOrigem_rcf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpVendaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpVendaGerada_rcf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraVendaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVendaGerada_rcf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVendaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVendaGerada_rcf", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar width 3, the narrowest column.
		''' </summary>
		Public Shared ReadOnly Property TipoParcVendaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParcVendaGerada_rcf", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcVendaGerada_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcVendaGerada_rcf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGerVendaGerada() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerVendaGerada", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar width 8.
		''' </summary>
		Public Shared ReadOnly Property UsrCad_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rcf", SqlDbType.VarChar, 8)
			End Get
		End Property

		''' <summary>
		''' DateTime passes size 0 like the other fixed-size types.
		''' </summary>
		Public Shared ReadOnly Property DataCad_rcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rcf", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-exposed counterpart of ColumnNames: the same 19 names as read-only instance properties,
	''' reached by COM callers through ColumnNamesCOM. Its strings must match the ColumnNames
	''' constants and the literals passed to IsColumnNull in this class.
	''' </summary>
	<ComClass()> _
	Public Class ReconhecimentoControleFinanceiroColumnNames

		Public ReadOnly Property EmpresaEs_rcf() As String
			Get
				Return "EmpresaEs_rcf"
			End Get
		End Property

		Public ReadOnly Property BancoEs_rcf() As String
			Get
				Return "BancoEs_rcf"
			End Get
		End Property

		Public ReadOnly Property ContaEs_rcf() As String
			Get
				Return "ContaEs_rcf"
			End Get
		End Property

		Public ReadOnly Property NumEs_rcf() As String
			Get
				Return "NumEs_rcf"
			End Get
		End Property

		Public ReadOnly Property EntSaiEs_rcf() As String
			Get
				Return "EntSaiEs_rcf"
			End Get
		End Property

		Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As String
			Get
				Return "ControleFinanceiroReconhecido_rcf"
			End Get
		End Property

		Public ReadOnly Property NumRJO_rcf() As String
			Get
				Return "NumRJO_rcf"
			End Get
		End Property

		Public ReadOnly Property VendaParcelaGerada_rcf() As String
			Get
				Return "VendaParcelaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property EmpVendaOrigem_rcf() As String
			Get
				Return "EmpVendaOrigem_rcf"
			End Get
		End Property

		Public ReadOnly Property ObraVendaOrigem_rcf() As String
			Get
				Return "ObraVendaOrigem_rcf"
			End Get
		End Property

		Public ReadOnly Property NumVendaOrigem_rcf() As String
			Get
				Return "NumVendaOrigem_rcf"
			End Get
		End Property

		Public ReadOnly Property EmpVendaGerada_rcf() As String
			Get
				Return "EmpVendaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property ObraVendaGerada_rcf() As String
			Get
				Return "ObraVendaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property NumVendaGerada_rcf() As String
			Get
				Return "NumVendaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property TipoParcVendaGerada_rcf() As String
			Get
				Return "TipoParcVendaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property NumParcVendaGerada_rcf() As String
			Get
				Return "NumParcVendaGerada_rcf"
			End Get
		End Property

		Public ReadOnly Property NumParcGerVendaGerada() As String
			Get
				Return "NumParcGerVendaGerada"
			End Get
		End Property

		Public ReadOnly Property UsrCad_rcf() As String
			Get
				Return "UsrCad_rcf"
			End Get
		End Property

		Public ReadOnly Property DataCad_rcf() As String
			Get
				Return "DataCad_rcf"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time constants for .NET callers. They are hidden from COM, where
	''' ReconhecimentoControleFinanceiroColumnNames serves instead.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const EmpresaEs_rcf As String = "EmpresaEs_rcf"
		Public Const BancoEs_rcf As String = "BancoEs_rcf"
		Public Const ContaEs_rcf As String = "ContaEs_rcf"
		Public Const NumEs_rcf As String = "NumEs_rcf"
		Public Const EntSaiEs_rcf As String = "EntSaiEs_rcf"
		Public Const ControleFinanceiroReconhecido_rcf As String = "ControleFinanceiroReconhecido_rcf"
		Public Const NumRJO_rcf As String = "NumRJO_rcf"
		Public Const VendaParcelaGerada_rcf As String = "VendaParcelaGerada_rcf"
		Public Const EmpVendaOrigem_rcf As String = "EmpVendaOrigem_rcf"
		Public Const ObraVendaOrigem_rcf As String = "ObraVendaOrigem_rcf"
		Public Const NumVendaOrigem_rcf As String = "NumVendaOrigem_rcf"
		Public Const EmpVendaGerada_rcf As String = "EmpVendaGerada_rcf"
		Public Const ObraVendaGerada_rcf As String = "ObraVendaGerada_rcf"
		Public Const NumVendaGerada_rcf As String = "NumVendaGerada_rcf"
		Public Const TipoParcVendaGerada_rcf As String = "TipoParcVendaGerada_rcf"
		Public Const NumParcVendaGerada_rcf As String = "NumParcVendaGerada_rcf"
		Public Const NumParcGerVendaGerada As String = "NumParcGerVendaGerada"
		Public Const UsrCad_rcf As String = "UsrCad_rcf"
		Public Const DataCad_rcf As String = "DataCad_rcf"
	End Class

	''' <summary>
	''' Private holder of one UAUADODB.Field per column, used only through the entity's fields
	''' member. Each property is a plain get and set with no lookup of its own.
	''' </summary>
	Private Class MyFields
		Private _EmpresaEs_rcf As UAUADODB.Field
		Private _BancoEs_rcf As UAUADODB.Field
		Private _ContaEs_rcf As UAUADODB.Field
		Private _NumEs_rcf As UAUADODB.Field
		Private _EntSaiEs_rcf As UAUADODB.Field
		Private _ControleFinanceiroReconhecido_rcf As UAUADODB.Field
		Private _NumRJO_rcf As UAUADODB.Field
		Private _VendaParcelaGerada_rcf As UAUADODB.Field
		Private _EmpVendaOrigem_rcf As UAUADODB.Field
		Private _ObraVendaOrigem_rcf As UAUADODB.Field
		Private _NumVendaOrigem_rcf As UAUADODB.Field
		Private _EmpVendaGerada_rcf As UAUADODB.Field
		Private _ObraVendaGerada_rcf As UAUADODB.Field
		Private _NumVendaGerada_rcf As UAUADODB.Field
		Private _TipoParcVendaGerada_rcf As UAUADODB.Field
		Private _NumParcVendaGerada_rcf As UAUADODB.Field
		Private _NumParcGerVendaGerada As UAUADODB.Field
		Private _UsrCad_rcf As UAUADODB.Field
		Private _DataCad_rcf As UAUADODB.Field

		Public Property EmpresaEs_rcf() As UAUADODB.Field
			Get
				Return _EmpresaEs_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaEs_rcf = value
			End Set
		End Property

		Public Property BancoEs_rcf() As UAUADODB.Field
			Get
				Return _BancoEs_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_BancoEs_rcf = value
			End Set
		End Property

		Public Property ContaEs_rcf() As UAUADODB.Field
			Get
				Return _ContaEs_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContaEs_rcf = value
			End Set
		End Property

		Public Property NumEs_rcf() As UAUADODB.Field
			Get
				Return _NumEs_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEs_rcf = value
			End Set
		End Property

		Public Property EntSaiEs_rcf() As UAUADODB.Field
			Get
				Return _EntSaiEs_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EntSaiEs_rcf = value
			End Set
		End Property

		Public Property ControleFinanceiroReconhecido_rcf() As UAUADODB.Field
			Get
				Return _ControleFinanceiroReconhecido_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ControleFinanceiroReconhecido_rcf = value
			End Set
		End Property

		Public Property NumRJO_rcf() As UAUADODB.Field
			Get
				Return _NumRJO_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumRJO_rcf = value
			End Set
		End Property

		Public Property VendaParcelaGerada_rcf() As UAUADODB.Field
			Get
				Return _VendaParcelaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_VendaParcelaGerada_rcf = value
			End Set
		End Property

		Public Property EmpVendaOrigem_rcf() As UAUADODB.Field
			Get
				Return _EmpVendaOrigem_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpVendaOrigem_rcf = value
			End Set
		End Property

		Public Property ObraVendaOrigem_rcf() As UAUADODB.Field
			Get
				Return _ObraVendaOrigem_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraVendaOrigem_rcf = value
			End Set
		End Property

		Public Property NumVendaOrigem_rcf() As UAUADODB.Field
			Get
				Return _NumVendaOrigem_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumVendaOrigem_rcf = value
			End Set
		End Property

		Public Property EmpVendaGerada_rcf() As UAUADODB.Field
			Get
				Return _EmpVendaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpVendaGerada_rcf = value
			End Set
		End Property

		Public Property ObraVendaGerada_rcf() As UAUADODB.Field
			Get
				Return _ObraVendaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraVendaGerada_rcf = value
			End Set
		End Property

		Public Property NumVendaGerada_rcf() As UAUADODB.Field
			Get
				Return _NumVendaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumVendaGerada_rcf = value
			End Set
		End Property

		Public Property TipoParcVendaGerada_rcf() As UAUADODB.Field
			Get
				Return _TipoParcVendaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoParcVendaGerada_rcf = value
			End Set
		End Property

		Public Property NumParcVendaGerada_rcf() As UAUADODB.Field
			Get
				Return _NumParcVendaGerada_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumParcVendaGerada_rcf = value
			End Set
		End Property

		Public Property NumParcGerVendaGerada() As UAUADODB.Field
			Get
				Return _NumParcGerVendaGerada
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumParcGerVendaGerada = value
			End Set
		End Property

		Public Property UsrCad_rcf() As UAUADODB.Field
			Get
				Return _UsrCad_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_rcf = value
			End Set
		End Property

		Public Property DataCad_rcf() As UAUADODB.Field
			Get
				Return _DataCad_rcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_rcf = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Fluent builder of equality conditions bound to one entity. Each column property asks TearOff
	''' once and caches the WhereParameter, so repeated reads of Where.X return the same condition.
	''' Reading TearOff.X directly registers a new condition each time, which lets a caller put two
	''' conditions on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' One cached WhereParameter per column. Each is filled on the first read of its property
		''' and cleared by WhereClauseReset.
		''' </summary>
		Private _EmpresaEs_rcf_W As WhereParameter = Nothing
		Private _BancoEs_rcf_W As WhereParameter = Nothing
		Private _ContaEs_rcf_W As WhereParameter = Nothing
		Private _NumEs_rcf_W As WhereParameter = Nothing
		Private _EntSaiEs_rcf_W As WhereParameter = Nothing
		Private _ControleFinanceiroReconhecido_rcf_W As WhereParameter = Nothing
		Private _NumRJO_rcf_W As WhereParameter = Nothing
		Private _VendaParcelaGerada_rcf_W As WhereParameter = Nothing
		Private _EmpVendaOrigem_rcf_W As WhereParameter = Nothing
		Private _ObraVendaOrigem_rcf_W As WhereParameter = Nothing
		Private _NumVendaOrigem_rcf_W As WhereParameter = Nothing
		Private _EmpVendaGerada_rcf_W As WhereParameter = Nothing
		Private _ObraVendaGerada_rcf_W As WhereParameter = Nothing
		Private _NumVendaGerada_rcf_W As WhereParameter = Nothing
		Private _TipoParcVendaGerada_rcf_W As WhereParameter = Nothing
		Private _NumParcVendaGerada_rcf_W As WhereParameter = Nothing
		Private _NumParcGerVendaGerada_W As WhereParameter = Nothing
		Private _UsrCad_rcf_W As WhereParameter = Nothing
		Private _DataCad_rcf_W As WhereParameter = Nothing

		''' <summary>
		''' Entity whose Query receives the conditions. The tear-off reaches it through this field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created lazily, and it holds a reference back to this clause so it can reach the
		''' entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers the condition with the Query through TearOff. Later reads reuse
		''' it until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property EmpresaEs_rcf() As WhereParameter
			Get
				If _EmpresaEs_rcf_W Is Nothing Then
					_EmpresaEs_rcf_W = TearOff.EmpresaEs_rcf
				End If
				Return _EmpresaEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property BancoEs_rcf() As WhereParameter
			Get
				If _BancoEs_rcf_W Is Nothing Then
					_BancoEs_rcf_W = TearOff.BancoEs_rcf
				End If
				Return _BancoEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property ContaEs_rcf() As WhereParameter
			Get
				If _ContaEs_rcf_W Is Nothing Then
					_ContaEs_rcf_W = TearOff.ContaEs_rcf
				End If
				Return _ContaEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumEs_rcf() As WhereParameter
			Get
				If _NumEs_rcf_W Is Nothing Then
					_NumEs_rcf_W = TearOff.NumEs_rcf
				End If
				Return _NumEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property EntSaiEs_rcf() As WhereParameter
			Get
				If _EntSaiEs_rcf_W Is Nothing Then
					_EntSaiEs_rcf_W = TearOff.EntSaiEs_rcf
				End If
				Return _EntSaiEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As WhereParameter
			Get
				If _ControleFinanceiroReconhecido_rcf_W Is Nothing Then
					_ControleFinanceiroReconhecido_rcf_W = TearOff.ControleFinanceiroReconhecido_rcf
				End If
				Return _ControleFinanceiroReconhecido_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumRJO_rcf() As WhereParameter
			Get
				If _NumRJO_rcf_W Is Nothing Then
					_NumRJO_rcf_W = TearOff.NumRJO_rcf
				End If
				Return _NumRJO_rcf_W
			End Get
		End Property

		Public ReadOnly Property VendaParcelaGerada_rcf() As WhereParameter
			Get
				If _VendaParcelaGerada_rcf_W Is Nothing Then
					_VendaParcelaGerada_rcf_W = TearOff.VendaParcelaGerada_rcf
				End If
				Return _VendaParcelaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property EmpVendaOrigem_rcf() As WhereParameter
			Get
				If _EmpVendaOrigem_rcf_W Is Nothing Then
					_EmpVendaOrigem_rcf_W = TearOff.EmpVendaOrigem_rcf
				End If
				Return _EmpVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property ObraVendaOrigem_rcf() As WhereParameter
			Get
				If _ObraVendaOrigem_rcf_W Is Nothing Then
					_ObraVendaOrigem_rcf_W = TearOff.ObraVendaOrigem_rcf
				End If
				Return _ObraVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumVendaOrigem_rcf() As WhereParameter
			Get
				If _NumVendaOrigem_rcf_W Is Nothing Then
					_NumVendaOrigem_rcf_W = TearOff.NumVendaOrigem_rcf
				End If
				Return _NumVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property EmpVendaGerada_rcf() As WhereParameter
			Get
				If _EmpVendaGerada_rcf_W Is Nothing Then
					_EmpVendaGerada_rcf_W = TearOff.EmpVendaGerada_rcf
				End If
				Return _EmpVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property ObraVendaGerada_rcf() As WhereParameter
			Get
				If _ObraVendaGerada_rcf_W Is Nothing Then
					_ObraVendaGerada_rcf_W = TearOff.ObraVendaGerada_rcf
				End If
				Return _ObraVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumVendaGerada_rcf() As WhereParameter
			Get
				If _NumVendaGerada_rcf_W Is Nothing Then
					_NumVendaGerada_rcf_W = TearOff.NumVendaGerada_rcf
				End If
				Return _NumVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property TipoParcVendaGerada_rcf() As WhereParameter
			Get
				If _TipoParcVendaGerada_rcf_W Is Nothing Then
					_TipoParcVendaGerada_rcf_W = TearOff.TipoParcVendaGerada_rcf
				End If
				Return _TipoParcVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumParcVendaGerada_rcf() As WhereParameter
			Get
				If _NumParcVendaGerada_rcf_W Is Nothing Then
					_NumParcVendaGerada_rcf_W = TearOff.NumParcVendaGerada_rcf
				End If
				Return _NumParcVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerVendaGerada() As WhereParameter
			Get
				If _NumParcGerVendaGerada_W Is Nothing Then
					_NumParcGerVendaGerada_W = TearOff.NumParcGerVendaGerada
				End If
				Return _NumParcGerVendaGerada_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rcf() As WhereParameter
			Get
				If _UsrCad_rcf_W Is Nothing Then
					_UsrCad_rcf_W = TearOff.UsrCad_rcf
				End If
				Return _UsrCad_rcf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rcf() As WhereParameter
			Get
				If _DataCad_rcf_W Is Nothing Then
					_DataCad_rcf_W = TearOff.DataCad_rcf
				End If
				Return _DataCad_rcf_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached condition, then flushes the Query's where parameters, so the next
		''' read of any column property registers a fresh condition. Clearing only the cache would
		''' leave the old conditions in the Query. Flushing only the Query would leave the
		''' properties returning objects no longer registered there.
		''' </summary>
		Public Sub WhereClauseReset()
			_EmpresaEs_rcf_W = Nothing
			_BancoEs_rcf_W = Nothing
			_ContaEs_rcf_W = Nothing
			_NumEs_rcf_W = Nothing
			_EntSaiEs_rcf_W = Nothing
			_ControleFinanceiroReconhecido_rcf_W = Nothing
			_NumRJO_rcf_W = Nothing
			_VendaParcelaGerada_rcf_W = Nothing
			_EmpVendaOrigem_rcf_W = Nothing
			_ObraVendaOrigem_rcf_W = Nothing
			_NumVendaOrigem_rcf_W = Nothing
			_EmpVendaGerada_rcf_W = Nothing
			_ObraVendaGerada_rcf_W = Nothing
			_NumVendaGerada_rcf_W = Nothing
			_TipoParcVendaGerada_rcf_W = Nothing
			_NumParcVendaGerada_rcf_W = Nothing
			_NumParcGerVendaGerada_W = Nothing
			_UsrCad_rcf_W = Nothing
			_DataCad_rcf_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Each property builds a WhereParameter with Operand.Equal and a newly created parameter
		''' definition, registers it with the entity's Query under QuerySource, and returns it. No
		''' per-column state is kept, so every read adds one more condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmpresaEs_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoEs_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BancoEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaEs_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEs_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSaiEs_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EntSaiEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ControleFinanceiroReconhecido_rcf", _ReconhecimentoControleFinanceiro.Parameters.ControleFinanceiroReconhecido_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRJO_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumRJO_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumRJO_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VendaParcelaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VendaParcelaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.VendaParcelaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpVendaOrigem_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaOrigem_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVendaOrigem_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaOrigem_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendaOrigem_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaOrigem_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpVendaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVendaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoParcVendaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.TipoParcVendaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcVendaGerada_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumParcVendaGerada_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerVendaGerada() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGerVendaGerada", _ReconhecimentoControleFinanceiro.Parameters.NumParcGerVendaGerada, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.UsrCad_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rcf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.DataCad_rcf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Same caching scheme as WhereClause, for aggregate parameters. Column properties register
	''' once through TearOff and reuse the result.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' One cached AggregateParameter per column, cleared by AggregateClauseReset.
		''' </summary>
		Private _EmpresaEs_rcf_W As AggregateParameter = Nothing
		Private _BancoEs_rcf_W As AggregateParameter = Nothing
		Private _ContaEs_rcf_W As AggregateParameter = Nothing
		Private _NumEs_rcf_W As AggregateParameter = Nothing
		Private _EntSaiEs_rcf_W As AggregateParameter = Nothing
		Private _ControleFinanceiroReconhecido_rcf_W As AggregateParameter = Nothing
		Private _NumRJO_rcf_W As AggregateParameter = Nothing
		Private _VendaParcelaGerada_rcf_W As AggregateParameter = Nothing
		Private _EmpVendaOrigem_rcf_W As AggregateParameter = Nothing
		Private _ObraVendaOrigem_rcf_W As AggregateParameter = Nothing
		Private _NumVendaOrigem_rcf_W As AggregateParameter = Nothing
		Private _EmpVendaGerada_rcf_W As AggregateParameter = Nothing
		Private _ObraVendaGerada_rcf_W As AggregateParameter = Nothing
		Private _NumVendaGerada_rcf_W As AggregateParameter = Nothing
		Private _TipoParcVendaGerada_rcf_W As AggregateParameter = Nothing
		Private _NumParcVendaGerada_rcf_W As AggregateParameter = Nothing
		Private _NumParcGerVendaGerada_W As AggregateParameter = Nothing
		Private _UsrCad_rcf_W As AggregateParameter = Nothing
		Private _DataCad_rcf_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read adds the column to the Query's aggregate parameters. Later reads return
		''' that same object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property EmpresaEs_rcf() As AggregateParameter
			Get
				If _EmpresaEs_rcf_W Is Nothing Then
					_EmpresaEs_rcf_W = TearOff.EmpresaEs_rcf
				End If
				Return _EmpresaEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property BancoEs_rcf() As AggregateParameter
			Get
				If _BancoEs_rcf_W Is Nothing Then
					_BancoEs_rcf_W = TearOff.BancoEs_rcf
				End If
				Return _BancoEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property ContaEs_rcf() As AggregateParameter
			Get
				If _ContaEs_rcf_W Is Nothing Then
					_ContaEs_rcf_W = TearOff.ContaEs_rcf
				End If
				Return _ContaEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumEs_rcf() As AggregateParameter
			Get
				If _NumEs_rcf_W Is Nothing Then
					_NumEs_rcf_W = TearOff.NumEs_rcf
				End If
				Return _NumEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property EntSaiEs_rcf() As AggregateParameter
			Get
				If _EntSaiEs_rcf_W Is Nothing Then
					_EntSaiEs_rcf_W = TearOff.EntSaiEs_rcf
				End If
				Return _EntSaiEs_rcf_W
			End Get
		End Property

		Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As AggregateParameter
			Get
				If _ControleFinanceiroReconhecido_rcf_W Is Nothing Then
					_ControleFinanceiroReconhecido_rcf_W = TearOff.ControleFinanceiroReconhecido_rcf
				End If
				Return _ControleFinanceiroReconhecido_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumRJO_rcf() As AggregateParameter
			Get
				If _NumRJO_rcf_W Is Nothing Then
					_NumRJO_rcf_W = TearOff.NumRJO_rcf
				End If
				Return _NumRJO_rcf_W
			End Get
		End Property

		Public ReadOnly Property VendaParcelaGerada_rcf() As AggregateParameter
			Get
				If _VendaParcelaGerada_rcf_W Is Nothing Then
					_VendaParcelaGerada_rcf_W = TearOff.VendaParcelaGerada_rcf
				End If
				Return _VendaParcelaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property EmpVendaOrigem_rcf() As AggregateParameter
			Get
				If _EmpVendaOrigem_rcf_W Is Nothing Then
					_EmpVendaOrigem_rcf_W = TearOff.EmpVendaOrigem_rcf
				End If
				Return _EmpVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property ObraVendaOrigem_rcf() As AggregateParameter
			Get
				If _ObraVendaOrigem_rcf_W Is Nothing Then
					_ObraVendaOrigem_rcf_W = TearOff.ObraVendaOrigem_rcf
				End If
				Return _ObraVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumVendaOrigem_rcf() As AggregateParameter
			Get
				If _NumVendaOrigem_rcf_W Is Nothing Then
					_NumVendaOrigem_rcf_W = TearOff.NumVendaOrigem_rcf
				End If
				Return _NumVendaOrigem_rcf_W
			End Get
		End Property

		Public ReadOnly Property EmpVendaGerada_rcf() As AggregateParameter
			Get
				If _EmpVendaGerada_rcf_W Is Nothing Then
					_EmpVendaGerada_rcf_W = TearOff.EmpVendaGerada_rcf
				End If
				Return _EmpVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property ObraVendaGerada_rcf() As AggregateParameter
			Get
				If _ObraVendaGerada_rcf_W Is Nothing Then
					_ObraVendaGerada_rcf_W = TearOff.ObraVendaGerada_rcf
				End If
				Return _ObraVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumVendaGerada_rcf() As AggregateParameter
			Get
				If _NumVendaGerada_rcf_W Is Nothing Then
					_NumVendaGerada_rcf_W = TearOff.NumVendaGerada_rcf
				End If
				Return _NumVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property TipoParcVendaGerada_rcf() As AggregateParameter
			Get
				If _TipoParcVendaGerada_rcf_W Is Nothing Then
					_TipoParcVendaGerada_rcf_W = TearOff.TipoParcVendaGerada_rcf
				End If
				Return _TipoParcVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumParcVendaGerada_rcf() As AggregateParameter
			Get
				If _NumParcVendaGerada_rcf_W Is Nothing Then
					_NumParcVendaGerada_rcf_W = TearOff.NumParcVendaGerada_rcf
				End If
				Return _NumParcVendaGerada_rcf_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerVendaGerada() As AggregateParameter
			Get
				If _NumParcGerVendaGerada_W Is Nothing Then
					_NumParcGerVendaGerada_W = TearOff.NumParcGerVendaGerada
				End If
				Return _NumParcGerVendaGerada_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rcf() As AggregateParameter
			Get
				If _UsrCad_rcf_W Is Nothing Then
					_UsrCad_rcf_W = TearOff.UsrCad_rcf
				End If
				Return _UsrCad_rcf_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rcf() As AggregateParameter
			Get
				If _DataCad_rcf_W Is Nothing Then
					_DataCad_rcf_W = TearOff.DataCad_rcf
				End If
				Return _DataCad_rcf_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters, then flushes the Query's aggregate list, keeping the two
		''' in step in the same way as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			_EmpresaEs_rcf_W = Nothing
			_BancoEs_rcf_W = Nothing
			_ContaEs_rcf_W = Nothing
			_NumEs_rcf_W = Nothing
			_EntSaiEs_rcf_W = Nothing
			_ControleFinanceiroReconhecido_rcf_W = Nothing
			_NumRJO_rcf_W = Nothing
			_VendaParcelaGerada_rcf_W = Nothing
			_EmpVendaOrigem_rcf_W = Nothing
			_ObraVendaOrigem_rcf_W = Nothing
			_NumVendaOrigem_rcf_W = Nothing
			_EmpVendaGerada_rcf_W = Nothing
			_ObraVendaGerada_rcf_W = Nothing
			_NumVendaGerada_rcf_W = Nothing
			_TipoParcVendaGerada_rcf_W = Nothing
			_NumParcVendaGerada_rcf_W = Nothing
			_NumParcGerVendaGerada_W = Nothing
			_UsrCad_rcf_W = Nothing
			_DataCad_rcf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		''' <summary>
		''' Each read creates an AggregateParameter for its column and adds it to the Query. Unlike
		''' the where tear-off, it passes no table name. Every read adds another parameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmpresaEs_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("EmpresaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property BancoEs_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("BancoEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ContaEs_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("ContaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumEs_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EntSaiEs_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("EntSaiEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("ControleFinanceiroReconhecido_rcf", _ReconhecimentoControleFinanceiro.Parameters.ControleFinanceiroReconhecido_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumRJO_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumRJO_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumRJO_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property VendaParcelaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("VendaParcelaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.VendaParcelaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpVendaOrigem_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("EmpVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaOrigem_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraVendaOrigem_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("ObraVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaOrigem_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumVendaOrigem_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaOrigem_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpVendaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("EmpVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraVendaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("ObraVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumVendaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property TipoParcVendaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("TipoParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.TipoParcVendaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumParcVendaGerada_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumParcVendaGerada_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumParcGerVendaGerada() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumParcGerVendaGerada", _ReconhecimentoControleFinanceiro.Parameters.NumParcGerVendaGerada)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property UsrCad_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("UsrCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.UsrCad_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataCad_rcf() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("DataCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.DataCad_rcf)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Condition builder for one joined alias, wrapping the JoinParameter that JoinsProxy looks up.
	''' The tear-off first looks up JoinConditions by column name, so separate JoinClause wrappers
	''' over the same JoinParameter get the same condition objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Per-wrapper cache of one JoinCondition per column, cleared by ClearJoinConditions.
		''' </summary>
		Private _EmpresaEs_rcf_J As JoinCondition = Nothing
		Private _BancoEs_rcf_J As JoinCondition = Nothing
		Private _ContaEs_rcf_J As JoinCondition = Nothing
		Private _NumEs_rcf_J As JoinCondition = Nothing
		Private _EntSaiEs_rcf_J As JoinCondition = Nothing
		Private _ControleFinanceiroReconhecido_rcf_J As JoinCondition = Nothing
		Private _NumRJO_rcf_J As JoinCondition = Nothing
		Private _VendaParcelaGerada_rcf_J As JoinCondition = Nothing
		Private _EmpVendaOrigem_rcf_J As JoinCondition = Nothing
		Private _ObraVendaOrigem_rcf_J As JoinCondition = Nothing
		Private _NumVendaOrigem_rcf_J As JoinCondition = Nothing
		Private _EmpVendaGerada_rcf_J As JoinCondition = Nothing
		Private _ObraVendaGerada_rcf_J As JoinCondition = Nothing
		Private _NumVendaGerada_rcf_J As JoinCondition = Nothing
		Private _TipoParcVendaGerada_rcf_J As JoinCondition = Nothing
		Private _NumParcVendaGerada_rcf_J As JoinCondition = Nothing
		Private _NumParcGerVendaGerada_J As JoinCondition = Nothing
		Private _UsrCad_rcf_J As JoinCondition = Nothing
		Private _DataCad_rcf_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter. Result columns are kept there, not in this class.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared JoinConditions dictionary and then the local cache. Without both
		''' steps, cached properties would keep returning conditions no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmpresaEs_rcf_J = Nothing
			Me._BancoEs_rcf_J = Nothing
			Me._ContaEs_rcf_J = Nothing
			Me._NumEs_rcf_J = Nothing
			Me._EntSaiEs_rcf_J = Nothing
			Me._ControleFinanceiroReconhecido_rcf_J = Nothing
			Me._NumRJO_rcf_J = Nothing
			Me._VendaParcelaGerada_rcf_J = Nothing
			Me._EmpVendaOrigem_rcf_J = Nothing
			Me._ObraVendaOrigem_rcf_J = Nothing
			Me._NumVendaOrigem_rcf_J = Nothing
			Me._EmpVendaGerada_rcf_J = Nothing
			Me._ObraVendaGerada_rcf_J = Nothing
			Me._NumVendaGerada_rcf_J = Nothing
			Me._TipoParcVendaGerada_rcf_J = Nothing
			Me._NumParcVendaGerada_rcf_J = Nothing
			Me._NumParcGerVendaGerada_J = Nothing
			Me._UsrCad_rcf_J = Nothing
			Me._DataCad_rcf_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for the column key, creating and registering it only when the key
		''' is not yet in JoinConditions. When an existing condition is reused, the Operand argument
		''' is ignored and the stored condition comes back unchanged.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnKey As String

			' Without a source clause the key is the bare column name, for example NumEs_rcf. With
			' one, the key is qualified by that clause's alias, so alias v gives [v].[NumEs_rcf].
			If FromJoinClause Is Nothing Then
				columnKey = ColumnParameter.Name.Replace("@", "")
			Else
				columnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Lookup by key means a second call with the same column and source returns the first
			' condition instead of adding a duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
				condition = Me._joinparameter.JoinConditions(columnKey)
			Else
				' A condition created here gets Nothing as its last argument, whereas the tear-off
				' properties pass the table name ReconhecimentoControleFinanceiro.
				condition = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new wrapper on every lookup, so this
		''' cache lasts only while the caller keeps that wrapper, but the tear-off's dictionary
		''' lookup still finds the same condition.
		''' </summary>
		Public ReadOnly Property EmpresaEs_rcf() As JoinCondition
			Get
				If _EmpresaEs_rcf_J Is Nothing Then
					_EmpresaEs_rcf_J = TearOff.EmpresaEs_rcf
				End If
				Return _EmpresaEs_rcf_J
			End Get
		End Property

		Public ReadOnly Property BancoEs_rcf() As JoinCondition
			Get
				If _BancoEs_rcf_J Is Nothing Then
					_BancoEs_rcf_J = TearOff.BancoEs_rcf
				End If
				Return _BancoEs_rcf_J
			End Get
		End Property

		Public ReadOnly Property ContaEs_rcf() As JoinCondition
			Get
				If _ContaEs_rcf_J Is Nothing Then
					_ContaEs_rcf_J = TearOff.ContaEs_rcf
				End If
				Return _ContaEs_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumEs_rcf() As JoinCondition
			Get
				If _NumEs_rcf_J Is Nothing Then
					_NumEs_rcf_J = TearOff.NumEs_rcf
				End If
				Return _NumEs_rcf_J
			End Get
		End Property

		Public ReadOnly Property EntSaiEs_rcf() As JoinCondition
			Get
				If _EntSaiEs_rcf_J Is Nothing Then
					_EntSaiEs_rcf_J = TearOff.EntSaiEs_rcf
				End If
				Return _EntSaiEs_rcf_J
			End Get
		End Property

		Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As JoinCondition
			Get
				If _ControleFinanceiroReconhecido_rcf_J Is Nothing Then
					_ControleFinanceiroReconhecido_rcf_J = TearOff.ControleFinanceiroReconhecido_rcf
				End If
				Return _ControleFinanceiroReconhecido_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumRJO_rcf() As JoinCondition
			Get
				If _NumRJO_rcf_J Is Nothing Then
					_NumRJO_rcf_J = TearOff.NumRJO_rcf
				End If
				Return _NumRJO_rcf_J
			End Get
		End Property

		Public ReadOnly Property VendaParcelaGerada_rcf() As JoinCondition
			Get
				If _VendaParcelaGerada_rcf_J Is Nothing Then
					_VendaParcelaGerada_rcf_J = TearOff.VendaParcelaGerada_rcf
				End If
				Return _VendaParcelaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property EmpVendaOrigem_rcf() As JoinCondition
			Get
				If _EmpVendaOrigem_rcf_J Is Nothing Then
					_EmpVendaOrigem_rcf_J = TearOff.EmpVendaOrigem_rcf
				End If
				Return _EmpVendaOrigem_rcf_J
			End Get
		End Property

		Public ReadOnly Property ObraVendaOrigem_rcf() As JoinCondition
			Get
				If _ObraVendaOrigem_rcf_J Is Nothing Then
					_ObraVendaOrigem_rcf_J = TearOff.ObraVendaOrigem_rcf
				End If
				Return _ObraVendaOrigem_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumVendaOrigem_rcf() As JoinCondition
			Get
				If _NumVendaOrigem_rcf_J Is Nothing Then
					_NumVendaOrigem_rcf_J = TearOff.NumVendaOrigem_rcf
				End If
				Return _NumVendaOrigem_rcf_J
			End Get
		End Property

		Public ReadOnly Property EmpVendaGerada_rcf() As JoinCondition
			Get
				If _EmpVendaGerada_rcf_J Is Nothing Then
					_EmpVendaGerada_rcf_J = TearOff.EmpVendaGerada_rcf
				End If
				Return _EmpVendaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property ObraVendaGerada_rcf() As JoinCondition
			Get
				If _ObraVendaGerada_rcf_J Is Nothing Then
					_ObraVendaGerada_rcf_J = TearOff.ObraVendaGerada_rcf
				End If
				Return _ObraVendaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumVendaGerada_rcf() As JoinCondition
			Get
				If _NumVendaGerada_rcf_J Is Nothing Then
					_NumVendaGerada_rcf_J = TearOff.NumVendaGerada_rcf
				End If
				Return _NumVendaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property TipoParcVendaGerada_rcf() As JoinCondition
			Get
				If _TipoParcVendaGerada_rcf_J Is Nothing Then
					_TipoParcVendaGerada_rcf_J = TearOff.TipoParcVendaGerada_rcf
				End If
				Return _TipoParcVendaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumParcVendaGerada_rcf() As JoinCondition
			Get
				If _NumParcVendaGerada_rcf_J Is Nothing Then
					_NumParcVendaGerada_rcf_J = TearOff.NumParcVendaGerada_rcf
				End If
				Return _NumParcVendaGerada_rcf_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerVendaGerada() As JoinCondition
			Get
				If _NumParcGerVendaGerada_J Is Nothing Then
					_NumParcGerVendaGerada_J = TearOff.NumParcGerVendaGerada
				End If
				Return _NumParcGerVendaGerada_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_rcf() As JoinCondition
			Get
				If _UsrCad_rcf_J Is Nothing Then
					_UsrCad_rcf_J = TearOff.UsrCad_rcf
				End If
				Return _UsrCad_rcf_J
			End Get
		End Property

		Public ReadOnly Property DataCad_rcf() As JoinCondition
			Get
				If _DataCad_rcf_J Is Nothing Then
					_DataCad_rcf_J = TearOff.DataCad_rcf
				End If
				Return _DataCad_rcf_J
			End Get
		End Property

		''' <summary>
		''' Get-or-create by bare column name against the JoinParameter's JoinConditions. An
		''' existing entry is returned as is; otherwise a new Equal condition naming this table is
		''' created and added.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmpresaEs_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpresaEs_rcf") Then
						condition = Me._clause.JoinConditions("EmpresaEs_rcf")
					Else
						condition = New JoinCondition("EmpresaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpresaEs_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property BancoEs_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("BancoEs_rcf") Then
						condition = Me._clause.JoinConditions("BancoEs_rcf")
					Else
						condition = New JoinCondition("BancoEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.BancoEs_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ContaEs_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContaEs_rcf") Then
						condition = Me._clause.JoinConditions("ContaEs_rcf")
					Else
						condition = New JoinCondition("ContaEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.ContaEs_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumEs_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumEs_rcf") Then
						condition = Me._clause.JoinConditions("NumEs_rcf")
					Else
						condition = New JoinCondition("NumEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumEs_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EntSaiEs_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EntSaiEs_rcf") Then
						condition = Me._clause.JoinConditions("EntSaiEs_rcf")
					Else
						condition = New JoinCondition("EntSaiEs_rcf", _ReconhecimentoControleFinanceiro.Parameters.EntSaiEs_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ControleFinanceiroReconhecido_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ControleFinanceiroReconhecido_rcf") Then
						condition = Me._clause.JoinConditions("ControleFinanceiroReconhecido_rcf")
					Else
						condition = New JoinCondition("ControleFinanceiroReconhecido_rcf", _ReconhecimentoControleFinanceiro.Parameters.ControleFinanceiroReconhecido_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumRJO_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumRJO_rcf") Then
						condition = Me._clause.JoinConditions("NumRJO_rcf")
					Else
						condition = New JoinCondition("NumRJO_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumRJO_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property VendaParcelaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("VendaParcelaGerada_rcf") Then
						condition = Me._clause.JoinConditions("VendaParcelaGerada_rcf")
					Else
						condition = New JoinCondition("VendaParcelaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.VendaParcelaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpVendaOrigem_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpVendaOrigem_rcf") Then
						condition = Me._clause.JoinConditions("EmpVendaOrigem_rcf")
					Else
						condition = New JoinCondition("EmpVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaOrigem_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ObraVendaOrigem_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraVendaOrigem_rcf") Then
						condition = Me._clause.JoinConditions("ObraVendaOrigem_rcf")
					Else
						condition = New JoinCondition("ObraVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaOrigem_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumVendaOrigem_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVendaOrigem_rcf") Then
						condition = Me._clause.JoinConditions("NumVendaOrigem_rcf")
					Else
						condition = New JoinCondition("NumVendaOrigem_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaOrigem_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpVendaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpVendaGerada_rcf") Then
						condition = Me._clause.JoinConditions("EmpVendaGerada_rcf")
					Else
						condition = New JoinCondition("EmpVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.EmpVendaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ObraVendaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraVendaGerada_rcf") Then
						condition = Me._clause.JoinConditions("ObraVendaGerada_rcf")
					Else
						condition = New JoinCondition("ObraVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.ObraVendaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumVendaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVendaGerada_rcf") Then
						condition = Me._clause.JoinConditions("NumVendaGerada_rcf")
					Else
						condition = New JoinCondition("NumVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumVendaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoParcVendaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoParcVendaGerada_rcf") Then
						condition = Me._clause.JoinConditions("TipoParcVendaGerada_rcf")
					Else
						condition = New JoinCondition("TipoParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.TipoParcVendaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumParcVendaGerada_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumParcVendaGerada_rcf") Then
						condition = Me._clause.JoinConditions("NumParcVendaGerada_rcf")
					Else
						condition = New JoinCondition("NumParcVendaGerada_rcf", _ReconhecimentoControleFinanceiro.Parameters.NumParcVendaGerada_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumParcGerVendaGerada() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumParcGerVendaGerada") Then
						condition = Me._clause.JoinConditions("NumParcGerVendaGerada")
					Else
						condition = New JoinCondition("NumParcGerVendaGerada", _ReconhecimentoControleFinanceiro.Parameters.NumParcGerVendaGerada, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrCad_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_rcf") Then
						condition = Me._clause.JoinConditions("UsrCad_rcf")
					Else
						condition = New JoinCondition("UsrCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.UsrCad_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataCad_rcf() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_rcf") Then
						condition = Me._clause.JoinConditions("DataCad_rcf")
					Else
						condition = New JoinCondition("DataCad_rcf", _ReconhecimentoControleFinanceiro.Parameters.DataCad_rcf, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoControleFinanceiro")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Typed view over the base ListJoinsParameter, keyed by joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias gives Nothing rather than an error. A known alias gives a new
				' JoinClause around the stored JoinParameter on every read.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class
End Class
