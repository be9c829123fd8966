' Maps the EntSaiEmpAplic table onto an ADO-backed entity. The constructor fixes QuerySource, and
' the load methods and command builders combine that name with the five key columns (Banco_es,
' Conta_es, Empresa_es, EntSai_es, Num_es) to produce SQL text. The typed and s_ properties read
' and write the current row through GetField, keyed by the ColumnNames constants. The nested
' Where, Aggregate and Join classes build query conditions by registering parameter objects on the
' entity's Query, caching one per column until they are reset. AddNew, Insert and Alter validate
' an EntSaiEmpAplicInfo before moving it into the entity, and GetInfoData copies the current row
' back out. Column names, ADODB parameter definitions and key order are each listed several times
' and must stay in step when a column changes.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' Encapsulates the 'dbo.EntSaiEmpAplic' table
''' </summary>
Public MustInherit Class _EntSaiEmpAplic
	Inherits SqlClientEntity
	
	''' <summary>
	''' QuerySource is the table name every statement in this class is built from. LoadAll uses it
	''' unbracketed, LoadByPrimaryKey and the insert and delete commands wrap it in square brackets,
	''' and the Where tear-off passes it to AddWhereParemeter. Changing it here retargets all of
	''' those at once. The literal "EntSaiEmpAplic" inside TearOffJoinParameter does not follow this
	''' value, though.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "EntSaiEmpAplic"
	End Sub
	
	''' <summary>
	''' Only forwards to the base class. The Overloads AddNew that takes an EntSaiEmpAplicInfo calls
	''' MyBase.AddNew directly, so anything added to this override does not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		
		' The statement below has no placeholders, so no parameter list is built and Nothing is
		' handed to LoadFromSql. The Boolean result is whatever LoadFromSql returns.
		Dim parameters As ListDictionary = nothing
		
		' Unlike the other statements in this class, the table name is not wrapped in square
		' brackets here.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' The arguments come in the same order as GetPrimaryKeyFields and GetDeleteCommand: Banco_es,
	''' Conta_es, Empresa_es, EntSai_es, Num_es. Their types match the Parameters definitions:
	''' SmallInt, VarChar 20, SmallInt, TinyInt, Int. The result is the Boolean from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Banco_es As Int16, Conta_es As String, Empresa_es As Int16, EntSai_es As Byte, Num_es As Int32) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWherePrimaryKey As String = ""
		' Each entry pairs a freshly created ADODB Parameter from the Parameters class with the
		' caller's value. The dictionary is then used twice: once to build the leading SQL text,
		' and again as the parameter list handed to LoadFromSql.
		parameters.Add(_EntSaiEmpAplic.Parameters.Banco_es, Banco_es)
		parameters.Add(_EntSaiEmpAplic.Parameters.Conta_es, Conta_es)
		parameters.Add(_EntSaiEmpAplic.Parameters.Empresa_es, Empresa_es)
		parameters.Add(_EntSaiEmpAplic.Parameters.EntSai_es, EntSai_es)
		parameters.Add(_EntSaiEmpAplic.Parameters.Num_es, Num_es)
		
		' The text built from the parameter list is placed first, and the SELECT is appended after
		' it, so both travel to LoadFromSql as one command string.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			
		' sqlWherePrimaryKey is still empty at this point, so this line leaves the text ending in
		' "WHERE ". The key condition is joined on in the return statement. If the next line were
		' moved above this one, the condition would be appended twice.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePrimaryKey
		' The key condition text comes from the base class GetWherePrimaryKey.
		sqlWherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql + sqlWherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Holds the column-name helper created on first use by ColumnNamesCOM. It stays Nothing until
	''' that method is called.
	''' </summary>
	Private qp As EntSaiEmpAplicColumnNames
		
	''' <summary>
	''' Gets the column names for a COM client.
	''' </summary>   
	''' <remarks>
	''' The visibility of the class is changed to Public so the the class can 
	''' be accessed from a COM client in order to expose internal field 
	''' names and the names.
	''' Avoid using the class explicitly in .NET managed code.
	''' </remarks>
	Public Function ColumnNamesCOM() As EntSaiEmpAplicColumnNames
		' Lazily creates the helper, so one instance is shared by every later call on this entity.
		If Me.qp Is Nothing Then
			Me.qp = New EntSaiEmpAplicColumnNames()
		End If
		Return Me.qp
	End Function
		
	''' <summary>
	''' Encapsulates the column names.
	''' </summary>
	''' <remarks>
	''' The visibility of the class is changed to Public so the the class can 
	''' be accessed from a COM client in order to expose internal field 
	''' names and the names.
	''' Avoid using the class explicitly in .NET managed code.
	''' </remarks>
	<ComClass()> _
	Public Class EntSaiEmpAplicColumnNames
		
		''' <summary>
		''' Each property returns its own name as text, giving the same values as the ColumnNames
		''' constants. If a column is renamed, both lists must change together, or COM callers and
		''' .NET code will address different columns.
		''' </summary>
		Public ReadOnly Property Empresa_es() As String
			Get
				Return "Empresa_es"
			End Get
		End Property
		
		Public ReadOnly Property Banco_es() As String
			Get
				Return "Banco_es"
			End Get
		End Property
		
		Public ReadOnly Property Conta_es() As String
			Get
				Return "Conta_es"
			End Get
		End Property
		
		Public ReadOnly Property Num_es() As String
			Get
				Return "Num_es"
			End Get
		End Property
		
		Public ReadOnly Property EntSai_es() As String
			Get
				Return "EntSai_es"
			End Get
		End Property
		
		Public ReadOnly Property Obra_es() As String
			Get
				Return "Obra_es"
			End Get
		End Property
		
		Public ReadOnly Property Data_es() As String
			Get
				Return "Data_es"
			End Get
		End Property
		
		Public ReadOnly Property Usuario_es() As String
			Get
				Return "Usuario_es"
			End Get
		End Property
		
		Public ReadOnly Property Valor_es() As String
			Get
				Return "Valor_es"
			End Get
		End Property
		
		Public ReadOnly Property Natureza_es() As String
			Get
				Return "Natureza_es"
			End Get
		End Property
		
		Public ReadOnly Property Cap_es() As String
			Get
				Return "Cap_es"
			End Get
		End Property
		
		Public ReadOnly Property MesPL_es() As String
			Get
				Return "MesPL_es"
			End Get
		End Property
		
		Public ReadOnly Property NumDoc_es() As String
			Get
				Return "NumDoc_es"
			End Get
		End Property
		
		Public ReadOnly Property Emissao_es() As String
			Get
				Return "Emissao_es"
			End Get
		End Property
		
		Public ReadOnly Property HistLanc_es() As String
			Get
				Return "HistLanc_es"
			End Get
		End Property
		
		Public ReadOnly Property CategMovFin_es() As String
			Get
				Return "CategMovFin_es"
			End Get
		End Property
		
		Public ReadOnly Property NumAplic_es() As String
			Get
				Return "NumAplic_es"
			End Get
		End Property
		
		Public ReadOnly Property StatusAplic_es() As String
			Get
				Return "StatusAplic_es"
			End Get
		End Property
		
		Public ReadOnly Property NumSeq_es() As String
			Get
				Return "NumSeq_es"
			End Get
		End Property
		
		Public ReadOnly Property Anexos_es() As String
			Get
				Return "Anexos_es"
			End Get
		End Property
		
		Public ReadOnly Property DataCad_es() As String
			Get
				Return "DataCad_es"
			End Get
		End Property
		
		Public ReadOnly Property LancManual_es() As String
			Get
				Return "LancManual_es"
			End Get
		End Property
		
		Public ReadOnly Property PossuiLink_es() As String
			Get
				Return "PossuiLink_es"
			End Get
		End Property
		
		Public ReadOnly Property DataExtratoAud_es() As String
			Get
				Return "DataExtratoAud_es"
			End Get
		End Property
		
		Public ReadOnly Property TipoControle_es() As String
			Get
				Return "TipoControle_es"
			End Get
		End Property
		
		Public ReadOnly Property ClienteVenda_es() As String
			Get
				Return "ClienteVenda_es"
			End Get
		End Property
		
		Public ReadOnly Property NumDev_es() As String
			Get
				Return "NumDev_es"
			End Get
		End Property
		
		Public ReadOnly Property ObraFisc_es() As String
			Get
				Return "ObraFisc_es"
			End Get
		End Property
		
		Public ReadOnly Property NumApi_es() As String
			Get
				Return "NumApi_es"
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Lists the column names.
	''' </summary>
	''' <remarks>
	''' Column names are declared as constants so can be inlined in the 
	''' compiled assembly. This improves the performance when the names 
	''' are used to index a collection.
	''' </remarks>
	<ComVisible(False)> _
	Public Class ColumnNames
			
		''' <summary>
		''' These constants are the keys passed to IsColumnNull, SetColumnNull and GetField, and
		''' into WhereParameter, AggregateParameter, GetPrimaryKeyFields and the error list in
		''' ValidaDadosNotNull. A changed value changes which column all of those address.
		''' </summary>
		Public Const Empresa_es As String = "Empresa_es"
		
		Public Const Banco_es As String = "Banco_es"
		
		Public Const Conta_es As String = "Conta_es"
		
		Public Const Num_es As String = "Num_es"
		
		Public Const EntSai_es As String = "EntSai_es"
		
		Public Const Obra_es As String = "Obra_es"
		
		Public Const Data_es As String = "Data_es"
		
		Public Const Usuario_es As String = "Usuario_es"
		
		Public Const Valor_es As String = "Valor_es"
		
		Public Const Natureza_es As String = "Natureza_es"
		
		Public Const Cap_es As String = "Cap_es"
		
		Public Const MesPL_es As String = "MesPL_es"
		
		Public Const NumDoc_es As String = "NumDoc_es"
		
		Public Const Emissao_es As String = "Emissao_es"
		
		Public Const HistLanc_es As String = "HistLanc_es"
		
		Public Const CategMovFin_es As String = "CategMovFin_es"
		
		Public Const NumAplic_es As String = "NumAplic_es"
		
		Public Const StatusAplic_es As String = "StatusAplic_es"
		
		Public Const NumSeq_es As String = "NumSeq_es"
		
		Public Const Anexos_es As String = "Anexos_es"
		
		Public Const DataCad_es As String = "DataCad_es"
		
		Public Const LancManual_es As String = "LancManual_es"
		
		Public Const PossuiLink_es As String = "PossuiLink_es"
		
		Public Const DataExtratoAud_es As String = "DataExtratoAud_es"
		
		Public Const TipoControle_es As String = "TipoControle_es"
		
		Public Const ClienteVenda_es As String = "ClienteVenda_es"
		
		Public Const NumDev_es As String = "NumDev_es"
		
		Public Const ObraFisc_es As String = "ObraFisc_es"
		
		Public Const NumApi_es As String = "NumApi_es"
		
	End Class
	
	
	''' <summary>
	''' Holds the database column information.
	''' </summary>
	Private Class MyFields
		
		''' <summary>
		''' There is one Field slot per column (29 in all), and each starts as Nothing. Every typed
		''' getter and setter passes its slot to GetField together with the matching ColumnNames
		''' constant.
		''' </summary>
		Public Property Empresa_es() As Field
		
		Public Property Banco_es() As Field
		
		Public Property Conta_es() As Field
		
		Public Property Num_es() As Field
		
		Public Property EntSai_es() As Field
		
		Public Property Obra_es() As Field
		
		Public Property Data_es() As Field
		
		Public Property Usuario_es() As Field
		
		Public Property Valor_es() As Field
		
		Public Property Natureza_es() As Field
		
		Public Property Cap_es() As Field
		
		Public Property MesPL_es() As Field
		
		Public Property NumDoc_es() As Field
		
		Public Property Emissao_es() As Field
		
		Public Property HistLanc_es() As Field
		
		Public Property CategMovFin_es() As Field
		
		Public Property NumAplic_es() As Field
		
		Public Property StatusAplic_es() As Field
		
		Public Property NumSeq_es() As Field
		
		Public Property Anexos_es() As Field
		
		Public Property DataCad_es() As Field
		
		Public Property LancManual_es() As Field
		
		Public Property PossuiLink_es() As Field
		
		Public Property DataExtratoAud_es() As Field
		
		Public Property TipoControle_es() As Field
		
		Public Property ClienteVenda_es() As Field
		
		Public Property NumDev_es() As Field
		
		Public Property ObraFisc_es() As Field
		
		Public Property NumApi_es() As Field
		
	End Class
	
	''' <summary>
	''' Holds the ADODB parameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		''' <summary>
		''' Each property read calls CriaADODBAParameter again, so it produces a parameter built
		''' from scratch. The "@" in each name is stripped by GetInsertCommand and AddJoinCondition
		''' to recover the bare column name. The size argument is 0 for fixed-width types and the
		''' character limit for VarChar columns.
		''' </summary>
		Public Shared ReadOnly Property Empresa_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_es", System.Data.SqlDbType.SmallInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property Banco_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Banco_es", System.Data.SqlDbType.SmallInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property Conta_es() As Parameter
		Get
			' Conta_es is the only text column in the primary key. Its limit of 20 characters is
			' declared here.
			Return UAUADODBUtil.CriaADODBAParameter("@Conta_es", System.Data.SqlDbType.VarChar, 20)
		End Get
		End Property
		
		Public Shared ReadOnly Property Num_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Num_es", System.Data.SqlDbType.Int, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property EntSai_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@EntSai_es", System.Data.SqlDbType.TinyInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property Obra_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Obra_es", System.Data.SqlDbType.VarChar, 5)
		End Get
		End Property
		
		Public Shared ReadOnly Property Data_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Data_es", System.Data.SqlDbType.DateTime, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property Usuario_es() As Parameter
		Get
			' Usuario_es is declared as VarChar with a limit of 8 characters.
			Return UAUADODBUtil.CriaADODBAParameter("@Usuario_es", System.Data.SqlDbType.VarChar, 8)
		End Get
		End Property
		
		Public Shared ReadOnly Property Valor_es() As Parameter
		Get
			' This is the only parameter built from UAUADODB.DataTypeEnum rather than SqlDbType,
			' and the only one given a fourth argument. Its property is typed System.Double.
			Return UAUADODBUtil.CriaADODBAParameter("@Valor_es", UAUADODB.DataTypeEnum.adDouble, 18, 6)
		End Get
		End Property
		
		Public Shared ReadOnly Property Natureza_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Natureza_es", System.Data.SqlDbType.VarChar, 30)
		End Get
		End Property
		
		Public Shared ReadOnly Property Cap_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Cap_es", System.Data.SqlDbType.VarChar, 30)
		End Get
		End Property
		
		Public Shared ReadOnly Property MesPL_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@MesPL_es", System.Data.SqlDbType.DateTime, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumDoc_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumDoc_es", System.Data.SqlDbType.VarChar, 50)
		End Get
		End Property
		
		Public Shared ReadOnly Property Emissao_es() As Parameter
		Get
			' Emissao_es is declared as VarChar 25, not DateTime. Its s_ property accordingly goes
			' through GetStringAsString, not the date helpers.
			Return UAUADODBUtil.CriaADODBAParameter("@Emissao_es", System.Data.SqlDbType.VarChar, 25)
		End Get
		End Property
		
		Public Shared ReadOnly Property HistLanc_es() As Parameter
		Get
			' HistLanc_es has the widest limit in the table, at 500 characters.
			Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_es", System.Data.SqlDbType.VarChar, 500)
		End Get
		End Property
		
		Public Shared ReadOnly Property CategMovFin_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_es", System.Data.SqlDbType.VarChar, 5)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumAplic_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumAplic_es", System.Data.SqlDbType.Int, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property StatusAplic_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@StatusAplic_es", System.Data.SqlDbType.TinyInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumSeq_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_es", System.Data.SqlDbType.Int, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Anexos_es", System.Data.SqlDbType.TinyInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_es", System.Data.SqlDbType.DateTime, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property LancManual_es() As Parameter
		Get
			' The two Bit parameters, LancManual_es and PossuiLink_es, back the Boolean properties
			' of the same names.
			Return UAUADODBUtil.CriaADODBAParameter("@LancManual_es", System.Data.SqlDbType.Bit, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property PossuiLink_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@PossuiLink_es", System.Data.SqlDbType.Bit, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property DataExtratoAud_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataExtratoAud_es", System.Data.SqlDbType.DateTime, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property TipoControle_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_es", System.Data.SqlDbType.TinyInt, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property ClienteVenda_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ClienteVenda_es", System.Data.SqlDbType.Int, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumDev_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumDev_es", System.Data.SqlDbType.Int, 0)
		End Get
		End Property
		
		Public Shared ReadOnly Property ObraFisc_es() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ObraFisc_es", System.Data.SqlDbType.VarChar, 5)
		End Get
		End Property
		
		Public Shared ReadOnly Property NumApi_es() As Parameter
		Get
			' NumApi_es is SmallInt, matching the Int16 type of its property.
			Return UAUADODBUtil.CriaADODBAParameter("@NumApi_es", System.Data.SqlDbType.SmallInt, 0)
		End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Each s_ property is the text view of a column. The getter returns String.Empty for a NULL
	''' column and otherwise the GetShortAsString form of the value. The setter turns String.Empty
	''' into NULL and any other text into a value. For example, s_Empresa_es = "" calls
	''' SetColumnNull, while s_Empresa_es = "12" assigns SetShortAsString("12") to Empresa_es.
	''' </summary>
	Public Overridable Property s_Empresa_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_es) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_es, ColumnNames.Empresa_es))
			End If
		End Get
		Set 
			' In VB a Nothing string compares equal to "", so assigning Nothing here also sets the
			' column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_es)
			Else
				' The converted value goes through the typed Overridable property, so a derived
				' class that overrides Empresa_es also sees writes made through s_Empresa_es.
				Empresa_es= Me.SetShortAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike s_Empresa_es, this getter makes no NULL check, so what it returns for a NULL column
	''' is up to GetShort. Callers that must tell NULL apart should check IsColumnNull or read the
	''' s_ form.
	''' </summary>
	Public Overridable Property Empresa_es As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_es, ColumnNames.Empresa_es))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_es, ColumnNames.Empresa_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Banco_es is a key column. The empty-string rule applies here as well, so s_Banco_es = ""
	''' makes the key NULL.
	''' </summary>
	Public Overridable Property s_Banco_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_es) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.Banco_es, ColumnNames.Banco_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Banco_es)
			Else
				Banco_es= Me.SetShortAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The Int16 value is read and written through the Banco_es Field slot and the
	''' ColumnNames.Banco_es key.
	''' </summary>
	Public Overridable Property Banco_es As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_es, ColumnNames.Banco_es))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_es, ColumnNames.Banco_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Because "" always becomes NULL here, this property cannot store an empty account text.
	''' Conta_es passes the value to SetString unchanged.
	''' </summary>
	Public Overridable Property s_Conta_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Conta_es, ColumnNames.Conta_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Conta_es)
			Else
				Conta_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Conta_es is part of the primary key. ValidaDadosNotNull rejects an info object whose
	''' Conta_es is Nothing before AddNew, Insert or Alter go ahead.
	''' </summary>
	Public Overridable Property Conta_es As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_es, ColumnNames.Conta_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Conta_es, ColumnNames.Conta_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Num_es is an Int32 key column. Its text form goes through GetIntegerAsString and
	''' SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Num_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_es) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Num_es, ColumnNames.Num_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_es)
			Else
				Num_es= Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Num_es As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_es, ColumnNames.Num_es))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_es, ColumnNames.Num_es), value)
		End Set
	End Property
	
	''' <summary>
	''' EntSai_es is a Byte, so valid values lie in 0–255, the same range as its TinyInt parameter.
	''' </summary>
	Public Overridable Property s_EntSai_es As String
		Get
			If Me.IsColumnNull(ColumnNames.EntSai_es) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.EntSai_es, ColumnNames.EntSai_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EntSai_es)
			Else
				EntSai_es= Me.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property EntSai_es As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.EntSai_es, ColumnNames.EntSai_es))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.EntSai_es, ColumnNames.EntSai_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Obra_es is limited to 5 characters by its VarChar parameter. The s_ form maps "" to NULL as
	''' with the other columns.
	''' </summary>
	Public Overridable Property s_Obra_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Obra_es, ColumnNames.Obra_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_es)
			Else
				Obra_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Obra_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_es, ColumnNames.Obra_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_es, ColumnNames.Obra_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Date text is produced and parsed by GetDateTimeAsString and SetDateTimeAsString. Any format
	''' rules come from those helpers, not from this property.
	''' </summary>
	Public Overridable Property s_Data_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_es) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_es, ColumnNames.Data_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_es)
			Else
				Data_es= Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Data_es As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_es, ColumnNames.Data_es))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_es, ColumnNames.Data_es), value)
		End Set
	End Property
	
	Public Overridable Property s_Usuario_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Usuario_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Usuario_es, ColumnNames.Usuario_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Usuario_es)
			Else
				Usuario_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Usuario_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_es, ColumnNames.Usuario_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Usuario_es, ColumnNames.Usuario_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Valor_es travels as a Double both in the property and through the ADO adDouble parameter.
	''' </summary>
	Public Overridable Property s_Valor_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_es) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_es, ColumnNames.Valor_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_es)
			Else
				Valor_es= Me.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Valor_es As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_es, ColumnNames.Valor_es))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_es, ColumnNames.Valor_es), value)
		End Set
	End Property
	
	Public Overridable Property s_Natureza_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Natureza_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Natureza_es, ColumnNames.Natureza_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Natureza_es)
			Else
				Natureza_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Natureza_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Natureza_es, ColumnNames.Natureza_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Natureza_es, ColumnNames.Natureza_es), value)
		End Set
	End Property
	
	Public Overridable Property s_Cap_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Cap_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Cap_es, ColumnNames.Cap_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cap_es)
			Else
				Cap_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Cap_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_es, ColumnNames.Cap_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Cap_es, ColumnNames.Cap_es), value)
		End Set
	End Property
	
	''' <summary>
	''' MesPL_es is a DateTime column handled by the same date helpers as Data_es.
	''' </summary>
	Public Overridable Property s_MesPL_es As String
		Get
			If Me.IsColumnNull(ColumnNames.MesPL_es) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.MesPL_es, ColumnNames.MesPL_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.MesPL_es)
			Else
				MesPL_es= Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property MesPL_es As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesPL_es, ColumnNames.MesPL_es))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.MesPL_es, ColumnNames.MesPL_es), value)
		End Set
	End Property
	
	Public Overridable Property s_NumDoc_es As String
		Get
			If Me.IsColumnNull(ColumnNames.NumDoc_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.NumDoc_es, ColumnNames.NumDoc_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumDoc_es)
			Else
				NumDoc_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property NumDoc_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumDoc_es, ColumnNames.NumDoc_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.NumDoc_es, ColumnNames.NumDoc_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Emissao_es is plain text up to 25 characters, so no date conversion happens on either side.
	''' </summary>
	Public Overridable Property s_Emissao_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Emissao_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Emissao_es, ColumnNames.Emissao_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Emissao_es)
			Else
				Emissao_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Emissao_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Emissao_es, ColumnNames.Emissao_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Emissao_es, ColumnNames.Emissao_es), value)
		End Set
	End Property
	
	''' <summary>
	''' HistLanc_es can hold up to 500 characters. As with the other text columns, an empty string
	''' written through s_HistLanc_es is stored as NULL.
	''' </summary>
	Public Overridable Property s_HistLanc_es As String
		Get
			If Me.IsColumnNull(ColumnNames.HistLanc_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.HistLanc_es, ColumnNames.HistLanc_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.HistLanc_es)
			Else
				HistLanc_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property HistLanc_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.HistLanc_es, ColumnNames.HistLanc_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.HistLanc_es, ColumnNames.HistLanc_es), value)
		End Set
	End Property
	
	Public Overridable Property s_CategMovFin_es As String
		Get
			If Me.IsColumnNull(ColumnNames.CategMovFin_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_es, ColumnNames.CategMovFin_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CategMovFin_es)
			Else
				CategMovFin_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property CategMovFin_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_es, ColumnNames.CategMovFin_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_es, ColumnNames.CategMovFin_es), value)
		End Set
	End Property
	
	Public Overridable Property s_NumAplic_es As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAplic_es) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumAplic_es, ColumnNames.NumAplic_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAplic_es)
			Else
				NumAplic_es= Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property NumAplic_es As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAplic_es, ColumnNames.NumAplic_es))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAplic_es, ColumnNames.NumAplic_es), value)
		End Set
	End Property
	
	Public Overridable Property s_StatusAplic_es As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusAplic_es) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.StatusAplic_es, ColumnNames.StatusAplic_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.StatusAplic_es)
			Else
				StatusAplic_es= Me.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property StatusAplic_es As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusAplic_es, ColumnNames.StatusAplic_es))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.StatusAplic_es, ColumnNames.StatusAplic_es), value)
		End Set
	End Property
	
	Public Overridable Property s_NumSeq_es As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSeq_es) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumSeq_es, ColumnNames.NumSeq_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumSeq_es)
			Else
				NumSeq_es= Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property NumSeq_es As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSeq_es, ColumnNames.NumSeq_es))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumSeq_es, ColumnNames.NumSeq_es), value)
		End Set
	End Property
	
	Public Overridable Property s_Anexos_es As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_es) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.Anexos_es, ColumnNames.Anexos_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_es)
			Else
				Anexos_es= Me.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property Anexos_es As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_es, ColumnNames.Anexos_es))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_es, ColumnNames.Anexos_es), value)
		End Set
	End Property
	
	''' <summary>
	''' DataCad_es is one of four non-key columns that AddNew and GetInfoData copy without a NULL
	''' check. The others are LancManual_es, PossuiLink_es and TipoControle_es.
	''' </summary>
	Public Overridable Property s_DataCad_es As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_es) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_es, ColumnNames.DataCad_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_es)
			Else
				DataCad_es= Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property DataCad_es As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_es, ColumnNames.DataCad_es))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_es, ColumnNames.DataCad_es), value)
		End Set
	End Property
	
	''' <summary>
	''' Boolean columns convert through GetBooleanAsString and SetBooleanAsString. "" still means
	''' NULL rather than False.
	''' </summary>
	Public Overridable Property s_LancManual_es As String
		Get
			If Me.IsColumnNull(ColumnNames.LancManual_es) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(MyBase.GetField(Me.fields.LancManual_es, ColumnNames.LancManual_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.LancManual_es)
			Else
				LancManual_es= Me.SetBooleanAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property LancManual_es As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.LancManual_es, ColumnNames.LancManual_es))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.LancManual_es, ColumnNames.LancManual_es), value)
		End Set
	End Property
	
	Public Overridable Property s_PossuiLink_es As String
		Get
			If Me.IsColumnNull(ColumnNames.PossuiLink_es) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(MyBase.GetField(Me.fields.PossuiLink_es, ColumnNames.PossuiLink_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PossuiLink_es)
			Else
				PossuiLink_es= Me.SetBooleanAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property PossuiLink_es As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.PossuiLink_es, ColumnNames.PossuiLink_es))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.PossuiLink_es, ColumnNames.PossuiLink_es), value)
		End Set
	End Property
	
	Public Overridable Property s_DataExtratoAud_es As String
		Get
			If Me.IsColumnNull(ColumnNames.DataExtratoAud_es) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExtratoAud_es, ColumnNames.DataExtratoAud_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataExtratoAud_es)
			Else
				DataExtratoAud_es= Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property DataExtratoAud_es As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataExtratoAud_es, ColumnNames.DataExtratoAud_es))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataExtratoAud_es, ColumnNames.DataExtratoAud_es), value)
		End Set
	End Property
	
	''' <summary>
	''' TipoControle_es is a Byte (0–255) and is among the columns copied unconditionally by AddNew
	''' and GetInfoData.
	''' </summary>
	Public Overridable Property s_TipoControle_es As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoControle_es) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.TipoControle_es, ColumnNames.TipoControle_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoControle_es)
			Else
				TipoControle_es= Me.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property TipoControle_es As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoControle_es, ColumnNames.TipoControle_es))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoControle_es, ColumnNames.TipoControle_es), value)
		End Set
	End Property
	
	''' <summary>
	''' ClienteVenda_es is an Int32. AddNew copies it only when the info object's column is not
	''' NULL.
	''' </summary>
	Public Overridable Property s_ClienteVenda_es As String
		Get
			If Me.IsColumnNull(ColumnNames.ClienteVenda_es) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.ClienteVenda_es, ColumnNames.ClienteVenda_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ClienteVenda_es)
			Else
				ClienteVenda_es= Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property ClienteVenda_es As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ClienteVenda_es, ColumnNames.ClienteVenda_es))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.ClienteVenda_es, ColumnNames.ClienteVenda_es), value)
		End Set
	End Property
	
	Public Overridable Property s_NumDev_es As String
		Get
			If Me.IsColumnNull(ColumnNames.NumDev_es) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumDev_es, ColumnNames.NumDev_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumDev_es)
			Else
				NumDev_es= Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property NumDev_es As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumDev_es, ColumnNames.NumDev_es))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumDev_es, ColumnNames.NumDev_es), value)
		End Set
	End Property
	
	Public Overridable Property s_ObraFisc_es As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraFisc_es) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.ObraFisc_es, ColumnNames.ObraFisc_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraFisc_es)
			Else
				ObraFisc_es= Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property ObraFisc_es As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraFisc_es, ColumnNames.ObraFisc_es))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.ObraFisc_es, ColumnNames.ObraFisc_es), value)
		End Set
	End Property
	
	''' <summary>
	''' NumApi_es is the last column in CreateParameters, so it is the last value placeholder in the
	''' generated insert.
	''' </summary>
	Public Overridable Property s_NumApi_es As String
		Get
			If Me.IsColumnNull(ColumnNames.NumApi_es) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.NumApi_es, ColumnNames.NumApi_es))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumApi_es)
			Else
				NumApi_es= Me.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property NumApi_es As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumApi_es, ColumnNames.NumApi_es))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumApi_es, ColumnNames.NumApi_es), value)
		End Set
	End Property
	
	''' <summary>
	''' One MyFields instance per entity holds the Field slots that every column property passes to
	''' GetField.
	''' </summary>
	Private fields As new MyFields()
	
	''' <summary>
	''' Created on first use of Where and kept for the entity's lifetime. WhereClauseReset clears
	''' its contents but keeps the instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Every read returns the same WhereClause, so cached column conditions accumulate across calls
	''' until WhereClauseReset runs.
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
	''' Created on first use of Aggregate and kept for the entity's lifetime, in the same way as the
	''' where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property	
	
		
	''' <summary>
	''' Holds the table's retrieved columns.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		
		''' <summary>
		''' The entity is held as a BusinessEntity, and the nested tear-off reads both Query and
		''' QuerySource through it.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Lazily creates the tear-off once, and every column property of this clause reuses it.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Each property read here creates a new WhereParameter starting with Operand.Equal and
		''' registers it on the entity's Query. Reading the same property twice therefore adds two
		''' conditions on that column, which is the way to put more than one condition on, for
		''' example, Data_es.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_es() As WhereParameter
				Get
					' Type and size for the condition come from Parameters.Empresa_es.
					' Registration is made under QuerySource, so the condition belongs to this
					' table.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_es, Parameters.Empresa_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Banco_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_es, Parameters.Banco_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Conta_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_es, Parameters.Conta_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Num_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_es, Parameters.Num_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property EntSai_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_es, Parameters.EntSai_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Obra_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_es, Parameters.Obra_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Data_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_es, Parameters.Data_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Usuario_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_es, Parameters.Usuario_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Valor_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_es, Parameters.Valor_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Natureza_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Natureza_es, Parameters.Natureza_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Cap_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_es, Parameters.Cap_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property MesPL_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPL_es, Parameters.MesPL_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDoc_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDoc_es, Parameters.NumDoc_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Emissao_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Emissao_es, Parameters.Emissao_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HistLanc_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_es, Parameters.HistLanc_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CategMovFin_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_es, Parameters.CategMovFin_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumAplic_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAplic_es, Parameters.NumAplic_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property StatusAplic_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusAplic_es, Parameters.StatusAplic_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumSeq_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_es, Parameters.NumSeq_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_es, Parameters.Anexos_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataCad_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_es, Parameters.DataCad_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property LancManual_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LancManual_es, Parameters.LancManual_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property PossuiLink_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PossuiLink_es, Parameters.PossuiLink_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataExtratoAud_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExtratoAud_es, Parameters.DataExtratoAud_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoControle_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_es, Parameters.TipoControle_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ClienteVenda_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ClienteVenda_es, Parameters.ClienteVenda_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDev_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDev_es, Parameters.NumDev_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ObraFisc_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFisc_es, Parameters.ObraFisc_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumApi_es() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApi_es, Parameters.NumApi_es, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together. Clearing only
		''' the cache would leave old conditions registered on the query. Flushing only the query
		''' would leave the properties returning parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
		
		Me._Empresa_es_W = Nothing
		Me._Banco_es_W = Nothing
		Me._Conta_es_W = Nothing
		Me._Num_es_W = Nothing
		Me._EntSai_es_W = Nothing
		Me._Obra_es_W = Nothing
		Me._Data_es_W = Nothing
		Me._Usuario_es_W = Nothing
		Me._Valor_es_W = Nothing
		Me._Natureza_es_W = Nothing
		Me._Cap_es_W = Nothing
		Me._MesPL_es_W = Nothing
		Me._NumDoc_es_W = Nothing
		Me._Emissao_es_W = Nothing
		Me._HistLanc_es_W = Nothing
		Me._CategMovFin_es_W = Nothing
		Me._NumAplic_es_W = Nothing
		Me._StatusAplic_es_W = Nothing
		Me._NumSeq_es_W = Nothing
		Me._Anexos_es_W = Nothing
		Me._DataCad_es_W = Nothing
		Me._LancManual_es_W = Nothing
		Me._PossuiLink_es_W = Nothing
		Me._DataExtratoAud_es_W = Nothing
		Me._TipoControle_es_W = Nothing
		Me._ClienteVenda_es_W = Nothing
		Me._NumDev_es_W = Nothing
		Me._ObraFisc_es_W = Nothing
		Me._NumApi_es_W = Nothing
			' The flush runs after all 29 cache fields are set to Nothing, so the next property
			' read registers a fresh condition.
			Me._entity.Query.FlushWhereParameters()
	
		End Sub
	
		''' <summary>
		''' The first read registers a condition through TearOff, and later reads return that same
		''' object. Reading Where.Empresa_es three times registers only one condition.
		''' </summary>
		Public ReadOnly Property Empresa_es() As WhereParameter 
			Get
				If _Empresa_es_W Is Nothing Then
					_Empresa_es_W = TearOff.Empresa_es
				End If
				Return _Empresa_es_W
			End Get
		End Property
	
		Public ReadOnly Property Banco_es() As WhereParameter 
			Get
				If _Banco_es_W Is Nothing Then
					_Banco_es_W = TearOff.Banco_es
				End If
				Return _Banco_es_W
			End Get
		End Property
	
		Public ReadOnly Property Conta_es() As WhereParameter 
			Get
				If _Conta_es_W Is Nothing Then
					_Conta_es_W = TearOff.Conta_es
				End If
				Return _Conta_es_W
			End Get
		End Property
	
		Public ReadOnly Property Num_es() As WhereParameter 
			Get
				If _Num_es_W Is Nothing Then
					_Num_es_W = TearOff.Num_es
				End If
				Return _Num_es_W
			End Get
		End Property
	
		Public ReadOnly Property EntSai_es() As WhereParameter 
			Get
				If _EntSai_es_W Is Nothing Then
					_EntSai_es_W = TearOff.EntSai_es
				End If
				Return _EntSai_es_W
			End Get
		End Property
	
		Public ReadOnly Property Obra_es() As WhereParameter 
			Get
				If _Obra_es_W Is Nothing Then
					_Obra_es_W = TearOff.Obra_es
				End If
				Return _Obra_es_W
			End Get
		End Property
	
		Public ReadOnly Property Data_es() As WhereParameter 
			Get
				If _Data_es_W Is Nothing Then
					_Data_es_W = TearOff.Data_es
				End If
				Return _Data_es_W
			End Get
		End Property
	
		Public ReadOnly Property Usuario_es() As WhereParameter 
			Get
				If _Usuario_es_W Is Nothing Then
					_Usuario_es_W = TearOff.Usuario_es
				End If
				Return _Usuario_es_W
			End Get
		End Property
	
		Public ReadOnly Property Valor_es() As WhereParameter 
			Get
				If _Valor_es_W Is Nothing Then
					_Valor_es_W = TearOff.Valor_es
				End If
				Return _Valor_es_W
			End Get
		End Property
	
		Public ReadOnly Property Natureza_es() As WhereParameter 
			Get
				If _Natureza_es_W Is Nothing Then
					_Natureza_es_W = TearOff.Natureza_es
				End If
				Return _Natureza_es_W
			End Get
		End Property
	
		Public ReadOnly Property Cap_es() As WhereParameter 
			Get
				If _Cap_es_W Is Nothing Then
					_Cap_es_W = TearOff.Cap_es
				End If
				Return _Cap_es_W
			End Get
		End Property
	
		Public ReadOnly Property MesPL_es() As WhereParameter 
			Get
				If _MesPL_es_W Is Nothing Then
					_MesPL_es_W = TearOff.MesPL_es
				End If
				Return _MesPL_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumDoc_es() As WhereParameter 
			Get
				If _NumDoc_es_W Is Nothing Then
					_NumDoc_es_W = TearOff.NumDoc_es
				End If
				Return _NumDoc_es_W
			End Get
		End Property
	
		Public ReadOnly Property Emissao_es() As WhereParameter 
			Get
				If _Emissao_es_W Is Nothing Then
					_Emissao_es_W = TearOff.Emissao_es
				End If
				Return _Emissao_es_W
			End Get
		End Property
	
		Public ReadOnly Property HistLanc_es() As WhereParameter 
			Get
				If _HistLanc_es_W Is Nothing Then
					_HistLanc_es_W = TearOff.HistLanc_es
				End If
				Return _HistLanc_es_W
			End Get
		End Property
	
		Public ReadOnly Property CategMovFin_es() As WhereParameter 
			Get
				If _CategMovFin_es_W Is Nothing Then
					_CategMovFin_es_W = TearOff.CategMovFin_es
				End If
				Return _CategMovFin_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumAplic_es() As WhereParameter 
			Get
				If _NumAplic_es_W Is Nothing Then
					_NumAplic_es_W = TearOff.NumAplic_es
				End If
				Return _NumAplic_es_W
			End Get
		End Property
	
		Public ReadOnly Property StatusAplic_es() As WhereParameter 
			Get
				If _StatusAplic_es_W Is Nothing Then
					_StatusAplic_es_W = TearOff.StatusAplic_es
				End If
				Return _StatusAplic_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumSeq_es() As WhereParameter 
			Get
				If _NumSeq_es_W Is Nothing Then
					_NumSeq_es_W = TearOff.NumSeq_es
				End If
				Return _NumSeq_es_W
			End Get
		End Property
	
		Public ReadOnly Property Anexos_es() As WhereParameter 
			Get
				If _Anexos_es_W Is Nothing Then
					_Anexos_es_W = TearOff.Anexos_es
				End If
				Return _Anexos_es_W
			End Get
		End Property
	
		Public ReadOnly Property DataCad_es() As WhereParameter 
			Get
				If _DataCad_es_W Is Nothing Then
					_DataCad_es_W = TearOff.DataCad_es
				End If
				Return _DataCad_es_W
			End Get
		End Property
	
		Public ReadOnly Property LancManual_es() As WhereParameter 
			Get
				If _LancManual_es_W Is Nothing Then
					_LancManual_es_W = TearOff.LancManual_es
				End If
				Return _LancManual_es_W
			End Get
		End Property
	
		Public ReadOnly Property PossuiLink_es() As WhereParameter 
			Get
				If _PossuiLink_es_W Is Nothing Then
					_PossuiLink_es_W = TearOff.PossuiLink_es
				End If
				Return _PossuiLink_es_W
			End Get
		End Property
	
		Public ReadOnly Property DataExtratoAud_es() As WhereParameter 
			Get
				If _DataExtratoAud_es_W Is Nothing Then
					_DataExtratoAud_es_W = TearOff.DataExtratoAud_es
				End If
				Return _DataExtratoAud_es_W
			End Get
		End Property
	
		Public ReadOnly Property TipoControle_es() As WhereParameter 
			Get
				If _TipoControle_es_W Is Nothing Then
					_TipoControle_es_W = TearOff.TipoControle_es
				End If
				Return _TipoControle_es_W
			End Get
		End Property
	
		Public ReadOnly Property ClienteVenda_es() As WhereParameter 
			Get
				If _ClienteVenda_es_W Is Nothing Then
					_ClienteVenda_es_W = TearOff.ClienteVenda_es
				End If
				Return _ClienteVenda_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumDev_es() As WhereParameter 
			Get
				If _NumDev_es_W Is Nothing Then
					_NumDev_es_W = TearOff.NumDev_es
				End If
				Return _NumDev_es_W
			End Get
		End Property
	
		Public ReadOnly Property ObraFisc_es() As WhereParameter 
			Get
				If _ObraFisc_es_W Is Nothing Then
					_ObraFisc_es_W = TearOff.ObraFisc_es
				End If
				Return _ObraFisc_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumApi_es() As WhereParameter 
			Get
				If _NumApi_es_W Is Nothing Then
					_NumApi_es_W = TearOff.NumApi_es
				End If
				Return _NumApi_es_W
			End Get
		End Property
	
		''' <summary>
		''' The cache fields are filled lazily by the properties above and cleared by
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_es_W As WhereParameter = Nothing
		Private _Banco_es_W As WhereParameter = Nothing
		Private _Conta_es_W As WhereParameter = Nothing
		Private _Num_es_W As WhereParameter = Nothing
		Private _EntSai_es_W As WhereParameter = Nothing
		Private _Obra_es_W As WhereParameter = Nothing
		Private _Data_es_W As WhereParameter = Nothing
		Private _Usuario_es_W As WhereParameter = Nothing
		Private _Valor_es_W As WhereParameter = Nothing
		Private _Natureza_es_W As WhereParameter = Nothing
		Private _Cap_es_W As WhereParameter = Nothing
		Private _MesPL_es_W As WhereParameter = Nothing
		Private _NumDoc_es_W As WhereParameter = Nothing
		Private _Emissao_es_W As WhereParameter = Nothing
		Private _HistLanc_es_W As WhereParameter = Nothing
		Private _CategMovFin_es_W As WhereParameter = Nothing
		Private _NumAplic_es_W As WhereParameter = Nothing
		Private _StatusAplic_es_W As WhereParameter = Nothing
		Private _NumSeq_es_W As WhereParameter = Nothing
		Private _Anexos_es_W As WhereParameter = Nothing
		Private _DataCad_es_W As WhereParameter = Nothing
		Private _LancManual_es_W As WhereParameter = Nothing
		Private _PossuiLink_es_W As WhereParameter = Nothing
		Private _DataExtratoAud_es_W As WhereParameter = Nothing
		Private _TipoControle_es_W As WhereParameter = Nothing
		Private _ClienteVenda_es_W As WhereParameter = Nothing
		Private _NumDev_es_W As WhereParameter = Nothing
		Private _ObraFisc_es_W As WhereParameter = Nothing
		Private _NumApi_es_W As WhereParameter = Nothing
		''' <summary>
		''' The nested TearOffWhereParameter reaches this private field through its _clause
		''' reference to get at the entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		
	End Class
		
	''' <summary>
	''' Holds the table's retrieved aggregates.
	''' </summary>	
	<ComVisible(False)> _
	Public Class AggregateClause
		
		''' <summary>
		''' Same shape as WhereClause, but the parameters are registered as aggregates instead of
		''' conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily created once and shared by all the cached aggregate properties.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property        
	
		Private _tearOff As TearOffAggregateParameter = Nothing
	
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so repeated reads add repeated
		''' aggregates for the column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_es() As AggregateParameter
				Get
					' Unlike the where tear-off, AddAggregateParameter is not given QuerySource;
					' only the parameter is passed.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_es, Parameters.Empresa_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Banco_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_es, Parameters.Banco_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Conta_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_es, Parameters.Conta_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Num_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_es, Parameters.Num_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property EntSai_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_es, Parameters.EntSai_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Obra_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_es, Parameters.Obra_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Data_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_es, Parameters.Data_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Usuario_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_es, Parameters.Usuario_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Valor_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_es, Parameters.Valor_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Natureza_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Natureza_es, Parameters.Natureza_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Cap_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_es, Parameters.Cap_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property MesPL_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPL_es, Parameters.MesPL_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDoc_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_es, Parameters.NumDoc_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Emissao_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emissao_es, Parameters.Emissao_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HistLanc_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_es, Parameters.HistLanc_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CategMovFin_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_es, Parameters.CategMovFin_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumAplic_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAplic_es, Parameters.NumAplic_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property StatusAplic_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusAplic_es, Parameters.StatusAplic_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumSeq_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_es, Parameters.NumSeq_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_es, Parameters.Anexos_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataCad_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_es, Parameters.DataCad_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property LancManual_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LancManual_es, Parameters.LancManual_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property PossuiLink_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PossuiLink_es, Parameters.PossuiLink_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataExtratoAud_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExtratoAud_es, Parameters.DataExtratoAud_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoControle_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_es, Parameters.TipoControle_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ClienteVenda_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClienteVenda_es, Parameters.ClienteVenda_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDev_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDev_es, Parameters.NumDev_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ObraFisc_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraFisc_es, Parameters.ObraFisc_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumApi_es() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApi_es, Parameters.NumApi_es)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Must clear both sides together. Dropping the cached fields lets the properties register
		''' afresh, and FlushAggregateParameters removes what the query already holds.
		''' </summary>
		Public Sub AggregateClauseReset()
		
		Me._Empresa_es_W = Nothing
		Me._Banco_es_W = Nothing
		Me._Conta_es_W = Nothing
		Me._Num_es_W = Nothing
		Me._EntSai_es_W = Nothing
		Me._Obra_es_W = Nothing
		Me._Data_es_W = Nothing
		Me._Usuario_es_W = Nothing
		Me._Valor_es_W = Nothing
		Me._Natureza_es_W = Nothing
		Me._Cap_es_W = Nothing
		Me._MesPL_es_W = Nothing
		Me._NumDoc_es_W = Nothing
		Me._Emissao_es_W = Nothing
		Me._HistLanc_es_W = Nothing
		Me._CategMovFin_es_W = Nothing
		Me._NumAplic_es_W = Nothing
		Me._StatusAplic_es_W = Nothing
		Me._NumSeq_es_W = Nothing
		Me._Anexos_es_W = Nothing
		Me._DataCad_es_W = Nothing
		Me._LancManual_es_W = Nothing
		Me._PossuiLink_es_W = Nothing
		Me._DataExtratoAud_es_W = Nothing
		Me._TipoControle_es_W = Nothing
		Me._ClienteVenda_es_W = Nothing
		Me._NumDev_es_W = Nothing
		Me._ObraFisc_es_W = Nothing
		Me._NumApi_es_W = Nothing
			' Runs after every cache field is reset, matching the order in WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
	
		''' <summary>
		''' Registers once on first read through TearOff and returns the cached parameter
		''' afterwards, until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_es() As AggregateParameter
			Get
				If _Empresa_es_W Is Nothing Then
					_Empresa_es_W = TearOff.Empresa_es
				End If
				Return _Empresa_es_W
			End Get
		End Property
	
		Public ReadOnly Property Banco_es() As AggregateParameter
			Get
				If _Banco_es_W Is Nothing Then
					_Banco_es_W = TearOff.Banco_es
				End If
				Return _Banco_es_W
			End Get
		End Property
	
		Public ReadOnly Property Conta_es() As AggregateParameter
			Get
				If _Conta_es_W Is Nothing Then
					_Conta_es_W = TearOff.Conta_es
				End If
				Return _Conta_es_W
			End Get
		End Property
	
		Public ReadOnly Property Num_es() As AggregateParameter
			Get
				If _Num_es_W Is Nothing Then
					_Num_es_W = TearOff.Num_es
				End If
				Return _Num_es_W
			End Get
		End Property
	
		Public ReadOnly Property EntSai_es() As AggregateParameter
			Get
				If _EntSai_es_W Is Nothing Then
					_EntSai_es_W = TearOff.EntSai_es
				End If
				Return _EntSai_es_W
			End Get
		End Property
	
		Public ReadOnly Property Obra_es() As AggregateParameter
			Get
				If _Obra_es_W Is Nothing Then
					_Obra_es_W = TearOff.Obra_es
				End If
				Return _Obra_es_W
			End Get
		End Property
	
		Public ReadOnly Property Data_es() As AggregateParameter
			Get
				If _Data_es_W Is Nothing Then
					_Data_es_W = TearOff.Data_es
				End If
				Return _Data_es_W
			End Get
		End Property
	
		Public ReadOnly Property Usuario_es() As AggregateParameter
			Get
				If _Usuario_es_W Is Nothing Then
					_Usuario_es_W = TearOff.Usuario_es
				End If
				Return _Usuario_es_W
			End Get
		End Property
	
		Public ReadOnly Property Valor_es() As AggregateParameter
			Get
				If _Valor_es_W Is Nothing Then
					_Valor_es_W = TearOff.Valor_es
				End If
				Return _Valor_es_W
			End Get
		End Property
	
		Public ReadOnly Property Natureza_es() As AggregateParameter
			Get
				If _Natureza_es_W Is Nothing Then
					_Natureza_es_W = TearOff.Natureza_es
				End If
				Return _Natureza_es_W
			End Get
		End Property
	
		Public ReadOnly Property Cap_es() As AggregateParameter
			Get
				If _Cap_es_W Is Nothing Then
					_Cap_es_W = TearOff.Cap_es
				End If
				Return _Cap_es_W
			End Get
		End Property
	
		Public ReadOnly Property MesPL_es() As AggregateParameter
			Get
				If _MesPL_es_W Is Nothing Then
					_MesPL_es_W = TearOff.MesPL_es
				End If
				Return _MesPL_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumDoc_es() As AggregateParameter
			Get
				If _NumDoc_es_W Is Nothing Then
					_NumDoc_es_W = TearOff.NumDoc_es
				End If
				Return _NumDoc_es_W
			End Get
		End Property
	
		Public ReadOnly Property Emissao_es() As AggregateParameter
			Get
				If _Emissao_es_W Is Nothing Then
					_Emissao_es_W = TearOff.Emissao_es
				End If
				Return _Emissao_es_W
			End Get
		End Property
	
		Public ReadOnly Property HistLanc_es() As AggregateParameter
			Get
				If _HistLanc_es_W Is Nothing Then
					_HistLanc_es_W = TearOff.HistLanc_es
				End If
				Return _HistLanc_es_W
			End Get
		End Property
	
		Public ReadOnly Property CategMovFin_es() As AggregateParameter
			Get
				If _CategMovFin_es_W Is Nothing Then
					_CategMovFin_es_W = TearOff.CategMovFin_es
				End If
				Return _CategMovFin_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumAplic_es() As AggregateParameter
			Get
				If _NumAplic_es_W Is Nothing Then
					_NumAplic_es_W = TearOff.NumAplic_es
				End If
				Return _NumAplic_es_W
			End Get
		End Property
	
		Public ReadOnly Property StatusAplic_es() As AggregateParameter
			Get
				If _StatusAplic_es_W Is Nothing Then
					_StatusAplic_es_W = TearOff.StatusAplic_es
				End If
				Return _StatusAplic_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumSeq_es() As AggregateParameter
			Get
				If _NumSeq_es_W Is Nothing Then
					_NumSeq_es_W = TearOff.NumSeq_es
				End If
				Return _NumSeq_es_W
			End Get
		End Property
	
		Public ReadOnly Property Anexos_es() As AggregateParameter
			Get
				If _Anexos_es_W Is Nothing Then
					_Anexos_es_W = TearOff.Anexos_es
				End If
				Return _Anexos_es_W
			End Get
		End Property
	
		Public ReadOnly Property DataCad_es() As AggregateParameter
			Get
				If _DataCad_es_W Is Nothing Then
					_DataCad_es_W = TearOff.DataCad_es
				End If
				Return _DataCad_es_W
			End Get
		End Property
	
		Public ReadOnly Property LancManual_es() As AggregateParameter
			Get
				If _LancManual_es_W Is Nothing Then
					_LancManual_es_W = TearOff.LancManual_es
				End If
				Return _LancManual_es_W
			End Get
		End Property
	
		Public ReadOnly Property PossuiLink_es() As AggregateParameter
			Get
				If _PossuiLink_es_W Is Nothing Then
					_PossuiLink_es_W = TearOff.PossuiLink_es
				End If
				Return _PossuiLink_es_W
			End Get
		End Property
	
		Public ReadOnly Property DataExtratoAud_es() As AggregateParameter
			Get
				If _DataExtratoAud_es_W Is Nothing Then
					_DataExtratoAud_es_W = TearOff.DataExtratoAud_es
				End If
				Return _DataExtratoAud_es_W
			End Get
		End Property
	
		Public ReadOnly Property TipoControle_es() As AggregateParameter
			Get
				If _TipoControle_es_W Is Nothing Then
					_TipoControle_es_W = TearOff.TipoControle_es
				End If
				Return _TipoControle_es_W
			End Get
		End Property
	
		Public ReadOnly Property ClienteVenda_es() As AggregateParameter
			Get
				If _ClienteVenda_es_W Is Nothing Then
					_ClienteVenda_es_W = TearOff.ClienteVenda_es
				End If
				Return _ClienteVenda_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumDev_es() As AggregateParameter
			Get
				If _NumDev_es_W Is Nothing Then
					_NumDev_es_W = TearOff.NumDev_es
				End If
				Return _NumDev_es_W
			End Get
		End Property
	
		Public ReadOnly Property ObraFisc_es() As AggregateParameter
			Get
				If _ObraFisc_es_W Is Nothing Then
					_ObraFisc_es_W = TearOff.ObraFisc_es
				End If
				Return _ObraFisc_es_W
			End Get
		End Property
	
		Public ReadOnly Property NumApi_es() As AggregateParameter
			Get
				If _NumApi_es_W Is Nothing Then
					_NumApi_es_W = TearOff.NumApi_es
				End If
				Return _NumApi_es_W
			End Get
		End Property
	
		''' <summary>
		''' These fields keep the _W suffix used in WhereClause but hold AggregateParameter objects.
		''' </summary>
		Private _Empresa_es_W As AggregateParameter = Nothing
		Private _Banco_es_W As AggregateParameter = Nothing
		Private _Conta_es_W As AggregateParameter = Nothing
		Private _Num_es_W As AggregateParameter = Nothing
		Private _EntSai_es_W As AggregateParameter = Nothing
		Private _Obra_es_W As AggregateParameter = Nothing
		Private _Data_es_W As AggregateParameter = Nothing
		Private _Usuario_es_W As AggregateParameter = Nothing
		Private _Valor_es_W As AggregateParameter = Nothing
		Private _Natureza_es_W As AggregateParameter = Nothing
		Private _Cap_es_W As AggregateParameter = Nothing
		Private _MesPL_es_W As AggregateParameter = Nothing
		Private _NumDoc_es_W As AggregateParameter = Nothing
		Private _Emissao_es_W As AggregateParameter = Nothing
		Private _HistLanc_es_W As AggregateParameter = Nothing
		Private _CategMovFin_es_W As AggregateParameter = Nothing
		Private _NumAplic_es_W As AggregateParameter = Nothing
		Private _StatusAplic_es_W As AggregateParameter = Nothing
		Private _NumSeq_es_W As AggregateParameter = Nothing
		Private _Anexos_es_W As AggregateParameter = Nothing
		Private _DataCad_es_W As AggregateParameter = Nothing
		Private _LancManual_es_W As AggregateParameter = Nothing
		Private _PossuiLink_es_W As AggregateParameter = Nothing
		Private _DataExtratoAud_es_W As AggregateParameter = Nothing
		Private _TipoControle_es_W As AggregateParameter = Nothing
		Private _ClienteVenda_es_W As AggregateParameter = Nothing
		Private _NumDev_es_W As AggregateParameter = Nothing
		Private _ObraFisc_es_W As AggregateParameter = Nothing
		Private _NumApi_es_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		
	End Class
		
	''' <summary>
	''' Builds a positional INSERT for all 29 columns. Column names are taken from the parameter
	''' names, and each parameter gets one "?" placeholder, so column and value positions line up
	''' because both come from the same loop.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
			
		Dim cmd As Command = New CommandClass()
		Dim sqlColumns As System.Text.StringBuilder = New Text.StringBuilder()
		Dim sqlValues As System.Text.StringBuilder = New Text.StringBuilder()
		
		' The command is sent as plain text, so placeholders are matched to parameters by
		' position.
		cmd.CommandType = CommandTypeEnum.adCmdText		

		' Fills cmd.Parameters in CreateParameters order. That order becomes the column order of
		' the INSERT.
		CreateParameters(cmd)

		' One column and one placeholder are appended per parameter, each followed by a comma. The
		' last comma is cut off below.
		For Each p As Parameter In cmd.Parameters
			sqlColumns.Append("[")
			' Strips the "@" from names such as "@Empresa_es" to get the column name "Empresa_es".
			' The name is bracketed to give "[Empresa_es],".
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")
			
			' A bare "?" is used rather than the named parameter, so only the position of each
			' parameter matters.
			sqlValues.Append("?,")
		Next
		
		' Length - 1 drops the trailing comma. For the first two columns alone the lists would
		' read "[Empresa_es],[Banco_es]" and "?,?". With 29 parameters the VALUES list has 29
		' question marks.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
		Me.QuerySource,
		sqlColumns.ToString(0, sqlColumns.Length - 1),
		sqlValues.ToString(0, sqlValues.Length - 1))
		
		' The command comes back unbound to a connection and without values. Setting values and
		' executing it is left to the caller.
		Return cmd
		
	End Function	
		
	''' <summary>
	''' Uses the same 29 parameters as the insert. The SET and WHERE text comes from GetSQLUpdate,
	''' which is handed the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as Command
	
		Dim cmd As Command = New CommandClass()
		' Plain text type here as well, consistent with the insert and delete commands.
		cmd.CommandType = CommandTypeEnum.adCmdText		
	
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
		Return cmd
	
	End Function		
		
	''' <summary>
	''' Builds a DELETE restricted to the five key columns, with the parameter text placed ahead of
	''' the statement as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as Command

		Dim sqlString As StringBuilder = new StringBuilder()
		Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

		' The key parameters are appended in GetPrimaryKeyFields order: Banco_es, Conta_es,
		' Empresa_es, EntSai_es, Num_es.
		cmd.Parameters.Append(Parameters.Banco_es)		
		cmd.Parameters.Append(Parameters.Conta_es)		
		cmd.Parameters.Append(Parameters.Empresa_es)		
		cmd.Parameters.Append(Parameters.EntSai_es)		
		cmd.Parameters.Append(Parameters.Num_es)		
		' This overload takes the Command itself and builds the leading text from the five
		' parameters just appended. It must run after those Append calls.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		' The DELETE is appended after the parameter text, and its condition comes from
		' GetWherePrimaryKey.
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	
	End Function
		
	''' <summary>
	''' The order of these 29 calls fixes both the INSERT column order and the placeholder
	''' positions. Adding a column means adding its Append here in the matching place.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
			
		cmd.Parameters.Append(Parameters.Empresa_es)	
		cmd.Parameters.Append(Parameters.Banco_es)	
		cmd.Parameters.Append(Parameters.Conta_es)	
		cmd.Parameters.Append(Parameters.Num_es)	
		cmd.Parameters.Append(Parameters.EntSai_es)	
		cmd.Parameters.Append(Parameters.Obra_es)	
		cmd.Parameters.Append(Parameters.Data_es)	
		cmd.Parameters.Append(Parameters.Usuario_es)	
		cmd.Parameters.Append(Parameters.Valor_es)	
		cmd.Parameters.Append(Parameters.Natureza_es)	
		cmd.Parameters.Append(Parameters.Cap_es)	
		cmd.Parameters.Append(Parameters.MesPL_es)	
		cmd.Parameters.Append(Parameters.NumDoc_es)	
		cmd.Parameters.Append(Parameters.Emissao_es)	
		cmd.Parameters.Append(Parameters.HistLanc_es)	
		cmd.Parameters.Append(Parameters.CategMovFin_es)	
		cmd.Parameters.Append(Parameters.NumAplic_es)	
		cmd.Parameters.Append(Parameters.StatusAplic_es)	
		cmd.Parameters.Append(Parameters.NumSeq_es)	
		cmd.Parameters.Append(Parameters.Anexos_es)	
		cmd.Parameters.Append(Parameters.DataCad_es)	
		cmd.Parameters.Append(Parameters.LancManual_es)	
		cmd.Parameters.Append(Parameters.PossuiLink_es)	
		cmd.Parameters.Append(Parameters.DataExtratoAud_es)	
		cmd.Parameters.Append(Parameters.TipoControle_es)	
		cmd.Parameters.Append(Parameters.ClienteVenda_es)	
		cmd.Parameters.Append(Parameters.NumDev_es)	
		cmd.Parameters.Append(Parameters.ObraFisc_es)	
		cmd.Parameters.Append(Parameters.NumApi_es)	
	End Sub
		
	''' <summary>
	''' The key columns are listed alphabetically. LoadByPrimaryKey, GetDeleteCommand and both
	''' Delete overloads use the same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New System.String() { ColumnNames.Banco_es, ColumnNames.Conta_es, ColumnNames.Empresa_es, ColumnNames.EntSai_es, ColumnNames.Num_es }
	
	End Function
		
		
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Indexes
	''' outside the range are clamped to the first or last row rather than raising an error.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An Index at or past RowCount does not fail. It rewinds and then steps RowCount - 1
		' times, leaving the cursor on the last row. With 3 rows, Index 5 makes 2 MoveNext
		' calls.
		If Index >=  Me.RowCount Then
			Me.Rewind()
			Dim a As Integer
			' A bound of RowCount - 2 gives RowCount - 1 steps, which is exactly what reaching the
			' last row takes.
			For a = 0 To Me.RowCount - 2 Step 1
				Me.MoveNext()
			Next
			Return
		End If
			
		' Zero and negative indexes both land on the first row. This test comes after the
		' upper-bound test, so with RowCount 0 and Index 0 the first branch runs instead: it
		' rewinds, and its loop from 0 To -2 makes no steps.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
			
		' For 1 ≤ Index < RowCount the cursor takes Index steps from the start. Index 2 makes two
		' MoveNext calls and ends on the third row.
		Me.Rewind()
		Dim i As Integer
		For i = 0 To Index - 1 Step 1
			Me.MoveNext()
		Next
	End Sub
	
	''' <summary>
	''' Holds the explicit joins for the query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		
		''' <summary>
		''' Wraps one JoinParameter from the Joins list. Conditions added through this clause go
		''' straight into that parameter's JoinConditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Created on first use and wraps the same JoinParameter, so conditions made through
		''' TearOff and through AddJoinCondition land in one collection.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property
	
		Private _tearOff As TearOffJoinParameter = Nothing
		
		''' <summary>
		''' Adds a column of the joined table to the result. The work is done by the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn( ColumnName As String )
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Clears the result columns previously added through AddResultColumn on the JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn( )
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the JoinParameter's conditions and the 29 cached properties together. Otherwise
		''' a cached property would keep returning a condition no longer in the collection.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_es_J = Nothing
			Me._Banco_es_J = Nothing
			Me._Conta_es_J = Nothing
			Me._Num_es_J = Nothing
			Me._EntSai_es_J = Nothing
			Me._Obra_es_J = Nothing
			Me._Data_es_J = Nothing
			Me._Usuario_es_J = Nothing
			Me._Valor_es_J = Nothing
			Me._Natureza_es_J = Nothing
			Me._Cap_es_J = Nothing
			Me._MesPL_es_J = Nothing
			Me._NumDoc_es_J = Nothing
			Me._Emissao_es_J = Nothing
			Me._HistLanc_es_J = Nothing
			Me._CategMovFin_es_J = Nothing
			Me._NumAplic_es_J = Nothing
			Me._StatusAplic_es_J = Nothing
			Me._NumSeq_es_J = Nothing
			Me._Anexos_es_J = Nothing
			Me._DataCad_es_J = Nothing
			Me._LancManual_es_J = Nothing
			Me._PossuiLink_es_J = Nothing
			Me._DataExtratoAud_es_J = Nothing
			Me._TipoControle_es_J = Nothing
			Me._ClienteVenda_es_J = Nothing
			Me._NumDev_es_J = Nothing
			Me._ObraFisc_es_J = Nothing
			Me._NumApi_es_J = Nothing
		End Sub	
		
		''' <summary>
		''' The returned condition is keyed by the target column text. Asking again for the same
		''' column returns the first condition, and the Operand passed on that later call is
		''' ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
			Dim ToColumnName As String
			' Without a source clause the target is the bare column name. For example, "@Conta_es"
			' becomes "Conta_es".
			If FromJoinClause is nothing Then
				ToColumnName = ColumnParameter.Name.Replace("@", "")
			else
				' With a source clause the column is qualified by that clause's alias. An alias of
				' T1 with "@Conta_es" gives "[T1].[Conta_es]".
				ToColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' Duplicate requests reuse the existing condition, so the collection holds at most one
			' condition per key text.
			If Me._joinparameter.JoinConditions.ContainsKey(ToColumnName) Then
				Return Me._joinparameter.JoinConditions(ToColumnName)
			Else
				' New conditions are created with "" and False, with Nothing for both trailing
				' arguments. The tear-off properties instead pass the table name as the last
				' argument.
				Dim jo As JoinCondition = New JoinCondition(ToColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jo)
				Return jo
			End If
			
		End Function
		
		''' <summary>
		''' The first read gets or creates the condition through TearOff, and later reads return the
		''' cached object until ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_es() As JoinCondition
			
			Get
				If _Empresa_es_J Is Nothing Then
					_Empresa_es_J = TearOff.Empresa_es
				End If
				Return _Empresa_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Banco_es() As JoinCondition
			
			Get
				If _Banco_es_J Is Nothing Then
					_Banco_es_J = TearOff.Banco_es
				End If
				Return _Banco_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Conta_es() As JoinCondition
			
			Get
				If _Conta_es_J Is Nothing Then
					_Conta_es_J = TearOff.Conta_es
				End If
				Return _Conta_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Num_es() As JoinCondition
			
			Get
				If _Num_es_J Is Nothing Then
					_Num_es_J = TearOff.Num_es
				End If
				Return _Num_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property EntSai_es() As JoinCondition
			
			Get
				If _EntSai_es_J Is Nothing Then
					_EntSai_es_J = TearOff.EntSai_es
				End If
				Return _EntSai_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Obra_es() As JoinCondition
			
			Get
				If _Obra_es_J Is Nothing Then
					_Obra_es_J = TearOff.Obra_es
				End If
				Return _Obra_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Data_es() As JoinCondition
			
			Get
				If _Data_es_J Is Nothing Then
					_Data_es_J = TearOff.Data_es
				End If
				Return _Data_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Usuario_es() As JoinCondition
			
			Get
				If _Usuario_es_J Is Nothing Then
					_Usuario_es_J = TearOff.Usuario_es
				End If
				Return _Usuario_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Valor_es() As JoinCondition
			
			Get
				If _Valor_es_J Is Nothing Then
					_Valor_es_J = TearOff.Valor_es
				End If
				Return _Valor_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Natureza_es() As JoinCondition
			
			Get
				If _Natureza_es_J Is Nothing Then
					_Natureza_es_J = TearOff.Natureza_es
				End If
				Return _Natureza_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Cap_es() As JoinCondition
			
			Get
				If _Cap_es_J Is Nothing Then
					_Cap_es_J = TearOff.Cap_es
				End If
				Return _Cap_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property MesPL_es() As JoinCondition
			
			Get
				If _MesPL_es_J Is Nothing Then
					_MesPL_es_J = TearOff.MesPL_es
				End If
				Return _MesPL_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumDoc_es() As JoinCondition
			
			Get
				If _NumDoc_es_J Is Nothing Then
					_NumDoc_es_J = TearOff.NumDoc_es
				End If
				Return _NumDoc_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Emissao_es() As JoinCondition
			
			Get
				If _Emissao_es_J Is Nothing Then
					_Emissao_es_J = TearOff.Emissao_es
				End If
				Return _Emissao_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property HistLanc_es() As JoinCondition
			
			Get
				If _HistLanc_es_J Is Nothing Then
					_HistLanc_es_J = TearOff.HistLanc_es
				End If
				Return _HistLanc_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property CategMovFin_es() As JoinCondition
			
			Get
				If _CategMovFin_es_J Is Nothing Then
					_CategMovFin_es_J = TearOff.CategMovFin_es
				End If
				Return _CategMovFin_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumAplic_es() As JoinCondition
			
			Get
				If _NumAplic_es_J Is Nothing Then
					_NumAplic_es_J = TearOff.NumAplic_es
				End If
				Return _NumAplic_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property StatusAplic_es() As JoinCondition
			
			Get
				If _StatusAplic_es_J Is Nothing Then
					_StatusAplic_es_J = TearOff.StatusAplic_es
				End If
				Return _StatusAplic_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumSeq_es() As JoinCondition
			
			Get
				If _NumSeq_es_J Is Nothing Then
					_NumSeq_es_J = TearOff.NumSeq_es
				End If
				Return _NumSeq_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property Anexos_es() As JoinCondition
			
			Get
				If _Anexos_es_J Is Nothing Then
					_Anexos_es_J = TearOff.Anexos_es
				End If
				Return _Anexos_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property DataCad_es() As JoinCondition
			
			Get
				If _DataCad_es_J Is Nothing Then
					_DataCad_es_J = TearOff.DataCad_es
				End If
				Return _DataCad_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property LancManual_es() As JoinCondition
			
			Get
				If _LancManual_es_J Is Nothing Then
					_LancManual_es_J = TearOff.LancManual_es
				End If
				Return _LancManual_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property PossuiLink_es() As JoinCondition
			
			Get
				If _PossuiLink_es_J Is Nothing Then
					_PossuiLink_es_J = TearOff.PossuiLink_es
				End If
				Return _PossuiLink_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property DataExtratoAud_es() As JoinCondition
			
			Get
				If _DataExtratoAud_es_J Is Nothing Then
					_DataExtratoAud_es_J = TearOff.DataExtratoAud_es
				End If
				Return _DataExtratoAud_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property TipoControle_es() As JoinCondition
			
			Get
				If _TipoControle_es_J Is Nothing Then
					_TipoControle_es_J = TearOff.TipoControle_es
				End If
				Return _TipoControle_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property ClienteVenda_es() As JoinCondition
			
			Get
				If _ClienteVenda_es_J Is Nothing Then
					_ClienteVenda_es_J = TearOff.ClienteVenda_es
				End If
				Return _ClienteVenda_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumDev_es() As JoinCondition
			
			Get
				If _NumDev_es_J Is Nothing Then
					_NumDev_es_J = TearOff.NumDev_es
				End If
				Return _NumDev_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property ObraFisc_es() As JoinCondition
			
			Get
				If _ObraFisc_es_J Is Nothing Then
					_ObraFisc_es_J = TearOff.ObraFisc_es
				End If
				Return _ObraFisc_es_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumApi_es() As JoinCondition
			
			Get
				If _NumApi_es_J Is Nothing Then
					_NumApi_es_J = TearOff.NumApi_es
				End If
				Return _NumApi_es_J
			End Get
			
		End Property
	
		''' <summary>
		''' Each property looks up its bare column name in the JoinParameter's conditions and
		''' creates one only when absent. Repeated reads, even through new JoinClause instances,
		''' therefore share one condition per column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_es() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key is the bare column name without an alias, the same key
					' AddJoinCondition builds when no source clause is given.
					If Me._clause.JoinConditions.ContainsKey("Empresa_es") Then
						where = Me._clause.JoinConditions("Empresa_es")
					Else
						' The last argument is the literal "EntSaiEmpAplic", not QuerySource, so
						' the two must name the same table.
						where = new JoinCondition("Empresa_es", Parameters.Empresa_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Banco_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Banco_es") Then
						where = Me._clause.JoinConditions("Banco_es")
					Else
						where = new JoinCondition("Banco_es", Parameters.Banco_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Conta_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Conta_es") Then
						where = Me._clause.JoinConditions("Conta_es")
					Else
						where = new JoinCondition("Conta_es", Parameters.Conta_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Num_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_es") Then
						where = Me._clause.JoinConditions("Num_es")
					Else
						where = new JoinCondition("Num_es", Parameters.Num_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property EntSai_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EntSai_es") Then
						where = Me._clause.JoinConditions("EntSai_es")
					Else
						where = new JoinCondition("EntSai_es", Parameters.EntSai_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Obra_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_es") Then
						where = Me._clause.JoinConditions("Obra_es")
					Else
						where = new JoinCondition("Obra_es", Parameters.Obra_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Data_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Data_es") Then
						where = Me._clause.JoinConditions("Data_es")
					Else
						where = new JoinCondition("Data_es", Parameters.Data_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Usuario_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Usuario_es") Then
						where = Me._clause.JoinConditions("Usuario_es")
					Else
						where = new JoinCondition("Usuario_es", Parameters.Usuario_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Valor_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Valor_es") Then
						where = Me._clause.JoinConditions("Valor_es")
					Else
						where = new JoinCondition("Valor_es", Parameters.Valor_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Natureza_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Natureza_es") Then
						where = Me._clause.JoinConditions("Natureza_es")
					Else
						where = new JoinCondition("Natureza_es", Parameters.Natureza_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Cap_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cap_es") Then
						where = Me._clause.JoinConditions("Cap_es")
					Else
						where = new JoinCondition("Cap_es", Parameters.Cap_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property MesPL_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("MesPL_es") Then
						where = Me._clause.JoinConditions("MesPL_es")
					Else
						where = new JoinCondition("MesPL_es", Parameters.MesPL_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDoc_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumDoc_es") Then
						where = Me._clause.JoinConditions("NumDoc_es")
					Else
						where = new JoinCondition("NumDoc_es", Parameters.NumDoc_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Emissao_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Emissao_es") Then
						where = Me._clause.JoinConditions("Emissao_es")
					Else
						where = new JoinCondition("Emissao_es", Parameters.Emissao_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HistLanc_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("HistLanc_es") Then
						where = Me._clause.JoinConditions("HistLanc_es")
					Else
						where = new JoinCondition("HistLanc_es", Parameters.HistLanc_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CategMovFin_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CategMovFin_es") Then
						where = Me._clause.JoinConditions("CategMovFin_es")
					Else
						where = new JoinCondition("CategMovFin_es", Parameters.CategMovFin_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumAplic_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumAplic_es") Then
						where = Me._clause.JoinConditions("NumAplic_es")
					Else
						where = new JoinCondition("NumAplic_es", Parameters.NumAplic_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property StatusAplic_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("StatusAplic_es") Then
						where = Me._clause.JoinConditions("StatusAplic_es")
					Else
						where = new JoinCondition("StatusAplic_es", Parameters.StatusAplic_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumSeq_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumSeq_es") Then
						where = Me._clause.JoinConditions("NumSeq_es")
					Else
						where = new JoinCondition("NumSeq_es", Parameters.NumSeq_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexos_es") Then
						where = Me._clause.JoinConditions("Anexos_es")
					Else
						where = new JoinCondition("Anexos_es", Parameters.Anexos_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataCad_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_es") Then
						where = Me._clause.JoinConditions("DataCad_es")
					Else
						where = new JoinCondition("DataCad_es", Parameters.DataCad_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property LancManual_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("LancManual_es") Then
						where = Me._clause.JoinConditions("LancManual_es")
					Else
						where = new JoinCondition("LancManual_es", Parameters.LancManual_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property PossuiLink_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PossuiLink_es") Then
						where = Me._clause.JoinConditions("PossuiLink_es")
					Else
						where = new JoinCondition("PossuiLink_es", Parameters.PossuiLink_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataExtratoAud_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataExtratoAud_es") Then
						where = Me._clause.JoinConditions("DataExtratoAud_es")
					Else
						where = new JoinCondition("DataExtratoAud_es", Parameters.DataExtratoAud_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoControle_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoControle_es") Then
						where = Me._clause.JoinConditions("TipoControle_es")
					Else
						where = new JoinCondition("TipoControle_es", Parameters.TipoControle_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ClienteVenda_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ClienteVenda_es") Then
						where = Me._clause.JoinConditions("ClienteVenda_es")
					Else
						where = new JoinCondition("ClienteVenda_es", Parameters.ClienteVenda_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumDev_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumDev_es") Then
						where = Me._clause.JoinConditions("NumDev_es")
					Else
						where = new JoinCondition("NumDev_es", Parameters.NumDev_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ObraFisc_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraFisc_es") Then
						where = Me._clause.JoinConditions("ObraFisc_es")
					Else
						where = new JoinCondition("ObraFisc_es", Parameters.ObraFisc_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumApi_es() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumApi_es") Then
						where = Me._clause.JoinConditions("NumApi_es")
					Else
						where = new JoinCondition("NumApi_es", Parameters.NumApi_es, "", WhereParameter.Operand.Equal, False, Nothing, "EntSaiEmpAplic")
						Me._clause.AddJoinCondition(where)
					End If
						
					Return where
				End Get
			End Property
	
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' These caches belong to one JoinClause instance. JoinsProxy.Item returns a new instance
		''' on every call, so they do not carry over between lookups.
		''' </summary>
		Private _Empresa_es_J As JoinCondition = Nothing
		Private _Banco_es_J As JoinCondition = Nothing
		Private _Conta_es_J As JoinCondition = Nothing
		Private _Num_es_J As JoinCondition = Nothing
		Private _EntSai_es_J As JoinCondition = Nothing
		Private _Obra_es_J As JoinCondition = Nothing
		Private _Data_es_J As JoinCondition = Nothing
		Private _Usuario_es_J As JoinCondition = Nothing
		Private _Valor_es_J As JoinCondition = Nothing
		Private _Natureza_es_J As JoinCondition = Nothing
		Private _Cap_es_J As JoinCondition = Nothing
		Private _MesPL_es_J As JoinCondition = Nothing
		Private _NumDoc_es_J As JoinCondition = Nothing
		Private _Emissao_es_J As JoinCondition = Nothing
		Private _HistLanc_es_J As JoinCondition = Nothing
		Private _CategMovFin_es_J As JoinCondition = Nothing
		Private _NumAplic_es_J As JoinCondition = Nothing
		Private _StatusAplic_es_J As JoinCondition = Nothing
		Private _NumSeq_es_J As JoinCondition = Nothing
		Private _Anexos_es_J As JoinCondition = Nothing
		Private _DataCad_es_J As JoinCondition = Nothing
		Private _LancManual_es_J As JoinCondition = Nothing
		Private _PossuiLink_es_J As JoinCondition = Nothing
		Private _DataExtratoAud_es_J As JoinCondition = Nothing
		Private _TipoControle_es_J As JoinCondition = Nothing
		Private _ClienteVenda_es_J As JoinCondition = Nothing
		Private _NumDev_es_J As JoinCondition = Nothing
		Private _ObraFisc_es_J As JoinCondition = Nothing
		Private _NumApi_es_J As JoinCondition = Nothing
		
		''' <summary>
		''' This is the shared state behind the clause. TearOff, AddResultColumn, ClearResultColumn
		''' and AddJoinCondition all act on it.
		''' </summary>
		Private _joinparameter As JoinParameter
		
	End Class
	
	''' <summary>
	''' Stays Nothing until Joins is first read, and is registered on the query at that moment.
	''' </summary>
	Private _joins As JoinsProxy = nothing		
		
	''' <summary>
	''' Provides method Item that returns instances of JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on every call, or Nothing when
		''' the alias is unknown, so callers must check for Nothing before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias as string) as JoinClause
			Get
				If  MyBase.Contains( JoinedAlias ) Then
					Return New JoinClause( MyBase.Item( JoinedAlias ) ) 
				Else
					Return nothing
				End If	
			End Get
		End Property 	
		
	End Class
	
	''' <summary>
	''' The proxy is created and passed to Query.SetJoins once. Later reads return the same list.
	''' </summary>
	Public ReadOnly Property Joins( ) As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Validation is limited to the NOT NULL checks. The bare Throw rethrows the original exception
	''' with its stack unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo)
		Try
			' Cuidado somente valores not null serao verificados aqui.
	
			ValidaDadosNotNull( objEntSaiEmpAplicInfo)
		Catch ex as Exception
			Throw
		End Try	
	End Sub
	
	Private Sub ValidaDELETE(Banco_es As Int16, Conta_es As String, Empresa_es As Int16, EntSai_es As Byte, Num_es As Int32)
		
	End Sub	
	
	
	''' <summary>
	''' Gathers every failing column name before throwing, so a single exception reports all
	''' problems found.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo)
		
		' Collects comma-terminated column names. If both checks fail it reads
		' "Conta_es,DataCad_es,", trailing comma included.
		Dim Erros As String = ""
		
		Try
			
			' A Nothing account text fails here. An empty string does not.
			If objEntSaiEmpAplicInfo.Conta_es Is Nothing Then
				Erros &= ColumnNames.Conta_es & ","
			End If	
			
			If objEntSaiEmpAplicInfo.DataCad_es = "#12:00:00 AM#" Then
				Erros &= ColumnNames.DataCad_es & ","
			End If	
			
			' The exception is raised only when at least one check failed. It carries "" and the
			' collected name list as its two arguments.
			If Erros <> "" Then
				Throw new ExceptionValoresInvalidos("", Erros)
			End If
		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	''' <summary>
	''' Validates, then either positions on an already loaded row with the same key or appends a new
	''' one. It then copies the info object's values into that row, preserving NULLs for the
	''' optional columns.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo) 
	
		Try
			
			ValidaDados( objEntSaiEmpAplicInfo) 

			' With no loaded rows there is nothing to search, so a new row is added straight away.
			If MyBase.RowCount <> 0 Then
				' When FindByPrimaryKey leaves DefaultView off EOF, no row is added, and the
				' assignments below land on the row the view is positioned on, replacing its
				' values.
				MyBase.FindByPrimaryKey(objEntSaiEmpAplicInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else	
				MyBase.AddNew()
			End If 
			
			' The five key columns are copied without a NULL check.
			Empresa_es=objEntSaiEmpAplicInfo.Empresa_es
			Banco_es=objEntSaiEmpAplicInfo.Banco_es
			Conta_es=objEntSaiEmpAplicInfo.Conta_es
			Num_es=objEntSaiEmpAplicInfo.Num_es
			EntSai_es=objEntSaiEmpAplicInfo.EntSai_es
			' For optional columns, NULL in the info object becomes NULL here. Otherwise the typed
			' value is copied. The same pattern repeats for each optional column below.
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Obra_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Obra_es) 
			Else	
				Obra_es=objEntSaiEmpAplicInfo.Obra_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Data_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Data_es) 
			Else	
				Data_es=objEntSaiEmpAplicInfo.Data_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Usuario_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Usuario_es) 
			Else	
				Usuario_es=objEntSaiEmpAplicInfo.Usuario_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Valor_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Valor_es) 
			Else	
				Valor_es=objEntSaiEmpAplicInfo.Valor_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Natureza_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Natureza_es) 
			Else	
				Natureza_es=objEntSaiEmpAplicInfo.Natureza_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Cap_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Cap_es) 
			Else	
				Cap_es=objEntSaiEmpAplicInfo.Cap_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.MesPL_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.MesPL_es) 
			Else	
				MesPL_es=objEntSaiEmpAplicInfo.MesPL_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumDoc_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumDoc_es) 
			Else	
				NumDoc_es=objEntSaiEmpAplicInfo.NumDoc_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Emissao_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Emissao_es) 
			Else	
				Emissao_es=objEntSaiEmpAplicInfo.Emissao_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.HistLanc_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.HistLanc_es) 
			Else	
				HistLanc_es=objEntSaiEmpAplicInfo.HistLanc_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.CategMovFin_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.CategMovFin_es) 
			Else	
				CategMovFin_es=objEntSaiEmpAplicInfo.CategMovFin_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumAplic_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumAplic_es) 
			Else	
				NumAplic_es=objEntSaiEmpAplicInfo.NumAplic_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.StatusAplic_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.StatusAplic_es) 
			Else	
				StatusAplic_es=objEntSaiEmpAplicInfo.StatusAplic_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumSeq_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumSeq_es) 
			Else	
				NumSeq_es=objEntSaiEmpAplicInfo.NumSeq_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Anexos_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.Anexos_es) 
			Else	
				Anexos_es=objEntSaiEmpAplicInfo.Anexos_es
			End If		
			' DataCad_es, LancManual_es and PossuiLink_es are copied without the IsColumnNull test
			' used for the optional columns. TipoControle_es is handled the same way further down.
			DataCad_es=objEntSaiEmpAplicInfo.DataCad_es
			LancManual_es=objEntSaiEmpAplicInfo.LancManual_es
			PossuiLink_es=objEntSaiEmpAplicInfo.PossuiLink_es
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.DataExtratoAud_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.DataExtratoAud_es) 
			Else	
				DataExtratoAud_es=objEntSaiEmpAplicInfo.DataExtratoAud_es
			End If		
			TipoControle_es=objEntSaiEmpAplicInfo.TipoControle_es
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.ClienteVenda_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.ClienteVenda_es) 
			Else	
				ClienteVenda_es=objEntSaiEmpAplicInfo.ClienteVenda_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumDev_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumDev_es) 
			Else	
				NumDev_es=objEntSaiEmpAplicInfo.NumDev_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.ObraFisc_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.ObraFisc_es) 
			Else	
				ObraFisc_es=objEntSaiEmpAplicInfo.ObraFisc_es
			End If		
			If objEntSaiEmpAplicInfo.IsColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumApi_es) Then
				SetColumnNull(objEntSaiEmpAplicInfo.ColumnNames.NumApi_es) 
			Else	
				NumApi_es=objEntSaiEmpAplicInfo.NumApi_es
			End If		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	
	''' <summary>
	''' Runs ValidaDados first, so an info object with a Nothing Conta_es never reaches
	''' MyBase.Insert.
	''' </summary>
	Public Sub Insert(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo) 
		
		Try

			ValidaDados( objEntSaiEmpAplicInfo) 

			MyBase.Insert(objEntSaiEmpAplicInfo)
		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	
	''' <summary>
	''' Same validation as Insert before handing the info object to MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo) 
	
		Try

			ValidaDados( objEntSaiEmpAplicInfo) 
	
			MyBase.Alter(objEntSaiEmpAplicInfo)
		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	
	''' <summary>
	''' Builds an info object holding only the five key values and passes it to the info-based
	''' Delete.
	''' </summary>
	Public Sub Delete(  Banco_es As Int16,  Conta_es As String,  Empresa_es As Int16,  EntSai_es As Byte,  Num_es As Int32) 
		
		Try

			ValidaDELETE(Banco_es ,Conta_es ,Empresa_es ,EntSai_es ,Num_es )
	
			' Only the key properties are set on this object. The rest keep whatever
			' EntSaiEmpAplicInfo starts them with.
			Dim obj as EntSaiEmpAplicInfo = New EntSaiEmpAplicInfo()
			obj.Banco_es=Banco_es
			obj.Conta_es=Conta_es
			obj.Empresa_es=Empresa_es
			obj.EntSai_es=EntSai_es
			obj.Num_es=Num_es
	
			Delete(obj)
		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	''' <summary>
	''' Calls the base delete, then removes the matching row from the loaded view as well. The saved
	''' position and filter are restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objEntSaiEmpAplicInfo as EntSaiEmpAplicInfo) 
		Dim _EntSaiEmpAplic as New EntSaiEmpAplic
		Try

			ValidaDELETE(objEntSaiEmpAplicInfo.Banco_es ,objEntSaiEmpAplicInfo.Conta_es ,objEntSaiEmpAplicInfo.Empresa_es ,objEntSaiEmpAplicInfo.EntSai_es ,objEntSaiEmpAplicInfo.Num_es )
	
			MyBase.Delete(objEntSaiEmpAplicInfo)
			' The in-memory cleanup is skipped when no rows are loaded.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, so
				' RestaurarPosicaoFiltro can put them back.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim key as new EntSaiEmpAplicInfo()
				key.Banco_es = objEntSaiEmpAplicInfo.Banco_es
				key.Conta_es = objEntSaiEmpAplicInfo.Conta_es
				key.Empresa_es = objEntSaiEmpAplicInfo.Empresa_es
				key.EntSai_es = objEntSaiEmpAplicInfo.EntSai_es
				key.Num_es = objEntSaiEmpAplicInfo.Num_es
				
				' The search uses a separate key-only info object built from the caller's five key
				' values.
				MyBase.FindByPrimaryKey(key)
				If Not Me.DefaultView.EOF Then
					' Only the current row of the view is removed. AcceptChanges on that row
					' follows, so the removal is committed locally as well.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, restoring what ArmazenarPosicaoEFiltro
				' saved.
				MyBase.RestaurarPosicaoFiltro()				
			End If
		
		Catch ex as Exception
			Throw
		End Try	
		
	End Sub
	
	''' <summary>
	''' Returns an EntSaiEmpAplicInfo for the row under the cursor. Off the rows it returns a new,
	''' unfilled object rather than Nothing.
	''' </summary>
	Public Function GetInfoData() As EntSaiEmpAplicInfo
		
		Dim obj as New EntSaiEmpAplicInfo()
		' Both EOF and BOF are checked, so a view positioned before the first row or after the
		' last yields the empty object.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			obj.Empresa_es = Me.Empresa_es
			obj.Banco_es = Me.Banco_es
			obj.Conta_es = Me.Conta_es
			obj.Num_es = Me.Num_es
			obj.EntSai_es = Me.EntSai_es
			' NULL columns are left untouched in the info object, mirroring the IsColumnNull tests
			' AddNew uses on the way in.
			If Not Me.IsColumnNull(ColumnNames.Obra_es) Then
				obj.Obra_es = Me.Obra_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Data_es) Then
				obj.Data_es = Me.Data_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Usuario_es) Then
				obj.Usuario_es = Me.Usuario_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Valor_es) Then
				obj.Valor_es = Me.Valor_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Natureza_es) Then
				obj.Natureza_es = Me.Natureza_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Cap_es) Then
				obj.Cap_es = Me.Cap_es
			End If
			If Not Me.IsColumnNull(ColumnNames.MesPL_es) Then
				obj.MesPL_es = Me.MesPL_es
			End If
			If Not Me.IsColumnNull(ColumnNames.NumDoc_es) Then
				obj.NumDoc_es = Me.NumDoc_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Emissao_es) Then
				obj.Emissao_es = Me.Emissao_es
			End If
			If Not Me.IsColumnNull(ColumnNames.HistLanc_es) Then
				obj.HistLanc_es = Me.HistLanc_es
			End If
			If Not Me.IsColumnNull(ColumnNames.CategMovFin_es) Then
				obj.CategMovFin_es = Me.CategMovFin_es
			End If
			If Not Me.IsColumnNull(ColumnNames.NumAplic_es) Then
				obj.NumAplic_es = Me.NumAplic_es
			End If
			If Not Me.IsColumnNull(ColumnNames.StatusAplic_es) Then
				obj.StatusAplic_es = Me.StatusAplic_es
			End If
			If Not Me.IsColumnNull(ColumnNames.NumSeq_es) Then
				obj.NumSeq_es = Me.NumSeq_es
			End If
			If Not Me.IsColumnNull(ColumnNames.Anexos_es) Then
				obj.Anexos_es = Me.Anexos_es
			End If
			' These four columns are read through their typed getters without a NULL check, as
			' AddNew writes them.
			obj.DataCad_es = Me.DataCad_es
			obj.LancManual_es = Me.LancManual_es
			obj.PossuiLink_es = Me.PossuiLink_es
			If Not Me.IsColumnNull(ColumnNames.DataExtratoAud_es) Then
				obj.DataExtratoAud_es = Me.DataExtratoAud_es
			End If
			obj.TipoControle_es = Me.TipoControle_es
			If Not Me.IsColumnNull(ColumnNames.ClienteVenda_es) Then
				obj.ClienteVenda_es = Me.ClienteVenda_es
			End If
			If Not Me.IsColumnNull(ColumnNames.NumDev_es) Then
				obj.NumDev_es = Me.NumDev_es
			End If
			If Not Me.IsColumnNull(ColumnNames.ObraFisc_es) Then
				obj.ObraFisc_es = Me.ObraFisc_es
			End If
			If Not Me.IsColumnNull(ColumnNames.NumApi_es) Then
				obj.NumApi_es = Me.NumApi_es
			End If
		End If
	Return obj
	
	End Function
	
End Class
