' Maps the rows of one database view onto a typed entity over SqlClientEntity, reading and writing
' its 34 columns through base-class field accessors keyed by column name. Rows arrive through
' LoadAll, or through conditions and aggregates that the nested WhereClause and AggregateClause
' push into the entity's Query as soon as their properties are read. Insert and update text is
' built from one parameter list, CreateParameters, whose order fixes the INSERT column order,
' while delete text uses the base primary-key clause. Info objects enter through AddNew, Insert
' and Alter, each validated first, and leave through GetInfoData.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Typed data-access entity over the VwContab_CalculoLiquido view. Adding a column means
''' touching every region in step: Parameters, both column-name classes, MyFields, the typed and
''' s_ properties, the where and aggregate tear-offs, CreateParameters, AddNew and GetInfoData.
''' One that is missed drops out of the SQL built here, or reads a different column than the
''' rest.
''' </summary>
Public MustInherit Class _VwContab_CalculoLiquido

	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to the base GetField together with the column name on
	''' every typed read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Apart from the base constructor, only QuerySource is set here. The where and aggregate
	''' builders are created later, on the first read of Where or Aggregate, and the per-column
	''' Field slots start out holding Nothing.
	''' </summary>
	Public Sub New() 
		' QuerySource feeds LoadAll, the INSERT and DELETE text, and every where condition, so
		' all of them target this one view name.
		Me.QuerySource = "VwContab_CalculoLiquido"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. It adds a blank row with no validation and copies nothing
	''' into it. The overload that takes an Info validates first, reuses a row with a matching key,
	''' and fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' The result is whatever LoadFromSql reports. The statement text is built only from
	''' QuerySource, so no condition set up through Where or Aggregate appears in it.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Passed as Nothing because the statement has no parameter markers to bind.
		Dim sqlParameters As ListDictionary = Nothing
		
		' Loads every row and column of the view with no filter. The parameter list passed is
		' Nothing.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and is never reset
	''' afterwards.
	''' </summary>
	Private _columnNamesCOM As VwContab_CalculoLiquidoColumnNames

	''' <summary>
	''' The names object is created on first request and the same instance is returned
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VwContab_CalculoLiquidoColumnNames
		' Created on demand, so an entity used only from .NET code never builds the COM names
		' object.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New VwContab_CalculoLiquidoColumnNames()
		End If
		' Every call after the first returns this same instance, so callers can hold on to it.
		Return _columnNamesCOM
	End Function
	
	#Region "Parameters"
	''' <summary>
	''' Parameter definitions per column. Each getter calls CriaADODBAParameter on every read,
	''' and nothing is cached in this class. The sizes given for VarChar columns (5, 20, 30, 50,
	''' 150, 27) are the declared parameter lengths; 0 is passed for fixed-size types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters 
		
		''' <summary>
		''' Parameter names must be "@" followed by the exact column name. GetInsertCommand strips
		''' the "@" to get the column list, so a misspelled name here produces an INSERT that names
		''' a column the view does not have.
		''' </summary>
		Public Shared ReadOnly Property Liquido() As UAUADODB.Parameter
			Get
				' Int parameters pair with the Integer typed properties. Liquido, NumProc,
				' Cod_pes, Ord, NumCapRH, NumResFer, NumReintegracao, Tipo_RatRes and
				' Complementar_Res all use this type.
				Return UAUADODBUtil.CriaADODBAParameter("@Liquido", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' SmallInt parameters pair with the Short typed properties. The four Empresa columns and
		''' CodProvDesc are the five columns declared this way.
		''' </summary>
		Public Shared ReadOnly Property EmpresaLot() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' Same type as EmpresaLot. If one Empresa column changes type, its typed property, its
		''' GetShort and SetShort calls, and its s_ conversion all have to change with it.
		''' </summary>
		Public Shared ReadOnly Property EmpresaContab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaPagamento() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' EmpresaProc is one of the columns AddNew(Info) copies only when the Info reports it
		''' non-null; otherwise AddNew sets it to null.
		''' </summary>
		Public Shared ReadOnly Property EmpresaProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' All four Obra columns are declared with length 5. The typed ObraLot property does not
		''' shorten longer text, so any enforcement of that length happens outside this class.
		''' </summary>
		Public Shared ReadOnly Property ObraLot() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Same declaration as ObraLot. The Info and typed properties carry this value as a String
		''' with no length limit of their own.
		''' </summary>
		Public Shared ReadOnly Property ObraContab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraPagamento() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Last of the four Obra parameters. CreateParameters appends the four in the order Lot,
		''' Contab, Pagamento, Proc, which is also their order in the INSERT column list.
		''' </summary>
		Public Shared ReadOnly Property ObraProc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' DateTime parameters pass 0 as size. Five columns use this type: DataFolha, DataPgto,
		''' DataAnoAqFerias, DataRetorno and DataRescisao.
		''' </summary>
		Public Shared ReadOnly Property DataFolha() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' TipoFolha is one of the three columns ValidaDadosNotNull requires, along with DataFolha
		''' and Tipo.
		''' </summary>
		Public Shared ReadOnly Property TipoFolha() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Valor() As UAUADODB.Parameter
			Get
				' Valor and Valor_Pag are the only parameters built from an ADODB DataTypeEnum
				' with two numeric arguments, through a different overload of
				' CriaADODBAParameter than the SqlDbType ones.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Pag() As UAUADODB.Parameter
			Get
				' Built with the same 18 and 6 arguments as Valor, so both value columns bind the
				' same way. Both are exposed as Double by their typed properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CAP() As UAUADODB.Parameter
			Get
				' CAP is declared VarChar with length 30. Tipo_PD, which has the same length, is
				' declared Char instead.
				Return UAUADODBUtil.CriaADODBAParameter("@CAP", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_PD() As UAUADODB.Parameter
			Get
				' Tipo_PD is the only text parameter declared as fixed-length Char instead of
				' VarChar.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", SqlDbType.Char, 30)
			End Get
		End Property

		''' <summary>
		''' Bit parameters back the two Boolean properties in this class, Retencao_PD and
		''' ContabilizaPagadora_CapEmp. Both are converted through GetBooleanAsString and
		''' SetBooleanAsString in their s_ forms.
		''' </summary>
		Public Shared ReadOnly Property Retencao_PD() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc() As UAUADODB.Parameter
			Get
				' CodProvDesc is the only SmallInt column outside the Empresa group.
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc() As UAUADODB.Parameter
			Get
				' NumProc is copied with a null check in both AddNew(Info) and GetInfoData, unlike
				' Cod_pes just below.
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_pes() As UAUADODB.Parameter
			Get
				' Cod_pes is copied without a null check by both AddNew(Info) and GetInfoData, so
				' a null in the Info or in the row is not carried across as null.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Nome_pes() As UAUADODB.Parameter
			Get
				' 150 is the largest length declared for any text parameter in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Reintegrado() As UAUADODB.Parameter
			Get
				' Reintegrado is a TinyInt parameter, read and written as Byte by the typed
				' property.
				Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Tipo is required by ValidaDadosNotNull. Its length of 27 is used by no other parameter
		''' here.
		''' </summary>
		Public Shared ReadOnly Property Tipo() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo", SqlDbType.VarChar, 27)
			End Get
		End Property

		Public Shared ReadOnly Property Ord() As UAUADODB.Parameter
			Get
				' Ord is an Int parameter copied without a null check by AddNew(Info) and
				' GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@Ord", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescCap() As UAUADODB.Parameter
			Get
				' DescCap is a nullable text column. AddNew(Info) sets it null when the Info
				' reports it null.
				Return UAUADODBUtil.CriaADODBAParameter("@DescCap", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH() As UAUADODB.Parameter
			Get
				' NumCapRH and NumResFer, just below, are both copied without a null check in
				' AddNew(Info) and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumResFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAqFerias() As UAUADODB.Parameter
			Get
				' DataAnoAqFerias, DataRetorno and DataRescisao are the DateTime columns that
				' AddNew(Info) copies only when non-null. DataFolha is copied every time.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRetorno() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumReintegracao() As UAUADODB.Parameter
			Get
				' NumReintegracao is kept null-aware in AddNew(Info) and GetInfoData, unlike the
				' Byte column Reintegrado.
				Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataRescisao() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp() As UAUADODB.Parameter
			Get
				' Second Bit column. Unlike Retencao_PD, it is copied without a null check by
				' AddNew(Info) and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_RatRes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Complementar_Res() As UAUADODB.Parameter
			Get
				' CreateParameters appends this parameter last, so it becomes the final column and
				' the final "?" of the INSERT.
				Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames COM"
	''' <summary>
	''' COM-visible copy of the column names as properties. Each string must stay identical to
	''' the matching constant in ColumnNames.
	''' </summary>
	<ComClass()> Public Class VwContab_CalculoLiquidoColumnNames

		''' <summary>
		''' Returns a literal rather than reading ColumnNames.Liquido. A column rename therefore has
		''' to be made in both places, or COM callers and .NET callers will use different names.
		''' </summary>
		Public ReadOnly Property Liquido() As String
			Get
				Return "Liquido"
			End Get
		End Property

		''' <summary>
		''' Every property in this class follows the same pattern. Each getter returns a fixed
		''' string, and the class holds no state of its own.
		''' </summary>
		Public ReadOnly Property EmpresaLot() As String
			Get
				Return "EmpresaLot"
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As String
			Get
				Return "EmpresaContab"
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As String
			Get
				Return "EmpresaPagamento"
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As String
			Get
				Return "EmpresaProc"
			End Get
		End Property

		Public ReadOnly Property ObraLot() As String
			Get
				Return "ObraLot"
			End Get
		End Property

		Public ReadOnly Property ObraContab() As String
			Get
				Return "ObraContab"
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As String
			Get
				Return "ObraPagamento"
			End Get
		End Property

		Public ReadOnly Property ObraProc() As String
			Get
				Return "ObraProc"
			End Get
		End Property

		''' <summary>
		''' COM callers passing this name to entity methods get the same column that
		''' ColumnNames.DataFolha names for .NET callers, as long as the two literals stay equal.
		''' </summary>
		Public ReadOnly Property DataFolha() As String
			Get
				Return "DataFolha"
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As String
			Get
				Return "TipoFolha"
			End Get
		End Property

		Public ReadOnly Property Valor() As String
			Get
				Return "Valor"
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As String
			Get
				Return "Valor_Pag"
			End Get
		End Property

		Public ReadOnly Property CAP() As String
			Get
				Return "CAP"
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As String
			Get
				Return "Tipo_PD"
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As String
			Get
				Return "Retencao_PD"
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As String
			Get
				Return "CodProvDesc"
			End Get
		End Property

		Public ReadOnly Property NumProc() As String
			Get
				Return "NumProc"
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As String
			Get
				Return "Cod_pes"
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As String
			Get
				Return "Nome_pes"
			End Get
		End Property

		''' <summary>
		''' A COM client reading this name gets only the string. The column's type, TinyInt read as
		''' Byte, is not exposed here.
		''' </summary>
		Public ReadOnly Property Reintegrado() As String
			Get
				Return "Reintegrado"
			End Get
		End Property

		Public ReadOnly Property Tipo() As String
			Get
				Return "Tipo"
			End Get
		End Property

		Public ReadOnly Property Ord() As String
			Get
				Return "Ord"
			End Get
		End Property

		Public ReadOnly Property DescCap() As String
			Get
				Return "DescCap"
			End Get
		End Property

		Public ReadOnly Property DataPgto() As String
			Get
				Return "DataPgto"
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As String
			Get
				Return "NumCapRH"
			End Get
		End Property

		Public ReadOnly Property NumResFer() As String
			Get
				Return "NumResFer"
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As String
			Get
				Return "DataAnoAqFerias"
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As String
			Get
				Return "DataRetorno"
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As String
			Get
				Return "NumReintegracao"
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As String
			Get
				Return "DataRescisao"
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
			Get
				Return "ContabilizaPagadora_CapEmp"
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As String
			Get
				Return "Tipo_RatRes"
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As String
			Get
				' Last name in the COM class. Its position matches the last constant in
				' ColumnNames and the last parameter in CreateParameters.
				Return "Complementar_Res"
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used for field lookup, null checks and query building. They are
	''' hidden from COM; COM callers use VwContab_CalculoLiquidoColumnNames instead.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		
		''' <summary>
		''' Const values are compiled into the code that uses them. Changing one here affects
		''' another assembly only after that assembly is rebuilt.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		Public Const EmpresaLot As String = "EmpresaLot"
		Public Const EmpresaContab As String = "EmpresaContab"
		Public Const EmpresaPagamento As String = "EmpresaPagamento"
		Public Const EmpresaProc As String = "EmpresaProc"
		Public Const ObraLot As String = "ObraLot"
		Public Const ObraContab As String = "ObraContab"
		Public Const ObraPagamento As String = "ObraPagamento"
		Public Const ObraProc As String = "ObraProc"
		Public Const DataFolha As String = "DataFolha"
		Public Const TipoFolha As String = "TipoFolha"
		Public Const Valor As String = "Valor"
		Public Const Valor_Pag As String = "Valor_Pag"
		Public Const CAP As String = "CAP"
		Public Const Tipo_PD As String = "Tipo_PD"
		Public Const Retencao_PD As String = "Retencao_PD"
		''' <summary>
		''' These strings are the keys passed to GetField, IsColumnNull and SetColumnNull throughout
		''' this file, and the column names given to the where and aggregate parameters.
		''' </summary>
		Public Const CodProvDesc As String = "CodProvDesc"
		Public Const NumProc As String = "NumProc"
		Public Const Cod_pes As String = "Cod_pes"
		Public Const Nome_pes As String = "Nome_pes"
		Public Const Reintegrado As String = "Reintegrado"
		Public Const Tipo As String = "Tipo"
		Public Const Ord As String = "Ord"
		Public Const DescCap As String = "DescCap"
		Public Const DataPgto As String = "DataPgto"
		Public Const NumCapRH As String = "NumCapRH"
		Public Const NumResFer As String = "NumResFer"
		Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
		Public Const DataRetorno As String = "DataRetorno"
		Public Const NumReintegracao As String = "NumReintegracao"
		Public Const DataRescisao As String = "DataRescisao"
		Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
		Public Const Tipo_RatRes As String = "Tipo_RatRes"
		''' <summary>
		''' The set of constants is meant to match the 34 parameters in CreateParameters one for
		''' one.
		''' </summary>
		Public Const Complementar_Res As String = "Complementar_Res"
	End Class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Private holder for the per-column Field slots passed to GetField.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing. The typed properties always hand the slot to GetField
		''' together with the column name, so lookup never depends on the slot alone.
		''' </summary>
		Private _Liquido As UAUADODB.Field
		Private _EmpresaLot As UAUADODB.Field
		Private _EmpresaContab As UAUADODB.Field
		Private _EmpresaPagamento As UAUADODB.Field
		Private _EmpresaProc As UAUADODB.Field
		Private _ObraLot As UAUADODB.Field
		Private _ObraContab As UAUADODB.Field
		Private _ObraPagamento As UAUADODB.Field
		Private _ObraProc As UAUADODB.Field
		Private _DataFolha As UAUADODB.Field
		Private _TipoFolha As UAUADODB.Field
		Private _Valor As UAUADODB.Field
		Private _Valor_Pag As UAUADODB.Field
		Private _CAP As UAUADODB.Field
		Private _Tipo_PD As UAUADODB.Field
		Private _Retencao_PD As UAUADODB.Field
		Private _CodProvDesc As UAUADODB.Field
		Private _NumProc As UAUADODB.Field
		Private _Cod_pes As UAUADODB.Field
		Private _Nome_pes As UAUADODB.Field
		Private _Reintegrado As UAUADODB.Field
		Private _Tipo As UAUADODB.Field
		Private _Ord As UAUADODB.Field
		Private _DescCap As UAUADODB.Field
		Private _DataPgto As UAUADODB.Field
		Private _NumCapRH As UAUADODB.Field
		Private _NumResFer As UAUADODB.Field
		Private _DataAnoAqFerias As UAUADODB.Field
		Private _DataRetorno As UAUADODB.Field
		Private _NumReintegracao As UAUADODB.Field
		Private _DataRescisao As UAUADODB.Field
		Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
		Private _Tipo_RatRes As UAUADODB.Field
		Private _Complementar_Res As UAUADODB.Field

		''' <summary>
		''' A plain get and set pair with no logic. The typed Liquido property reads the slot from
		''' here before calling GetField.
		''' </summary>
		Public Property Liquido() As UAUADODB.Field
			Get
				Return _Liquido
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Liquido = value
			End Set
		End Property

		Public Property EmpresaLot() As UAUADODB.Field
			Get
				Return _EmpresaLot
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaLot = value
			End Set
		End Property

		Public Property EmpresaContab() As UAUADODB.Field
			Get
				Return _EmpresaContab
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaContab = value
			End Set
		End Property

		Public Property EmpresaPagamento() As UAUADODB.Field
			Get
				Return _EmpresaPagamento
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaPagamento = value
			End Set
		End Property

		Public Property EmpresaProc() As UAUADODB.Field
			Get
				Return _EmpresaProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaProc = value
			End Set
		End Property

		Public Property ObraLot() As UAUADODB.Field
			Get
				Return _ObraLot
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraLot = value
			End Set
		End Property

		Public Property ObraContab() As UAUADODB.Field
			Get
				Return _ObraContab
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraContab = value
			End Set
		End Property

		Public Property ObraPagamento() As UAUADODB.Field
			Get
				Return _ObraPagamento
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraPagamento = value
			End Set
		End Property

		Public Property ObraProc() As UAUADODB.Field
			Get
				Return _ObraProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraProc = value
			End Set
		End Property

		Public Property DataFolha() As UAUADODB.Field
			Get
				Return _DataFolha
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataFolha = value
			End Set
		End Property

		Public Property TipoFolha() As UAUADODB.Field
			Get
				Return _TipoFolha
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoFolha = value
			End Set
		End Property

		Public Property Valor() As UAUADODB.Field
			Get
				Return _Valor
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor = value
			End Set
		End Property

		Public Property Valor_Pag() As UAUADODB.Field
			Get
				Return _Valor_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Valor_Pag = value
			End Set
		End Property

		Public Property CAP() As UAUADODB.Field
			Get
				Return _CAP
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CAP = value
			End Set
		End Property

		Public Property Tipo_PD() As UAUADODB.Field
			Get
				Return _Tipo_PD
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_PD = value
			End Set
		End Property

		Public Property Retencao_PD() As UAUADODB.Field
			Get
				Return _Retencao_PD
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Retencao_PD = value
			End Set
		End Property

		Public Property CodProvDesc() As UAUADODB.Field
			Get
				Return _CodProvDesc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodProvDesc = value
			End Set
		End Property

		Public Property NumProc() As UAUADODB.Field
			Get
				Return _NumProc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProc = value
			End Set
		End Property

		Public Property Cod_pes() As UAUADODB.Field
			Get
				Return _Cod_pes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cod_pes = value
			End Set
		End Property

		Public Property Nome_pes() As UAUADODB.Field
			Get
				Return _Nome_pes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Nome_pes = value
			End Set
		End Property

		Public Property Reintegrado() As UAUADODB.Field
			Get
				Return _Reintegrado
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Reintegrado = value
			End Set
		End Property

		Public Property Tipo() As UAUADODB.Field
			Get
				Return _Tipo
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo = value
			End Set
		End Property

		Public Property Ord() As UAUADODB.Field
			Get
				Return _Ord
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Ord = value
			End Set
		End Property

		Public Property DescCap() As UAUADODB.Field
			Get
				Return _DescCap
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DescCap = value
			End Set
		End Property

		Public Property DataPgto() As UAUADODB.Field
			Get
				Return _DataPgto
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataPgto = value
			End Set
		End Property

		Public Property NumCapRH() As UAUADODB.Field
			Get
				Return _NumCapRH
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCapRH = value
			End Set
		End Property

		Public Property NumResFer() As UAUADODB.Field
			Get
				Return _NumResFer
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumResFer = value
			End Set
		End Property

		Public Property DataAnoAqFerias() As UAUADODB.Field
			Get
				Return _DataAnoAqFerias
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataAnoAqFerias = value
			End Set
		End Property

		Public Property DataRetorno() As UAUADODB.Field
			Get
				Return _DataRetorno
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataRetorno = value
			End Set
		End Property

		Public Property NumReintegracao() As UAUADODB.Field
			Get
				Return _NumReintegracao
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumReintegracao = value
			End Set
		End Property

		Public Property DataRescisao() As UAUADODB.Field
			Get
				Return _DataRescisao
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataRescisao = value
			End Set
		End Property

		Public Property ContabilizaPagadora_CapEmp() As UAUADODB.Field
			Get
				Return _ContabilizaPagadora_CapEmp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContabilizaPagadora_CapEmp = value
			End Set
		End Property

		Public Property Tipo_RatRes() As UAUADODB.Field
			Get
				Return _Tipo_RatRes
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_RatRes = value
			End Set
		End Property

		''' <summary>
		''' Last slot. A new column needs its own slot and property here as well, because each typed
		''' property reads its slot by name from this class.
		''' </summary>
		Public Property Complementar_Res() As UAUADODB.Field
			Get
				Return _Complementar_Res
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Complementar_Res = value
			End Set
		End Property

	End Class
	#End Region
	
	#Region "Properties" 
	''' <summary>
	''' Typed column access through the base class. The s_ counterpart checks IsColumnNull first
	''' and maps null to an empty string.
	''' </summary>
	Public Overridable Property Liquido As Integer
		Get
			' GetField gets both the cached slot and the column name. The name is what ties this
			' property to a view column, so it must match the Parameters name without its "@".
			Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
		End Get
		Set
			' No null handling in the setter. To store null, call SetColumnNull, or assign
			' String.Empty or Nothing to s_Liquido.
			MyBase.SetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido), Value)
		End Set
	End Property

	Public Overridable Property EmpresaLot As Short
		Get
			' SmallInt column read as Short. Text conversions for it go through GetShortAsString
			' and SetShortAsString in s_EmpresaLot.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot), Value)
		End Set
	End Property

	Public Overridable Property EmpresaContab As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab), Value)
		End Set
	End Property

	Public Overridable Property EmpresaPagamento As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento), Value)
		End Set
	End Property

	Public Overridable Property EmpresaProc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc), Value)
		End Set
	End Property

	Public Overridable Property ObraLot As String
		Get
			' s_ObraLot is the form that checks IsColumnNull before reading this column.
			Return MyBase.GetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot), Value)
		End Set
	End Property

	Public Overridable Property ObraContab As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab), Value)
		End Set
	End Property

	Public Overridable Property ObraPagamento As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento), Value)
		End Set
	End Property

	Public Overridable Property ObraProc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc), Value)
		End Set
	End Property

	Public Overridable Property DataFolha As DateTime
		Get
			' DataFolha is read and written here with no null check. ValidaDadosNotNull compares
			' the Info's DataFolha before any Insert, Alter or AddNew(Info) runs.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha), Value)
		End Set
	End Property

	Public Overridable Property TipoFolha As String
		Get
			' AddNew(Info) assigns this property from the Info unconditionally, after ValidaDados
			' has rejected an Info whose TipoFolha is Nothing.
			Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha), Value)
		End Set
	End Property

	Public Overridable Property Valor As Double
		Get
			' Exposed as Double to pair with the adDouble parameter built in Parameters.Valor.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor), Value)
		End Set
	End Property

	Public Overridable Property Valor_Pag As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag), Value)
		End Set
	End Property

	Public Overridable Property CAP As String
		Get
			' CAP is nullable in the copy logic. AddNew(Info) sets it null when the Info reports
			' it null, and GetInfoData leaves it unassigned when the row has it null.
			Return MyBase.GetString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CAP, ColumnNames.CAP), Value)
		End Set
	End Property

	Public Overridable Property Tipo_PD As String
		Get
			' Fixed-length Char column read as a plain String. Whatever padding the database
			' returns reaches the caller unchanged through this getter.
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD), Value)
		End Set
	End Property

	''' <summary>
	''' Bit column exposed as Boolean. Its s_ form converts through GetBooleanAsString and
	''' SetBooleanAsString.
	''' </summary>
	Public Overridable Property Retencao_PD As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD), Value)
		End Set
	End Property

	Public Overridable Property CodProvDesc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc), Value)
		End Set
	End Property

	Public Overridable Property NumProc As Integer
		Get
			' NumProc is written through SetInteger. s_NumProc turns text into an Integer with
			' SetIntegerAsString first, then assigns through this property.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc), Value)
		End Set
	End Property

	Public Overridable Property Cod_pes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes), Value)
		End Set
	End Property

	Public Overridable Property Nome_pes As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes), Value)
		End Set
	End Property

	Public Overridable Property Reintegrado As Byte
		Get
			' Byte holds 0 to 255, the same range as the TinyInt parameter for this column.
			Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado), Value)
		End Set
	End Property

	Public Overridable Property Tipo As String
		Get
			' Tipo is required by ValidaDadosNotNull and copied without a null check in
			' AddNew(Info).
			Return MyBase.GetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo), Value)
		End Set
	End Property

	Public Overridable Property Ord As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord), Value)
		End Set
	End Property

	Public Overridable Property DescCap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap), Value)
		End Set
	End Property

	Public Overridable Property DataPgto As DateTime
		Get
			' One of the null-aware DateTime columns. AddNew(Info) and GetInfoData both check
			' IsColumnNull before copying it.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto), Value)
		End Set
	End Property

	Public Overridable Property NumCapRH As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH), Value)
		End Set
	End Property

	Public Overridable Property NumResFer As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer), Value)
		End Set
	End Property

	Public Overridable Property DataAnoAqFerias As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias), Value)
		End Set
	End Property

	Public Overridable Property DataRetorno As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno), Value)
		End Set
	End Property

	Public Overridable Property NumReintegracao As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao), Value)
		End Set
	End Property

	Public Overridable Property DataRescisao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao), Value)
		End Set
	End Property

	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			' Boolean column copied without a null check by AddNew(Info) and GetInfoData, unlike
			' Retencao_PD.
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp), Value)
		End Set
	End Property

	Public Overridable Property Tipo_RatRes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes), Value)
		End Set
	End Property

	Public Overridable Property Complementar_Res As Integer
		Get
			' Last typed property. Its column name, slot and parameter all have to stay in step
			' with the other regions.
			Return MyBase.GetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res), Value)
		End Set
	End Property

	#End Region  
	
	#Region "String Properties" 

	''' <summary>
	''' Text form of each column. A null column reads as String.Empty, and writing String.Empty
	''' or Nothing sets the column null. Any other text is converted by the base class and then
	''' assigned through the typed property.
	''' </summary>
	Public Overridable Property s_Liquido As String
		Get
			' Null is tested by column name before the field is read, so the typed getter never
			' sees a null Liquido through this path.
			If Me.IsColumnNull(ColumnNames.Liquido) Then
				Return String.Empty
			Else
				' Text form comes from GetIntegerAsString. s_Liquido's setter parses with
				' SetIntegerAsString, so a round trip depends on the two agreeing.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
			End If
		End Get
		Set
			' In Visual Basic a Nothing string compares equal to String.Empty. Assigning
			' either one stores a database null, never an empty value.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Liquido)
			Else
				' Writes through the overridable Me.Liquido, so an override in a derived class
				' also sees values set through s_Liquido.
				Me.Liquido = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaLot As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaLot) Then
				Return String.Empty
			Else
				' GetShortAsString is used for each of the five SmallInt columns. The matching
				' setter converts back through SetShortAsString.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaLot)
			Else
				' A value that SetShortAsString cannot convert fails here, before anything reaches
				' the EmpresaLot column.
				Me.EmpresaLot = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaContab As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaContab) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaContab)
			Else
				Me.EmpresaContab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaPagamento As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaPagamento) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaPagamento)
			Else
				Me.EmpresaPagamento = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaProc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmpresaProc)
			Else
				Me.EmpresaProc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraLot As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraLot) Then
				Return String.Empty
			Else
				' Text columns still go through GetStringAsString and SetStringAsString, so they
				' share the same null rules as the numeric s_ properties.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
			End If
		End Get
		Set
			' For text columns, an empty string cannot be stored through s_ properties. It
			' always becomes null, while a single space is kept as text.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraLot)
			Else
				Me.ObraLot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraContab As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraContab) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraContab)
			Else
				Me.ObraContab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraPagamento As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraPagamento) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraPagamento)
			Else
				Me.ObraPagamento = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraProc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ObraProc)
			Else
				Me.ObraProc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFolha As String
		Get
			If Me.IsColumnNull(ColumnNames.DataFolha) Then
				Return String.Empty
			Else
				' Text form comes from GetDateTimeAsString. The format is set by the base class,
				' and SetDateTimeAsString has to accept it for a round trip to work.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataFolha)
			Else
				' After conversion, the DateTime is assigned through the overridable DataFolha
				' property.
				Me.DataFolha = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoFolha As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoFolha) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoFolha)
			Else
				Me.TipoFolha = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor) Then
				Return String.Empty
			Else
				' Text form of a Double. The base class decides the decimal separator and
				' precision, and SetDoubleAsString parses the reverse way.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, ColumnNames.Valor))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor)
			Else
				Me.Valor = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Pag As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_Pag) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_Pag)
			Else
				Me.Valor_Pag = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP As String
		Get
			If Me.IsColumnNull(ColumnNames.CAP) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CAP)
			Else
				Me.CAP = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_PD As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_PD) Then
				Return String.Empty
			Else
				' The Char column's text passes through unchanged, and any padding is returned as
				' it is stored.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_PD)
			Else
				Me.Tipo_PD = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Retencao_PD As String
		Get
			If Me.IsColumnNull(ColumnNames.Retencao_PD) Then
				Return String.Empty
			Else
				' Two Bit columns use this conversion pair. Retencao_PD and
				' ContabilizaPagadora_CapEmp both read and write text through GetBooleanAsString
				' and SetBooleanAsString.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Retencao_PD)
			Else
				Me.Retencao_PD = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodProvDesc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodProvDesc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodProvDesc)
			Else
				Me.CodProvDesc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProc)
			Else
				Me.NumProc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cod_pes As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_pes)
			Else
				Me.Cod_pes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nome_pes As String
		Get
			If Me.IsColumnNull(ColumnNames.Nome_pes) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Nome_pes)
			Else
				Me.Nome_pes = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Reintegrado As String
		Get
			If Me.IsColumnNull(ColumnNames.Reintegrado) Then
				Return String.Empty
			Else
				' Byte text form. The setter converts with SetByteAsString before assigning the
				' Byte property.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Reintegrado)
			Else
				' The value is assigned through the overridable Reintegrado property after
				' conversion.
				Me.Reintegrado = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo)
			Else
				Me.Tipo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ord As String
		Get
			If Me.IsColumnNull(ColumnNames.Ord) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, ColumnNames.Ord))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ord)
			Else
				Me.Ord = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescCap As String
		Get
			If Me.IsColumnNull(ColumnNames.DescCap) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DescCap)
			Else
				Me.DescCap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPgto As String
		Get
			If Me.IsColumnNull(ColumnNames.DataPgto) Then
				Return String.Empty
			Else
				' Same null rule as the other s_ getters. A null DataPgto reads as String.Empty
				' rather than a formatted date.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataPgto)
			Else
				Me.DataPgto = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCapRH)
			Else
				Me.NumCapRH = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumResFer As String
		Get
			If Me.IsColumnNull(ColumnNames.NumResFer) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumResFer)
			Else
				Me.NumResFer = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAnoAqFerias As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAnoAqFerias) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAnoAqFerias)
			Else
				Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRetorno As String
		Get
			If Me.IsColumnNull(ColumnNames.DataRetorno) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataRetorno)
			Else
				Me.DataRetorno = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumReintegracao As String
		Get
			If Me.IsColumnNull(ColumnNames.NumReintegracao) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumReintegracao)
			Else
				Me.NumReintegracao = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataRescisao As String
		Get
			If Me.IsColumnNull(ColumnNames.DataRescisao) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataRescisao)
			Else
				Me.DataRescisao = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContabilizaPagadora_CapEmp As String
		Get
			If Me.IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
				Return String.Empty
			Else
				' Boolean text form from the base class. Only this column and Retencao_PD use it.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
			Else
				Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_RatRes As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_RatRes) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_RatRes)
			Else
				Me.Tipo_RatRes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Complementar_Res As String
		Get
			If Me.IsColumnNull(ColumnNames.Complementar_Res) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Complementar_Res)
			Else
				' Last s_ setter. Like the others, it stores null for both String.Empty and
				' Nothing.
				Me.Complementar_Res = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	#End Region  	
	
	#Region "Where Clause"
	''' <summary>
	''' Filter builder bound to one entity. Conditions go straight into that entity's Query as
	''' properties are read, not when a load runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' The entity passed here is held for the clause's whole life. Every condition added
		''' through this clause goes into that entity's Query under its QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Reading any TearOff property adds a new equality condition to the query every time
		''' it is read. Use it when one column needs more than one condition; the cached
		''' properties below add at most one per column until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' The tear-off object is created once and shared, so every property on it adds
				' to the same entity's query.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' Keeps the owning WhereClause so the getters can reach its private _entity. A
				' nested class may read private members of its containing class.
				Me._clause = clause
			End Sub

			Public ReadOnly Property Liquido() As WhereParameter
				Get
					' Every tear-off condition starts with the Equal operand and is registered
					' under the entity's QuerySource. Each read of this property adds a
					' further condition to the query.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
					' Registration happens inside the getter. Any evaluation of the property adds
					' a condition, including one made only to inspect the result, such as a
					' debugger watch.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					' The returned object is the one that was registered, so values set on it
					' afterwards change the registered condition.
					Return wp
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter
				Get
					' Column name, parameter definition and the Equal operand are fixed here. Any
					' value comes later from the caller through the returned object.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter
				Get
					' Built with Parameters.ObraLot, so the filter binds as VarChar of length 5,
					' like the insert parameter.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter
				Get
					' Equality on a DateTime column matches only the exact stored value, including
					' the time of day.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter
				Get
					' Equality against a floating-point column matches only an identical stored
					' value. A figure that differs in its last digits does not match.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter
				Get
					' Bit condition with the Equal operand. It matches only the single Boolean
					' value set on the returned parameter.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter
				Get
					' Text equality follows the database collation, including whether letter case
					' matters.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter
				Get
					' The TinyInt parameter definition is reused here, so the filter value binds
					' as TinyInt.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter
				Get
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter
				Get
					' Last tear-off. Every tear-off in this class builds its parameter from the
					' ColumnNames constant and the Parameters definition of the same column.
					Dim wp As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
					Return wp
				End Get
			End Property

			''' <summary>
			''' Set once by the constructor. It links tear-offs to the clause and, through it, to
			''' the entity.
			''' </summary>
			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Holds the first parameter created for this column and returns that same object on
		''' later reads, so setting its value twice changes one condition rather than adding
		''' two.
		''' </summary>
		Public ReadOnly Property Liquido() As WhereParameter
			Get
				' The first read goes through TearOff and so registers a condition. Later reads
				' return the cached object and leave the query untouched.
				If _Liquido_W Is Nothing Then
					' A condition added earlier through TearOff.Liquido is not stored here. The
					' cached property still registers its own condition on the first read.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As WhereParameter
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As WhereParameter
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As WhereParameter
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As WhereParameter
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As WhereParameter
			Get
				If _ObraLot_W Is Nothing Then
					' Same caching as every cached property. One shared TearOff instance creates
					' the parameter, and this field keeps it until WhereClauseReset.
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As WhereParameter
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As WhereParameter
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As WhereParameter
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As WhereParameter
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As WhereParameter
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As WhereParameter
			Get
				If _Valor_W Is Nothing Then
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As WhereParameter
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As WhereParameter
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As WhereParameter
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As WhereParameter
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As WhereParameter
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As WhereParameter
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As WhereParameter
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As WhereParameter
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As WhereParameter
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As WhereParameter
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As WhereParameter
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As WhereParameter
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As WhereParameter
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As WhereParameter
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As WhereParameter
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As WhereParameter
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As WhereParameter
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As WhereParameter
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As WhereParameter
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As WhereParameter
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As WhereParameter
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				' Last cached property. Each cached column needs its own _W field and a line in
				' WhereClauseReset.
				Return _Complementar_Res_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the cached Liquido property has not yet registered a condition since
		''' creation or the last reset.
		''' </summary>
		Private _Liquido_W As WhereParameter = Nothing
		Private _EmpresaLot_W As WhereParameter = Nothing
		Private _EmpresaContab_W As WhereParameter = Nothing
		Private _EmpresaPagamento_W As WhereParameter = Nothing
		Private _EmpresaProc_W As WhereParameter = Nothing
		Private _ObraLot_W As WhereParameter = Nothing
		Private _ObraContab_W As WhereParameter = Nothing
		Private _ObraPagamento_W As WhereParameter = Nothing
		Private _ObraProc_W As WhereParameter = Nothing
		Private _DataFolha_W As WhereParameter = Nothing
		Private _TipoFolha_W As WhereParameter = Nothing
		Private _Valor_W As WhereParameter = Nothing
		Private _Valor_Pag_W As WhereParameter = Nothing
		Private _CAP_W As WhereParameter = Nothing
		Private _Tipo_PD_W As WhereParameter = Nothing
		Private _Retencao_PD_W As WhereParameter = Nothing
		Private _CodProvDesc_W As WhereParameter = Nothing
		Private _NumProc_W As WhereParameter = Nothing
		Private _Cod_pes_W As WhereParameter = Nothing
		Private _Nome_pes_W As WhereParameter = Nothing
		Private _Reintegrado_W As WhereParameter = Nothing
		Private _Tipo_W As WhereParameter = Nothing
		Private _Ord_W As WhereParameter = Nothing
		Private _DescCap_W As WhereParameter = Nothing
		Private _DataPgto_W As WhereParameter = Nothing
		Private _NumCapRH_W As WhereParameter = Nothing
		Private _NumResFer_W As WhereParameter = Nothing
		Private _DataAnoAqFerias_W As WhereParameter = Nothing
		Private _DataRetorno_W As WhereParameter = Nothing
		Private _NumReintegracao_W As WhereParameter = Nothing
		Private _DataRescisao_W As WhereParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
		Private _Tipo_RatRes_W As WhereParameter = Nothing
		Private _Complementar_Res_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached parameters and flushing the query must happen together. If only
		''' the query were flushed, the cached properties would keep returning parameters the
		''' query no longer holds, and values set on them would have no effect. If only the
		''' cache were cleared, the old conditions would stay in the query.
		''' </summary>
		Public Sub WhereClauseReset()
			' Each cached field is cleared, so the next read of a cached property registers a
			' fresh condition in the emptied query.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Flushes every where condition on the entity's query, including ones added
			' through TearOff and not held in the cache above.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Typed as BusinessEntity, so the clause works only through Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first read of TearOff and kept afterwards. WhereClauseReset does not
		''' clear it, because it holds no conditions itself.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use and kept until the entity is discarded.
	''' Its cached parameters persist across loads until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on demand, so an entity that never filters never builds a WhereClause.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			
			' The same instance comes back on every read, which is what lets cached parameters
			' last across calls.
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Nothing until the first read of Where.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 

	#End Region 

	#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate builder bound to one entity, with the same caching and tear-off rules as
	''' WhereClause. Parameters go into the entity's Query as soon as a property is read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		''' <summary>
		''' Holds the entity whose Query receives every aggregate parameter created through this
		''' clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Each read of a TearOffAggregateParameter property adds a new aggregate parameter to
		''' the query. The cached properties below add one per column until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' One shared tear-off per clause, created on demand like the where tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				' Keeps the owning AggregateClause so the getters can reach its private _entity.
				Me._clause = clause
			End Sub

			Public ReadOnly Property Liquido() As AggregateParameter
				Get
					' No operand is passed here, unlike the where tear-offs. Only the column name
					' and the parameter definition go in.
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
					' AddAggregateParameter takes no QuerySource argument, unlike
					' AddWhereParemeter. The parameter is added to the entity's query as soon as
					' this getter runs.
					Me._clause._entity.Query.AddAggregateParameter(ap)
					' The object returned is the one that was registered, so settings made on it
					' afterwards apply to the query's entry.
					Return ap
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter
				Get
					' Uses the adDouble definition from Parameters.Valor, the same one used by
					' inserts and where conditions.
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					Return ap
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter
				Get
					Dim ap As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
					Me._clause._entity.Query.AddAggregateParameter(ap)
					' Last aggregate tear-off. Each one is built from the ColumnNames constant and
					' the Parameters definition of the same column.
					Return ap
				End Get
			End Property

			''' <summary>
			''' Set once by the constructor and used by every getter above to reach the entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region

		Public ReadOnly Property Liquido() As AggregateParameter
			Get
				If _Liquido_W Is Nothing Then
					' The first read registers an aggregate parameter through TearOff. Later reads
					' return the same object without adding another.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As AggregateParameter
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As AggregateParameter
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As AggregateParameter
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As AggregateParameter
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As AggregateParameter
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As AggregateParameter
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As AggregateParameter
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As AggregateParameter
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As AggregateParameter
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As AggregateParameter
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As AggregateParameter
			Get
				If _Valor_W Is Nothing Then
					' A cached aggregate registers once per column. A second aggregate on the same
					' column needs TearOff.Valor.
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As AggregateParameter
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As AggregateParameter
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As AggregateParameter
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As AggregateParameter
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As AggregateParameter
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As AggregateParameter
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As AggregateParameter
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As AggregateParameter
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As AggregateParameter
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As AggregateParameter
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As AggregateParameter
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As AggregateParameter
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As AggregateParameter
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As AggregateParameter
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As AggregateParameter
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As AggregateParameter
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As AggregateParameter
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As AggregateParameter
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As AggregateParameter
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				' Last cached aggregate property. Each one needs its own field and a line in
				' AggregateClauseReset.
				Return _Complementar_Res_W
			End Get
		End Property

		''' <summary>
		''' These fields hold aggregate parameters despite the _W suffix shared with the where
		''' clause.
		''' </summary>
		Private _Liquido_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field stays Nothing until its cached property is first read.
		''' </summary>
		Private _EmpresaLot_W As AggregateParameter = Nothing
		Private _EmpresaContab_W As AggregateParameter = Nothing
		Private _EmpresaPagamento_W As AggregateParameter = Nothing
		Private _EmpresaProc_W As AggregateParameter = Nothing
		Private _ObraLot_W As AggregateParameter = Nothing
		Private _ObraContab_W As AggregateParameter = Nothing
		Private _ObraPagamento_W As AggregateParameter = Nothing
		Private _ObraProc_W As AggregateParameter = Nothing
		Private _DataFolha_W As AggregateParameter = Nothing
		Private _TipoFolha_W As AggregateParameter = Nothing
		Private _Valor_W As AggregateParameter = Nothing
		Private _Valor_Pag_W As AggregateParameter = Nothing
		Private _CAP_W As AggregateParameter = Nothing
		Private _Tipo_PD_W As AggregateParameter = Nothing
		Private _Retencao_PD_W As AggregateParameter = Nothing
		Private _CodProvDesc_W As AggregateParameter = Nothing
		Private _NumProc_W As AggregateParameter = Nothing
		Private _Cod_pes_W As AggregateParameter = Nothing
		Private _Nome_pes_W As AggregateParameter = Nothing
		Private _Reintegrado_W As AggregateParameter = Nothing
		Private _Tipo_W As AggregateParameter = Nothing
		Private _Ord_W As AggregateParameter = Nothing
		Private _DescCap_W As AggregateParameter = Nothing
		Private _DataPgto_W As AggregateParameter = Nothing
		Private _NumCapRH_W As AggregateParameter = Nothing
		Private _NumResFer_W As AggregateParameter = Nothing
		Private _DataAnoAqFerias_W As AggregateParameter = Nothing
		Private _DataRetorno_W As AggregateParameter = Nothing
		Private _NumReintegracao_W As AggregateParameter = Nothing
		Private _DataRescisao_W As AggregateParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
		Private _Tipo_RatRes_W As AggregateParameter = Nothing
		Private _Complementar_Res_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregate parameters together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			' Each cached field is cleared, so the next read of a cached aggregate property
			' registers a new parameter.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Flushes every aggregate parameter on the query, including ones added through TearOff
			' and not held in the fields above.
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		''' <summary>
		''' Typed as BusinessEntity, so only Query is used from it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on demand and kept across resets, since it holds no parameters itself.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use, with cached parameters that
	''' persist until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on demand, so an entity that never aggregates never builds an
			' AggregateClause.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			' The same instance comes back on every read, so its cached parameters last until
			' AggregateClauseReset.
			Return _aggregateClause
		End Get
	End Property	

	''' <summary>
	''' Nothing until the first read of Aggregate.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Main GetInsertCommand"
	''' <summary>
	''' Builds a text INSERT into QuerySource that covers every column in CreateParameters
	''' order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command is built on every call, so parameter lists never build up across saves.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbCmdNames As StringBuilder = New StringBuilder()
		Dim sbCmdValues As StringBuilder = New StringBuilder()
		
		' Plain text command. The statement is assembled below rather than named as a stored
		' procedure.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		
		' Must run before the loop. The loop reads the names back from cmd.Parameters, and with an
		' empty collection both lists would be empty.
		CreateParameters(cmd)
		
		' The INSERT uses positional "?" markers, so a value binds by position, not by name.
		' Column names and markers come from this same loop over cmd.Parameters, which keeps
		' the two lists the same length and in the same order as CreateParameters appended
		' them.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Brackets quote each name, so a column name that is also a reserved word still
			' parses.
			sbCmdNames.Append("[")
			' The column name is the parameter name with "@" removed. Every name in the
			' Parameters class must therefore be "@" plus the exact column name, or the INSERT
			' names a column that does not exist.
			sbCmdNames.Append(param.Name.Replace("@", ""))
			sbCmdNames.Append("],")
			' One marker per parameter. With all 34 parameters the values list holds 34 markers
			' and 33 commas once trimmed.
			sbCmdValues.Append("?,")	
		Next

		' ToString(0, Length - 1) trims the trailing comma from each list. With two parameters
		' the text would be "[Liquido],[EmpresaLot]" and "?,?". If CreateParameters appended
		' nothing, Length - 1 would be -1 and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbCmdNames.ToString(0, sbCmdNames.Length - 1), sbCmdValues.ToString(0, sbCmdValues.Length - 1))
		
		' The command is returned without values. Only the text and the parameter definitions are
		' set here.
		Return cmd
		
	End Function	
	
	#End Region

	#Region "Main GetUpdateCommand"
	''' <summary>
	''' Gets the same command type and parameter list as GetInsertCommand, so both statements see
	''' the same 34 columns in the same order. Only the statement text differs.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		' Parameters must be appended before GetSQLUpdate reads cmd.Parameters, or the text would
		' be built from an empty collection.
		CreateParameters(cmd) 
		' The update text is built by the base class from the same 34 parameters used for
		' INSERT.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)  
		
		' Returned with text and parameter definitions only. Values are not set in this method.
		Return cmd 
		
	End Function	
	
	#End Region	
	
	#Region "Main GetDeleteCommand"
	''' <summary>
	''' Unlike the insert and update builders, this method does not call CreateParameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlCmd As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' Text command, like the insert and update commands. Its text is the declaration text plus
		' one DELETE statement.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		' The declaration text from CriaDeclaracaoParametros is placed first, and the DELETE
		' statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE text comes from the base class's primary-key clause; the table name is the
		' view name set in the constructor.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		' The table name in the DELETE is bracketed, as in the INSERT.
		Return cmd
		
	End Function	
	
	#End Region		

	#Region "CreateParameters"
	''' <summary>
	''' The append order here fixes the column order of the INSERT and the order of its
	''' positional placeholders. Every command built by this class gets all 34 parameters, so
	''' the INSERT always lists every column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Liquido is appended first, so it is the first column name and the first "?" in the
		' INSERT.
		cmd.Parameters.Append(Parameters.Liquido)
		cmd.Parameters.Append(Parameters.EmpresaLot)
		cmd.Parameters.Append(Parameters.EmpresaContab)
		cmd.Parameters.Append(Parameters.EmpresaPagamento)
		cmd.Parameters.Append(Parameters.EmpresaProc)
		cmd.Parameters.Append(Parameters.ObraLot)
		cmd.Parameters.Append(Parameters.ObraContab)
		cmd.Parameters.Append(Parameters.ObraPagamento)
		cmd.Parameters.Append(Parameters.ObraProc)
		cmd.Parameters.Append(Parameters.DataFolha)
		cmd.Parameters.Append(Parameters.TipoFolha)
		' Valor and Valor_Pag take the twelfth and thirteenth positions. Changing their order here
		' changes which value each INSERT marker receives.
		cmd.Parameters.Append(Parameters.Valor)
		cmd.Parameters.Append(Parameters.Valor_Pag)
		cmd.Parameters.Append(Parameters.CAP)
		cmd.Parameters.Append(Parameters.Tipo_PD)
		cmd.Parameters.Append(Parameters.Retencao_PD)
		cmd.Parameters.Append(Parameters.CodProvDesc)
		cmd.Parameters.Append(Parameters.NumProc)
		cmd.Parameters.Append(Parameters.Cod_pes)
		cmd.Parameters.Append(Parameters.Nome_pes)
		cmd.Parameters.Append(Parameters.Reintegrado)
		cmd.Parameters.Append(Parameters.Tipo)
		cmd.Parameters.Append(Parameters.Ord)
		cmd.Parameters.Append(Parameters.DescCap)
		cmd.Parameters.Append(Parameters.DataPgto)
		cmd.Parameters.Append(Parameters.NumCapRH)
		cmd.Parameters.Append(Parameters.NumResFer)
		cmd.Parameters.Append(Parameters.DataAnoAqFerias)
		cmd.Parameters.Append(Parameters.DataRetorno)
		cmd.Parameters.Append(Parameters.NumReintegracao)
		cmd.Parameters.Append(Parameters.DataRescisao)
		cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
		cmd.Parameters.Append(Parameters.Tipo_RatRes)
		' The last append. If a call were dropped from this sequence, GetInsertCommand and
		' GetUpdateCommand would lose that column without any error from this class.
		cmd.Parameters.Append(Parameters.Complementar_Res)
	End Sub
	#End Region	
	   
	#Region "IIndex"
	''' <summary>
	''' Positions the cursor by zero-based row index and hides the base Item. It always starts
	''' from Rewind, so each call costs Index steps regardless of where the cursor was.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		
		' An Index at or past RowCount makes RowCount - 1 moves from the first row, leaving
		' the cursor on the last row. With RowCount 5 and Index 9 that is four MoveNext
		' calls.
		' With no rows and Index 0 it only rewinds.
		If Index >= MyBase.RowCount Then
			' Rewind runs first in every branch, so the final position never depends on where the
			' cursor was before the call.
			MyBase.Rewind()
			' With RowCount 1 the bound is -1, the loop does not run, and the cursor stays on the
			' only row.
			For i As Integer = 0 To MyBase.RowCount - 2 
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes both land on the first row.
			MyBase.Rewind()
		Else
			' Reached only when 0 < Index < RowCount, so every MoveNext below lands on an existing
			' row.
			MyBase.Rewind()
			' Index moves from the first row. With Index 2 that is two MoveNext calls, ending
			' on the third row.
			For i As Integer = 0 To Index - 1 
				' With Index 1 this makes one MoveNext call and ends on the second row.
				MyBase.MoveNext()
			Next
		End If
		
	End Sub
	#End Region	
	
	#Region "Validando Inserts"
	
	''' <summary>
	''' Single entry point for validation used by AddNew, Insert and Alter. The bare Throw
	''' rethrows with the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		' When validation passes, Return leaves normally and no exception is raised.
		Try
			' The only validation step this method runs.
			ValidaDadosNotNull(objVwContab_CalculoLiquidoInfo)
			Return
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Checks the required fields of an Info object and throws ExceptionValoresInvalidos
	''' listing the ones that are missing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		' Collects missing names as a comma-terminated list. An empty string afterwards means
		' every check passed.
		Dim colunasNull As String = ""
		Try
			' DataFolha counts as missing when it equals this literal; TipoFolha and Tipo
			' count as missing only when Nothing, so an empty string passes. Only these three
			' columns are checked.
			If objVwContab_CalculoLiquidoInfo.DataFolha = "#12:00:00 AM#" Then colunasNull = colunasNull + "DataFolha,"
		                    
			' Only Nothing fails this test. Whitespace and empty strings are accepted as present.
			If objVwContab_CalculoLiquidoInfo.TipoFolha Is Nothing Then colunasNull = colunasNull + "TipoFolha,"
		                    
			' Checked last, so "Tipo," is always the last name in the list when present.
			If objVwContab_CalculoLiquidoInfo.Tipo Is Nothing Then colunasNull = colunasNull + "Tipo,"
		                    
			' Every missing name is collected before anything is thrown, so one exception
			' reports them all. With TipoFolha and Tipo missing, the text is "TipoFolha,Tipo,"
			' including the trailing comma.
			If colunasNull <> "" Then
				' The first constructor argument is an empty string and the second is the
				' collected list. The exception is caught by the Catch below and rethrown
				' unchanged.
				Throw New ExceptionValoresInvalidos("", colunasNull)
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region	
	
	#Region "Demais Métodos" 
	''' <summary>
	''' Fills the current row, new or found by key, from an Info object. It only changes the
	''' loaded rows; it does not write to the database.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		' Any failure from validation, the search or an assignment leaves through the bare Throw
		' below, with rows already changed left as they are.
		Try
			' Validation runs before any row is added or moved to, so a rejected Info leaves
			' the loaded rows and cursor untouched.
			ValidaDados(objVwContab_CalculoLiquidoInfo)
			
			' When rows are already loaded, a row with the same primary key is reused and
			' overwritten in place. A new row is added only when the key is not found (EOF),
			' or when nothing is loaded.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. Whether the key matched is read back from
				' DefaultView.EOF.
				MyBase.FindByPrimaryKey(objVwContab_CalculoLiquidoInfo)
				
				' After a miss the cursor sits past the last row, so a new row is added and
				' becomes current. Every assignment below then targets that row.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is added straight
				' away.
				MyBase.AddNew()
			End If
			
			' Liquido, DataFolha, TipoFolha, Cod_pes, Reintegrado, Tipo, Ord, NumCapRH,
			' NumResFer and ContabilizaPagadora_CapEmp are copied without a null check. Every
			' other column copies null from the Info as a null column here.
			Liquido = objVwContab_CalculoLiquidoInfo.Liquido
		            
			' Null is tested through the Info's own IsColumnNull and ColumnNames, and that same
			' name goes to this entity's SetColumnNull. Both sides must therefore use the same
			' column name.
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaLot) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaLot)
			Else
				' Assignments go through the overridable typed properties, so overrides in a
				' derived class also apply here.
				EmpresaLot = objVwContab_CalculoLiquidoInfo.EmpresaLot
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaContab) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaContab)
			Else
				EmpresaContab = objVwContab_CalculoLiquidoInfo.EmpresaContab
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaPagamento) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaPagamento)
			Else
				EmpresaPagamento = objVwContab_CalculoLiquidoInfo.EmpresaPagamento
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaProc) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.EmpresaProc)
			Else
				EmpresaProc = objVwContab_CalculoLiquidoInfo.EmpresaProc
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraLot) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraLot)
			Else
				ObraLot = objVwContab_CalculoLiquidoInfo.ObraLot
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraContab) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraContab)
			Else
				ObraContab = objVwContab_CalculoLiquidoInfo.ObraContab
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraPagamento) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraPagamento)
			Else
				ObraPagamento = objVwContab_CalculoLiquidoInfo.ObraPagamento
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraProc) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.ObraProc)
			Else
				ObraProc = objVwContab_CalculoLiquidoInfo.ObraProc
			End If
			
			' DataFolha is copied as it is. ValidaDados compared it against the literal before any
			' row was touched.
			DataFolha = objVwContab_CalculoLiquidoInfo.DataFolha
		            
			' TipoFolha cannot be Nothing here, because ValidaDados already rejected that case. An
			' empty string is still copied.
			TipoFolha = objVwContab_CalculoLiquidoInfo.TipoFolha
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Valor) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Valor)
			Else
				Valor = objVwContab_CalculoLiquidoInfo.Valor
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Valor_Pag) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Valor_Pag)
			Else
				Valor_Pag = objVwContab_CalculoLiquidoInfo.Valor_Pag
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.CAP) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.CAP)
			Else
				CAP = objVwContab_CalculoLiquidoInfo.CAP
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Tipo_PD) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Tipo_PD)
			Else
				Tipo_PD = objVwContab_CalculoLiquidoInfo.Tipo_PD
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Retencao_PD) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Retencao_PD)
			Else
				Retencao_PD = objVwContab_CalculoLiquidoInfo.Retencao_PD
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.CodProvDesc) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.CodProvDesc)
			Else
				CodProvDesc = objVwContab_CalculoLiquidoInfo.CodProvDesc
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.NumProc) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.NumProc)
			Else
				NumProc = objVwContab_CalculoLiquidoInfo.NumProc
			End If
			
			' Cod_pes is copied even when the Info holds it null, through the typed setter with no
			' null test.
			Cod_pes = objVwContab_CalculoLiquidoInfo.Cod_pes
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Nome_pes) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Nome_pes)
			Else
				Nome_pes = objVwContab_CalculoLiquidoInfo.Nome_pes
			End If
			
			' Copied into the Byte property with no null test.
			Reintegrado = objVwContab_CalculoLiquidoInfo.Reintegrado
		            
			' Cannot be Nothing here for the same reason as TipoFolha: ValidaDados rejected it
			' earlier.
			Tipo = objVwContab_CalculoLiquidoInfo.Tipo
		            
			Ord = objVwContab_CalculoLiquidoInfo.Ord
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DescCap) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DescCap)
			Else
				DescCap = objVwContab_CalculoLiquidoInfo.DescCap
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataPgto) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataPgto)
			Else
				DataPgto = objVwContab_CalculoLiquidoInfo.DataPgto
			End If
			
			' NumCapRH and NumResFer, just below, are copied without a null test.
			NumCapRH = objVwContab_CalculoLiquidoInfo.NumCapRH
		            
			NumResFer = objVwContab_CalculoLiquidoInfo.NumResFer
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataAnoAqFerias) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataAnoAqFerias)
			Else
				DataAnoAqFerias = objVwContab_CalculoLiquidoInfo.DataAnoAqFerias
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataRetorno) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataRetorno)
			Else
				DataRetorno = objVwContab_CalculoLiquidoInfo.DataRetorno
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.NumReintegracao) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.NumReintegracao)
			Else
				NumReintegracao = objVwContab_CalculoLiquidoInfo.NumReintegracao
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataRescisao) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.DataRescisao)
			Else
				DataRescisao = objVwContab_CalculoLiquidoInfo.DataRescisao
			End If
			
			' Boolean copied without a null test. The other Bit column, Retencao_PD, is null-aware
			' above.
			ContabilizaPagadora_CapEmp = objVwContab_CalculoLiquidoInfo.ContabilizaPagadora_CapEmp
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Tipo_RatRes) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Tipo_RatRes)
			Else
				Tipo_RatRes = objVwContab_CalculoLiquidoInfo.Tipo_RatRes
			End If
		            
			If objVwContab_CalculoLiquidoInfo.IsColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Complementar_Res) Then
				MyBase.SetColumnNull(objVwContab_CalculoLiquidoInfo.ColumnNames.Complementar_Res)
			Else
				Complementar_Res = objVwContab_CalculoLiquidoInfo.Complementar_Res
			End If
			
			' By this point every one of the 34 columns has been assigned or set null on the
			' current row.
			Return
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates before handing the Info to the base insert, so an Info missing DataFolha,
	''' TipoFolha or Tipo never reaches the base class.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		' Validation comes first, so a rejected Info raises ExceptionValoresInvalidos before the
		' base insert runs.
		Try
			ValidaDados(objVwContab_CalculoLiquidoInfo)
			' The base Insert receives the Info itself. Mapping it into the command from
			' GetInsertCommand is the base class's work.
			MyBase.Insert(objVwContab_CalculoLiquidoInfo)
			Return
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Same validation as Insert, run before the base update.
	''' </summary>
	Public Sub Alter(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		Try
			ValidaDados(objVwContab_CalculoLiquidoInfo)
			' Same order as Insert: validate first, then hand the unchanged Info to the base
			' Alter.
			MyBase.Alter(objVwContab_CalculoLiquidoInfo)
			Return
		Catch ex As Exception
			Throw
		End Try
	End Sub	
	
	Public Overloads Sub Delete()
		' With no current row, GetInfoData returns an Info in its constructor state, and that Info
		' is passed on to the Info overload.
		Try
			' Delegates with a snapshot of the current row, read by GetInfoData.
			Dim objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo = GetInfoData()
			' Calls this class's Info overload rather than the base Delete, so the matching loaded
			' row is also removed locally.
			Delete(objVwContab_CalculoLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Delete(ByVal objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo)
		Dim objVwContab_CalculoLiquido As VwContab_CalculoLiquido = New VwContab_CalculoLiquido()
		Try
			' The base delete runs first. The block below only removes the matching row from
			' the loaded set when there is one.
			MyBase.Delete(objVwContab_CalculoLiquidoInfo)
			
			' Skipped when nothing is loaded. The database delete has already run either way.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter before FindByPrimaryKey moves the
				' cursor. Keep this call paired with RestaurarPosicaoFiltro below.
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim objEntityDelete As VwContab_CalculoLiquidoInfo = objVwContab_CalculoLiquidoInfo
				' Searches the loaded rows using the same Info that was passed to the base delete.
				MyBase.FindByPrimaryKey(objEntityDelete)
				
				' EOF after the search means no loaded row matched, and nothing is removed
				' locally.
				If Not (DefaultView.EOF) Then 
					' adAffectCurrent limits the removal to the row FindByPrimaryKey left current.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepts the removal for the current row in the loaded set; the database
					' delete already ran through MyBase.Delete.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				
				' Runs whether or not a row was removed, putting back the cursor position and
				' filter saved by ArmazenarPosicaoEFiltro.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the current row into a new Info object, the reverse of AddNew(Info).
	''' </summary>
	Public Function GetInfoData() As VwContab_CalculoLiquidoInfo
		
		' A new Info is created on every call. Changes made to it reach the entity only when it is
		' passed back through AddNew, Insert or Alter.
		Dim objVwContab_CalculoLiquidoInfo As VwContab_CalculoLiquidoInfo = New VwContab_CalculoLiquidoInfo()
		' Copying is skipped when EOF or BOF is true, which in ADODB means the set has no
		' current row. Then an Info in its constructor state is returned.
		If (Not (DefaultView.EOF) AndAlso Not (DefaultView.BOF)) Then
			
			' Liquido, DataFolha, TipoFolha, Cod_pes, Reintegrado, Tipo, Ord, NumCapRH,
			' NumResFer and ContabilizaPagadora_CapEmp are read without a null check, matching
			' the columns AddNew copies unconditionally.
			objVwContab_CalculoLiquidoInfo.Liquido = Me.Liquido
			
			' Nullable columns that are null in the row are not assigned on the Info, so it
			' keeps whatever value its constructor gave.
			If Not IsColumnNull("EmpresaLot") Then
				' IsColumnNull here takes string literals rather than ColumnNames constants, so a
				' column rename has to update these literals too.
				objVwContab_CalculoLiquidoInfo.EmpresaLot = Me.EmpresaLot
			End If
			            
			If Not IsColumnNull("EmpresaContab") Then
				objVwContab_CalculoLiquidoInfo.EmpresaContab = Me.EmpresaContab
			End If
			            
			If Not IsColumnNull("EmpresaPagamento") Then
				objVwContab_CalculoLiquidoInfo.EmpresaPagamento = Me.EmpresaPagamento
			End If
			            
			If Not IsColumnNull("EmpresaProc") Then
				objVwContab_CalculoLiquidoInfo.EmpresaProc = Me.EmpresaProc
			End If
			            
			If Not IsColumnNull("ObraLot") Then
				objVwContab_CalculoLiquidoInfo.ObraLot = Me.ObraLot
			End If
			            
			If Not IsColumnNull("ObraContab") Then
				objVwContab_CalculoLiquidoInfo.ObraContab = Me.ObraContab
			End If
			            
			If Not IsColumnNull("ObraPagamento") Then
				objVwContab_CalculoLiquidoInfo.ObraPagamento = Me.ObraPagamento
			End If
			            
			If Not IsColumnNull("ObraProc") Then
				objVwContab_CalculoLiquidoInfo.ObraProc = Me.ObraProc
			End If
			            
			' Read through the typed getter with no IsColumnNull guard, so what a null DataFolha
			' yields is up to GetDateTime.
			objVwContab_CalculoLiquidoInfo.DataFolha = Me.DataFolha
			
			objVwContab_CalculoLiquidoInfo.TipoFolha = Me.TipoFolha
			
			If Not IsColumnNull("Valor") Then
				objVwContab_CalculoLiquidoInfo.Valor = Me.Valor
			End If
			            
			If Not IsColumnNull("Valor_Pag") Then
				objVwContab_CalculoLiquidoInfo.Valor_Pag = Me.Valor_Pag
			End If
			            
			If Not IsColumnNull("CAP") Then
				objVwContab_CalculoLiquidoInfo.CAP = Me.CAP
			End If
			            
			If Not IsColumnNull("Tipo_PD") Then
				objVwContab_CalculoLiquidoInfo.Tipo_PD = Me.Tipo_PD
			End If
			            
			If Not IsColumnNull("Retencao_PD") Then
				objVwContab_CalculoLiquidoInfo.Retencao_PD = Me.Retencao_PD
			End If
			            
			If Not IsColumnNull("CodProvDesc") Then
				objVwContab_CalculoLiquidoInfo.CodProvDesc = Me.CodProvDesc
			End If
			            
			If Not IsColumnNull("NumProc") Then
				objVwContab_CalculoLiquidoInfo.NumProc = Me.NumProc
			End If
			            
			' Like DataFolha, read with no null guard, so GetInteger decides the value for a null
			' column.
			objVwContab_CalculoLiquidoInfo.Cod_pes = Me.Cod_pes
			
			If Not IsColumnNull("Nome_pes") Then
				objVwContab_CalculoLiquidoInfo.Nome_pes = Me.Nome_pes
			End If
			            
			objVwContab_CalculoLiquidoInfo.Reintegrado = Me.Reintegrado
			
			objVwContab_CalculoLiquidoInfo.Tipo = Me.Tipo
			
			objVwContab_CalculoLiquidoInfo.Ord = Me.Ord
			
			If Not IsColumnNull("DescCap") Then
				objVwContab_CalculoLiquidoInfo.DescCap = Me.DescCap
			End If
			            
			If Not IsColumnNull("DataPgto") Then
				objVwContab_CalculoLiquidoInfo.DataPgto = Me.DataPgto
			End If
			            
			objVwContab_CalculoLiquidoInfo.NumCapRH = Me.NumCapRH
			
			objVwContab_CalculoLiquidoInfo.NumResFer = Me.NumResFer
			
			If Not IsColumnNull("DataAnoAqFerias") Then
				objVwContab_CalculoLiquidoInfo.DataAnoAqFerias = Me.DataAnoAqFerias
			End If
			            
			If Not IsColumnNull("DataRetorno") Then
				objVwContab_CalculoLiquidoInfo.DataRetorno = Me.DataRetorno
			End If
			            
			If Not IsColumnNull("NumReintegracao") Then
				objVwContab_CalculoLiquidoInfo.NumReintegracao = Me.NumReintegracao
			End If
			            
			If Not IsColumnNull("DataRescisao") Then
				objVwContab_CalculoLiquidoInfo.DataRescisao = Me.DataRescisao
			End If
			            
			objVwContab_CalculoLiquidoInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
			
			If Not IsColumnNull("Tipo_RatRes") Then
				objVwContab_CalculoLiquidoInfo.Tipo_RatRes = Me.Tipo_RatRes
			End If
			            
			If Not IsColumnNull("Complementar_Res") Then
				objVwContab_CalculoLiquidoInfo.Complementar_Res = Me.Complementar_Res
			End If
			            
		End If	
		
		' Returned even when no row was current, so the result alone does not tell the caller
		' whether any data was copied.
		Return objVwContab_CalculoLiquidoInfo
           
	End Function
	
	#End Region

End Class
