' Maps one table of 20 columns onto an ADODB-backed entity, with Num_papg as both key and
' identity. Typed properties read and write the current row through per-column Field slots, and
' the s_ properties wrap them as text, with a null column read as an empty string. Where,
' Aggregate and Joins build conditions that are registered on the base Query. The insert, update
' and delete commands are built from the parameter order fixed in CreateParameters. AddNew, Insert
' and Alter take an info object and check its required columns before touching anything; Delete
' works on the database first and then on the loaded rows, and GetInfoData copies the current row
' back out.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Abstract data-access base for the ProcessoArquivoPgtoGerado table. Every SQL statement here is
''' built from QuerySource. The column names, parameter names and join keys below must all spell the
''' same 20 columns. Num_papg is the single primary key and also the identity column.
''' </summary>
Public MustInherit Class _ProcessoArquivoPgtoGerado
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column. Each typed property passes its slot and its column name
		''' to GetField.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' VB runs the base SqlClientEntity constructor before this body, so QuerySource is still
		''' unset while that constructor runs.
		''' </summary>
		Public Sub New() 
			' QuerySource is the table name used by the loads, the insert and delete commands, and
			' the where and join builders. It must be set before any of them run, and changing it
			' redirects all of them at once.
			Me.QuerySource = "ProcessoArquivoPgtoGerado"
		End Sub

#Region "AddNew"
		''' <summary>
		''' Adds a blank row through the base class with nothing copied in. The Info overload
		''' further down fills a row from an info instead, and it calls MyBase.AddNew rather than
		''' this method.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

#End Region		
		
#Region "LoadAll"
	
		''' <summary>
		''' Loads every row of the table with no filter.
		''' </summary>
		Public Function LoadAll() As Boolean
		
			' LoadFromSql receives a bare SELECT with no WHERE, so the whole table is loaded. The
			' table name is written without brackets here, unlike in LoadByPrimaryKey and the
			' insert and delete commands.
			Dim parms As ListDictionary = Nothing
			' Passing Nothing for parms means no parameters are bound.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

#End Region

#Region "LoadByPrimaryKey"

		''' <summary>
		''' Loads the row whose Num_papg equals the argument and returns LoadFromSql's Boolean as it
		''' is.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_papg As Int32) As Boolean

			' The keys of this dictionary are ADODB Parameter objects from the Parameters factory,
			' and its values are what gets bound. The same dictionary feeds both the declaration
			' prefix and LoadFromSql.
			Dim parms As ListDictionary = New ListDictionary()
			Dim _WhereString As String = ""

			' Num_papg is the only key column, matching GetPrimaryKeyFields.
			parms.Add(_ProcessoArquivoPgtoGerado.Parameters.Num_papg, Num_papg)

			' The statement prefix is built from parms, so the key parameter must be added before
			' this call. The same parms object is then passed to LoadFromSql.
			Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
			' _WhereString is always empty here, so the text after WHERE comes only from
			' GetWherePrimaryKey.
			strSQL+="SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
			' The key condition text comes from the base class. GetPrimaryKeyFields below names
			' Num_papg as the single key column, which matches the one entry added to parms.
			strSQL += Me.GetWherePrimaryKey
			
			Return MyBase.LoadFromSql(strSQL, parms, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Static factory for one ADODB parameter per column, each named "@" plus the column name, with
	''' its SQL type and size. LoadByPrimaryKey, CreateParameters, the command builders and the
	''' where, aggregate and join builders all take their parameters from here, so a type or size
	''' change here reaches all of them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each access calls the factory again and returns its result; nothing is cached in this
		''' class. Size is 0 for fixed-width types. For VarChar it is the maximum length, for
		''' example 300 for the file name and location columns.
		''' </summary>
		Public Shared ReadOnly Property Num_papg() As UAUADODB.Parameter
			Get
				' Named "@" plus the column name. GetInsertCommand and AddJoinCondition strip the
				' "@" to recover the column name.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_papg", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_papg() As UAUADODB.Parameter
			Get
				' SmallInt matches the Short typed property, so the range is -32768 to 32767. The
				' same holds for NumParc_papg, BancoFornecedor_papg and NumeroBancoPgto_papg.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_papg", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_papg() As UAUADODB.Parameter
			Get
				' Size 5 is the smallest VarChar size in this class. The typed Obra_papg property
				' does no length check of its own, so this size is the only limit stated in this
				' class.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_papg", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_papg() As UAUADODB.Parameter
			Get
				' Int, matching the Integer typed property NumProc_papg. Num_papg and Num_pespix
				' use the same type.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_papg", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_papg", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NomeArquivoPgto_papg() As UAUADODB.Parameter
			Get
				' NomeArquivoPgto_papg, LocalArquivoPgto_papg and NomeArquivoBaixa_papg share size
				' 300, the largest in this class.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NomeArquivoPgto_papg", SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property LocalArquivoPgto_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LocalArquivoPgto_papg", SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property StatusArquivo_papg() As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte typed property StatusArquivo_papg, so both sides
				' have the same range of 0 to 255.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusArquivo_papg", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NossoNumero_papg() As UAUADODB.Parameter
			Get
				' Size 30. NossoNumero_papg is one of the strings that ValidaDadosNotNull requires
				' to be non-Nothing.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NossoNumero_papg", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property BancoFornecedor_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoFornecedor_papg", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AgenciaFornecedor_papg() As UAUADODB.Parameter
			Get
				' AgenciaFornecedor_papg (size 10) and ContaFornecedor_papg (size 20) are among
				' the columns that AddNew copies as null when the info reports them null.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AgenciaFornecedor_papg", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property ContaFornecedor_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaFornecedor_papg", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroBancoPgto_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBancoPgto_papg", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaCorrentePgto_papg() As UAUADODB.Parameter
			Get
				' Size 20, the same as ContaFornecedor_papg. ContaCorrentePgto_papg is required by
				' ValidaDadosNotNull, while ContaFornecedor_papg is treated as nullable.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaCorrentePgto_papg", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property ConvenioPgto_papg() As UAUADODB.Parameter
			Get
				' Size 25. ConvenioPgto_papg is also required by ValidaDadosNotNull.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConvenioPgto_papg", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property NomeArquivoBaixa_papg() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NomeArquivoBaixa_papg", SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property OcorrenciaPagamento_papg() As UAUADODB.Parameter
			Get
				' Size 50. OcorrenciaPagamento_papg is one of the nullable columns in AddNew and
				' GetInfoData.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OcorrenciaPagamento_papg", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_papg() As UAUADODB.Parameter
			Get
				' Size 8. UsrCad_papg is required by ValidaDadosNotNull.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_papg", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_papg() As UAUADODB.Parameter
			Get
				' DateTime with size 0, like the other fixed-width types. DataCad_papg is the one
				' column that ValidaDadosNotNull checks by value rather than against Nothing.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_papg", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_pespix() As UAUADODB.Parameter
			Get
				' Int. CreateParameters appends Num_pespix just before Num_papg, so it binds to
				' the last "?" inside the VALUES list of the insert.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_pespix", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region
		
#Region "Columns Names"

		''' <summary>
		''' Holds the COM wrapper created by ColumnNamesCOM. It is Nothing until that method's first
		''' call, then holds one instance for the life of this entity.
		''' </summary>
		Private ala As ProcessoArquivoPgtoGeradoColumnNames
		''' <summary>
		''' ComVisible(False) hides these constants from COM, which is why ColumnNamesCOM and the
		''' wrapper class below exist. The WhereClause and AggregateClause tear-offs take their
		''' column names from here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames
			''' <summary>
			''' The values must match the database column names exactly. The same names also appear
			''' as literals in the typed properties, the null checks and the join conditions, so
			''' renaming a column means changing all of them.
			''' </summary>
			Public Const Num_papg As String = "Num_papg"
			Public Const Empresa_papg As String = "Empresa_papg"
			Public Const Obra_papg As String = "Obra_papg"
			Public Const NumProc_papg As String = "NumProc_papg"
			Public Const NumParc_papg As String = "NumParc_papg"
			Public Const NomeArquivoPgto_papg As String = "NomeArquivoPgto_papg"
			Public Const LocalArquivoPgto_papg As String = "LocalArquivoPgto_papg"
			Public Const StatusArquivo_papg As String = "StatusArquivo_papg"
			Public Const NossoNumero_papg As String = "NossoNumero_papg"
			Public Const BancoFornecedor_papg As String = "BancoFornecedor_papg"
			Public Const AgenciaFornecedor_papg As String = "AgenciaFornecedor_papg"
			Public Const ContaFornecedor_papg As String = "ContaFornecedor_papg"
			Public Const NumeroBancoPgto_papg As String = "NumeroBancoPgto_papg"
			Public Const ContaCorrentePgto_papg As String = "ContaCorrentePgto_papg"
			Public Const ConvenioPgto_papg As String = "ConvenioPgto_papg"
			Public Const NomeArquivoBaixa_papg As String = "NomeArquivoBaixa_papg"
			Public Const OcorrenciaPagamento_papg As String = "OcorrenciaPagamento_papg"
			Public Const UsrCad_papg As String = "UsrCad_papg"
			Public Const DataCad_papg As String = "DataCad_papg"
			''' <summary>
			''' Num_pespix is the only column whose name lacks the _papg suffix. It is still listed
			''' and used exactly like the others.
			''' </summary>
			Public Const Num_pespix As String = "Num_pespix"
		End Class

		''' <summary>
		''' Created on the first call and reused afterwards. It exists for COM clients, since
		''' ColumnNames is not visible to COM and holds only constants.
		''' </summary>
		Public Function ColumnNamesCOM() As ProcessoArquivoPgtoGeradoColumnNames
			If ala Is Nothing Then
				ala = New ProcessoArquivoPgtoGeradoColumnNames()
			End If

			Return ala
		End Function

	''' <summary>
	''' COM-visible wrapper that exposes each ColumnNames constant as a read-only property.
	''' </summary>
	<ComClass()> _
	Public Class ProcessoArquivoPgtoGeradoColumnNames

			''' <summary>
			''' Each getter returns the matching ColumnNames constant, so COM clients see the same
			''' strings as .NET callers and the two lists cannot drift apart.
			''' </summary>
			Public ReadOnly Property Num_papg() As String
			Get
				Return ColumnNames.Num_papg
			End Get
			End Property
						
			Public ReadOnly Property Empresa_papg() As String
			Get
				Return ColumnNames.Empresa_papg
			End Get
			End Property
						
			Public ReadOnly Property Obra_papg() As String
			Get
				Return ColumnNames.Obra_papg
			End Get
			End Property
						
			Public ReadOnly Property NumProc_papg() As String
			Get
				Return ColumnNames.NumProc_papg
			End Get
			End Property
						
			Public ReadOnly Property NumParc_papg() As String
			Get
				Return ColumnNames.NumParc_papg
			End Get
			End Property
						
			Public ReadOnly Property NomeArquivoPgto_papg() As String
			Get
				Return ColumnNames.NomeArquivoPgto_papg
			End Get
			End Property
						
			Public ReadOnly Property LocalArquivoPgto_papg() As String
			Get
				Return ColumnNames.LocalArquivoPgto_papg
			End Get
			End Property
						
			Public ReadOnly Property StatusArquivo_papg() As String
			Get
				Return ColumnNames.StatusArquivo_papg
			End Get
			End Property
						
			Public ReadOnly Property NossoNumero_papg() As String
			Get
				Return ColumnNames.NossoNumero_papg
			End Get
			End Property
						
			Public ReadOnly Property BancoFornecedor_papg() As String
			Get
				Return ColumnNames.BancoFornecedor_papg
			End Get
			End Property
						
			Public ReadOnly Property AgenciaFornecedor_papg() As String
			Get
				Return ColumnNames.AgenciaFornecedor_papg
			End Get
			End Property
						
			Public ReadOnly Property ContaFornecedor_papg() As String
			Get
				Return ColumnNames.ContaFornecedor_papg
			End Get
			End Property
						
			Public ReadOnly Property NumeroBancoPgto_papg() As String
			Get
				Return ColumnNames.NumeroBancoPgto_papg
			End Get
			End Property
						
			Public ReadOnly Property ContaCorrentePgto_papg() As String
			Get
				Return ColumnNames.ContaCorrentePgto_papg
			End Get
			End Property
						
			Public ReadOnly Property ConvenioPgto_papg() As String
			Get
				Return ColumnNames.ConvenioPgto_papg
			End Get
			End Property
						
			Public ReadOnly Property NomeArquivoBaixa_papg() As String
			Get
				Return ColumnNames.NomeArquivoBaixa_papg
			End Get
			End Property
						
			Public ReadOnly Property OcorrenciaPagamento_papg() As String
			Get
				Return ColumnNames.OcorrenciaPagamento_papg
			End Get
			End Property
						
			Public ReadOnly Property UsrCad_papg() As String
			Get
				Return ColumnNames.UsrCad_papg
			End Get
			End Property
						
			Public ReadOnly Property DataCad_papg() As String
			Get
				Return ColumnNames.DataCad_papg
			End Get
			End Property
						
			Public ReadOnly Property Num_pespix() As String
			Get
				Return ColumnNames.Num_pespix
			End Get
			End Property
			
	End Class

#End Region	

#Region "Fields"
	''' <summary>
	''' Private holder of one ADODB Field reference per column, 20 in all. Each typed and string
	''' property passes its slot, together with the column name, to GetField. What GetField does
	''' with a slot that is still Nothing is left to the base class.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' All 20 slots start as Nothing, the default for a reference field.
		''' </summary>
		Private _Num_papg As UAUADODB.Field
		Private _Empresa_papg As UAUADODB.Field
		Private _Obra_papg As UAUADODB.Field
		Private _NumProc_papg As UAUADODB.Field
		Private _NumParc_papg As UAUADODB.Field
		Private _NomeArquivoPgto_papg As UAUADODB.Field
		Private _LocalArquivoPgto_papg As UAUADODB.Field
		Private _StatusArquivo_papg As UAUADODB.Field
		Private _NossoNumero_papg As UAUADODB.Field
		Private _BancoFornecedor_papg As UAUADODB.Field
		Private _AgenciaFornecedor_papg As UAUADODB.Field
		Private _ContaFornecedor_papg As UAUADODB.Field
		Private _NumeroBancoPgto_papg As UAUADODB.Field
		Private _ContaCorrentePgto_papg As UAUADODB.Field
		Private _ConvenioPgto_papg As UAUADODB.Field
		Private _NomeArquivoBaixa_papg As UAUADODB.Field
		Private _OcorrenciaPagamento_papg As UAUADODB.Field
		Private _UsrCad_papg As UAUADODB.Field
		Private _DataCad_papg As UAUADODB.Field
		Private _Num_pespix As UAUADODB.Field

		''' <summary>
		''' Plain pass-through to the backing slot with no checks. Every column below repeats this
		''' shape.
		''' </summary>
		Public Property Num_papg() As UAUADODB.Field
			Get
				Return _Num_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_papg = Value
			End Set
		End Property

		Public Property Empresa_papg() As UAUADODB.Field
			Get
				Return _Empresa_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_papg = Value
			End Set
		End Property

		Public Property Obra_papg() As UAUADODB.Field
			Get
				Return _Obra_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_papg = Value
			End Set
		End Property

		Public Property NumProc_papg() As UAUADODB.Field
			Get
				Return _NumProc_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_papg = Value
			End Set
		End Property

		Public Property NumParc_papg() As UAUADODB.Field
			Get
				Return _NumParc_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParc_papg = Value
			End Set
		End Property

		Public Property NomeArquivoPgto_papg() As UAUADODB.Field
			Get
				Return _NomeArquivoPgto_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NomeArquivoPgto_papg = Value
			End Set
		End Property

		Public Property LocalArquivoPgto_papg() As UAUADODB.Field
			Get
				Return _LocalArquivoPgto_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_LocalArquivoPgto_papg = Value
			End Set
		End Property

		Public Property StatusArquivo_papg() As UAUADODB.Field
			Get
				Return _StatusArquivo_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusArquivo_papg = Value
			End Set
		End Property

		Public Property NossoNumero_papg() As UAUADODB.Field
			Get
				Return _NossoNumero_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NossoNumero_papg = Value
			End Set
		End Property

		Public Property BancoFornecedor_papg() As UAUADODB.Field
			Get
				Return _BancoFornecedor_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_BancoFornecedor_papg = Value
			End Set
		End Property

		Public Property AgenciaFornecedor_papg() As UAUADODB.Field
			Get
				Return _AgenciaFornecedor_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AgenciaFornecedor_papg = Value
			End Set
		End Property

		Public Property ContaFornecedor_papg() As UAUADODB.Field
			Get
				Return _ContaFornecedor_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ContaFornecedor_papg = Value
			End Set
		End Property

		Public Property NumeroBancoPgto_papg() As UAUADODB.Field
			Get
				Return _NumeroBancoPgto_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumeroBancoPgto_papg = Value
			End Set
		End Property

		Public Property ContaCorrentePgto_papg() As UAUADODB.Field
			Get
				Return _ContaCorrentePgto_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ContaCorrentePgto_papg = Value
			End Set
		End Property

		Public Property ConvenioPgto_papg() As UAUADODB.Field
			Get
				Return _ConvenioPgto_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ConvenioPgto_papg = Value
			End Set
		End Property

		Public Property NomeArquivoBaixa_papg() As UAUADODB.Field
			Get
				Return _NomeArquivoBaixa_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NomeArquivoBaixa_papg = Value
			End Set
		End Property

		Public Property OcorrenciaPagamento_papg() As UAUADODB.Field
			Get
				Return _OcorrenciaPagamento_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_OcorrenciaPagamento_papg = Value
			End Set
		End Property

		Public Property UsrCad_papg() As UAUADODB.Field
			Get
				Return _UsrCad_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_papg = Value
			End Set
		End Property

		Public Property DataCad_papg() As UAUADODB.Field
			Get
				Return _DataCad_papg
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_papg = Value
			End Set
		End Property

		Public Property Num_pespix() As UAUADODB.Field
			Get
				Return _Num_pespix
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_pespix = Value
			End Set
		End Property

	End Class
#End Region

#Region "Properties"

		''' <summary>
		''' Typed accessors read and write the current row. Num_papg is the identity, so a value set
		''' here is not sent on insert, because GetInsertCommand leaves it out.
		''' </summary>
		Public Overridable Property Num_papg() As Integer
			Get
				' GetInteger turns the Field's value into an Integer. s_Num_papg checks
				' IsColumnNull before converting, while code that reads this property directly on
				' a null column gets whatever GetInteger yields for null.
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_papg, "Num_papg"))
			End Get
			Set(ByVal Value As Integer)
				' The setter passes the same slot and name as the getter, so both always address
				' one column.
				MyBase.SetInteger(MyBase.GetField(fields.Num_papg, "Num_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' Short, matching the SmallInt parameter. AddNew always assigns Empresa_papg and
		''' GetInfoData always copies it, with no null check in either.
		''' </summary>
		Public Overridable Property Empresa_papg() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_papg, "Empresa_papg"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_papg, "Empresa_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' Strings pass through GetString and SetString unchanged by this class. No trimming or
		''' length check happens here before the VarChar parameter receives the value.
		''' </summary>
		Public Overridable Property Obra_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_papg, "Obra_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_papg, "Obra_papg"), Value)
			End Set
		End Property

		Public Overridable Property NumProc_papg() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_papg, "NumProc_papg"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumProc_papg, "NumProc_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' NumParc_papg is a Short like Empresa_papg and, like it, is always assigned in AddNew.
		''' </summary>
		Public Overridable Property NumParc_papg() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumParc_papg, "NumParc_papg"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.NumParc_papg, "NumParc_papg"), Value)
			End Set
		End Property

		Public Overridable Property NomeArquivoPgto_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NomeArquivoPgto_papg, "NomeArquivoPgto_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NomeArquivoPgto_papg, "NomeArquivoPgto_papg"), Value)
			End Set
		End Property

		Public Overridable Property LocalArquivoPgto_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.LocalArquivoPgto_papg, "LocalArquivoPgto_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.LocalArquivoPgto_papg, "LocalArquivoPgto_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte, paired with the TinyInt parameter, so any value the property accepts also fits the
		''' column type.
		''' </summary>
		Public Overridable Property StatusArquivo_papg() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.StatusArquivo_papg, "StatusArquivo_papg"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.StatusArquivo_papg, "StatusArquivo_papg"), Value)
			End Set
		End Property

		Public Overridable Property NossoNumero_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NossoNumero_papg, "NossoNumero_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NossoNumero_papg, "NossoNumero_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' BancoFornecedor_papg is a Short but is nullable in AddNew and GetInfoData, so a reader
		''' should test IsColumnNull("BancoFornecedor_papg") before relying on this value.
		''' </summary>
		Public Overridable Property BancoFornecedor_papg() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.BancoFornecedor_papg, "BancoFornecedor_papg"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.BancoFornecedor_papg, "BancoFornecedor_papg"), Value)
			End Set
		End Property

		Public Overridable Property AgenciaFornecedor_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.AgenciaFornecedor_papg, "AgenciaFornecedor_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.AgenciaFornecedor_papg, "AgenciaFornecedor_papg"), Value)
			End Set
		End Property

		Public Overridable Property ContaFornecedor_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ContaFornecedor_papg, "ContaFornecedor_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ContaFornecedor_papg, "ContaFornecedor_papg"), Value)
			End Set
		End Property

		Public Overridable Property NumeroBancoPgto_papg() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumeroBancoPgto_papg, "NumeroBancoPgto_papg"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.NumeroBancoPgto_papg, "NumeroBancoPgto_papg"), Value)
			End Set
		End Property

		Public Overridable Property ContaCorrentePgto_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ContaCorrentePgto_papg, "ContaCorrentePgto_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ContaCorrentePgto_papg, "ContaCorrentePgto_papg"), Value)
			End Set
		End Property

		Public Overridable Property ConvenioPgto_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ConvenioPgto_papg, "ConvenioPgto_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ConvenioPgto_papg, "ConvenioPgto_papg"), Value)
			End Set
		End Property

		Public Overridable Property NomeArquivoBaixa_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.NomeArquivoBaixa_papg, "NomeArquivoBaixa_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NomeArquivoBaixa_papg, "NomeArquivoBaixa_papg"), Value)
			End Set
		End Property

		Public Overridable Property OcorrenciaPagamento_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.OcorrenciaPagamento_papg, "OcorrenciaPagamento_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.OcorrenciaPagamento_papg, "OcorrenciaPagamento_papg"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_papg() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_papg, "UsrCad_papg"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_papg, "UsrCad_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime. GetInfoData copies it without a null check, and AddNew always assigns it after
		''' the required-column check has run.
		''' </summary>
		Public Overridable Property DataCad_papg() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_papg, "DataCad_papg"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_papg, "DataCad_papg"), Value)
			End Set
		End Property

		''' <summary>
		''' Integer like Num_papg, but nullable: AddNew may set it null, and GetInfoData copies it
		''' only when IsColumnNull is false.
		''' </summary>
		Public Overridable Property Num_pespix() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_pespix, "Num_pespix"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_pespix, "Num_pespix"), Value)
			End Set
		End Property

#End Region

#Region "String Properties"

		''' <summary>
		''' The string accessors map a null column to String.Empty and String.Empty back to null, so
		''' an empty string cannot be stored through them. Any other text is converted by the base
		''' class's SetIntegerAsString and its sibling methods before it is assigned through the
		''' typed property.
		''' </summary>
		Public Overridable Property s_Num_papg() As String
			Get
				If Me.IsColumnNull("Num_papg") Then
					Return String.Empty
				Else
					' This line is reached only when the column holds a value, so
					' GetIntegerAsString is never asked to format a null.
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_papg, "Num_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				' In Visual Basic, = treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null.
				If String.Empty = Value Then
					Me.SetColumnNull("Num_papg")
				Else
					' SetIntegerAsString turns the text into an Integer, and the typed setter
					' writes it. Example: "15" stores 15, while "" or Nothing takes the branch
					' above and sets the column null instead.
					Me.Num_papg = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_papg() As String
			Get
				If Me.IsColumnNull("Empresa_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_papg, "Empresa_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Empresa_papg")
				Else
					Me.Empresa_papg = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_papg() As String
			Get
				If Me.IsColumnNull("Obra_papg") Then
					' Because null reads back as String.Empty, s_Obra_papg returns the same text
					' for a null column and for an empty string stored through the typed Obra_papg
					' property. IsColumnNull tells the two apart.
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_papg, "Obra_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Obra_papg")
				Else
					Me.Obra_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProc_papg() As String
			Get
				If Me.IsColumnNull("NumProc_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_papg, "NumProc_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumProc_papg")
				Else
					Me.NumProc_papg = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParc_papg() As String
			Get
				If Me.IsColumnNull("NumParc_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_papg, "NumParc_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumParc_papg")
				Else
					' The same round trip for a Short: "7" becomes 7 through SetShortAsString
					' before NumParc_papg is written.
					Me.NumParc_papg = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NomeArquivoPgto_papg() As String
			Get
				If Me.IsColumnNull("NomeArquivoPgto_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeArquivoPgto_papg, "NomeArquivoPgto_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NomeArquivoPgto_papg")
				Else
					Me.NomeArquivoPgto_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_LocalArquivoPgto_papg() As String
			Get
				If Me.IsColumnNull("LocalArquivoPgto_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.LocalArquivoPgto_papg, "LocalArquivoPgto_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("LocalArquivoPgto_papg")
				Else
					Me.LocalArquivoPgto_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_StatusArquivo_papg() As String
			Get
				If Me.IsColumnNull("StatusArquivo_papg") Then
					Return String.Empty
				Else
					' Example: a stored StatusArquivo_papg of 3 comes back as the text
					' GetByteAsString makes of 3, and a null comes back as String.Empty from the
					' branch above.
					Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusArquivo_papg, "StatusArquivo_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("StatusArquivo_papg")
				Else
					' SetByteAsString returns a Byte, so whatever it hands to the typed setter is
					' already within 0 to 255.
					Me.StatusArquivo_papg = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NossoNumero_papg() As String
			Get
				If Me.IsColumnNull("NossoNumero_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NossoNumero_papg, "NossoNumero_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NossoNumero_papg")
				Else
					Me.NossoNumero_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_BancoFornecedor_papg() As String
			Get
				If Me.IsColumnNull("BancoFornecedor_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoFornecedor_papg, "BancoFornecedor_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("BancoFornecedor_papg")
				Else
					' Assigning String.Empty here nulls BancoFornecedor_papg, the same result
					' AddNew reaches for it through SetColumnNull.
					Me.BancoFornecedor_papg = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AgenciaFornecedor_papg() As String
			Get
				If Me.IsColumnNull("AgenciaFornecedor_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.AgenciaFornecedor_papg, "AgenciaFornecedor_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("AgenciaFornecedor_papg")
				Else
					Me.AgenciaFornecedor_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContaFornecedor_papg() As String
			Get
				If Me.IsColumnNull("ContaFornecedor_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaFornecedor_papg, "ContaFornecedor_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("ContaFornecedor_papg")
				Else
					Me.ContaFornecedor_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumeroBancoPgto_papg() As String
			Get
				If Me.IsColumnNull("NumeroBancoPgto_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBancoPgto_papg, "NumeroBancoPgto_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumeroBancoPgto_papg")
				Else
					' NumeroBancoPgto_papg is also a Short. Setting it to String.Empty here nulls
					' it, even though AddNew always assigns it a value.
					Me.NumeroBancoPgto_papg = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContaCorrentePgto_papg() As String
			Get
				If Me.IsColumnNull("ContaCorrentePgto_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaCorrentePgto_papg, "ContaCorrentePgto_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("ContaCorrentePgto_papg")
				Else
					Me.ContaCorrentePgto_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ConvenioPgto_papg() As String
			Get
				If Me.IsColumnNull("ConvenioPgto_papg") Then
					Return String.Empty
				Else
					' ConvenioPgto_papg is required at validation, yet it can still read back as
					' null here, for example after s_ConvenioPgto_papg was set to String.Empty.
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ConvenioPgto_papg, "ConvenioPgto_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("ConvenioPgto_papg")
				Else
					Me.ConvenioPgto_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NomeArquivoBaixa_papg() As String
			Get
				If Me.IsColumnNull("NomeArquivoBaixa_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeArquivoBaixa_papg, "NomeArquivoBaixa_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NomeArquivoBaixa_papg")
				Else
					Me.NomeArquivoBaixa_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_OcorrenciaPagamento_papg() As String
			Get
				If Me.IsColumnNull("OcorrenciaPagamento_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.OcorrenciaPagamento_papg, "OcorrenciaPagamento_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("OcorrenciaPagamento_papg")
				Else
					Me.OcorrenciaPagamento_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_papg() As String
			Get
				If Me.IsColumnNull("UsrCad_papg") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_papg, "UsrCad_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("UsrCad_papg")
				Else
					Me.UsrCad_papg = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_papg() As String
			Get
				If Me.IsColumnNull("DataCad_papg") Then
					Return String.Empty
				Else
					' GetDateTimeAsString sets the text format. A caller that writes this text
					' back through the setter depends on SetDateTimeAsString reading that same
					' format.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_papg, "DataCad_papg"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("DataCad_papg")
				Else
					Me.DataCad_papg = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Num_pespix() As String
			Get
				If Me.IsColumnNull("Num_pespix") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pespix, "Num_pespix"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Num_pespix")
				Else
					' Num_pespix can be nulled through this setter as well as through AddNew's
					' IsColumnNull branch.
					Me.Num_pespix = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Filter builder whose conditions are stored in the entity's Query, not in the clause itself.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity supplies the Query that conditions are added to and the QuerySource they are
		''' registered under.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			' The entity reference is the clause's only link to a query. Every TearOff property
			' and WhereClauseReset reach the query through it.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause. It keeps no cache of its own, so each property read on it
		''' registers another condition.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so the properties below can read its private _entity. A
			''' nested class may use the private members of the class that contains it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each access creates a new WhereParameter for the column, with Equal as its
					' default operand, and registers it with the entity query under QuerySource.
					' Reading it twice adds two conditions on the same column, which is how one
					' column gets filtered more than once.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_papg, Parameters.Num_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same pattern as Num_papg: an Equal condition on Empresa_papg with a SmallInt
					' parameter, newly created and registered on every read.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_papg, Parameters.Empresa_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					' Obra_papg's condition uses the VarChar parameter of size 5 from Parameters,
					' the same type and size that the insert and update commands bind.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_papg, Parameters.Obra_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc_papg, Parameters.NumProc_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParc_papg, Parameters.NumParc_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NomeArquivoPgto_papg, Parameters.NomeArquivoPgto_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.LocalArquivoPgto_papg, Parameters.LocalArquivoPgto_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					' Reading TearOff.StatusArquivo_papg only to inspect it still registers a
					' condition, because registration happens inside the getter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.StatusArquivo_papg, Parameters.StatusArquivo_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NossoNumero_papg, Parameters.NossoNumero_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.BancoFornecedor_papg, Parameters.BancoFornecedor_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AgenciaFornecedor_papg, Parameters.AgenciaFornecedor_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ContaFornecedor_papg, Parameters.ContaFornecedor_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumeroBancoPgto_papg, Parameters.NumeroBancoPgto_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ContaCorrentePgto_papg, Parameters.ContaCorrentePgto_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ConvenioPgto_papg, Parameters.ConvenioPgto_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NomeArquivoBaixa_papg, Parameters.NomeArquivoBaixa_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.OcorrenciaPagamento_papg, Parameters.OcorrenciaPagamento_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_papg, Parameters.UsrCad_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.WhereParameter
				Get
					' DataCad_papg's condition carries the DateTime parameter from Parameters, so
					' it uses the same type that the insert and update commands use for this
					' column.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_papg, Parameters.DataCad_papg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.WhereParameter
				Get
					' Last of the 20 tear-off getters. They differ only in column name and
					' parameter, and all register under the entity's QuerySource.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_pespix, Parameters.Num_pespix, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor; the tear-off never replaces it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Cached so that repeated use of Where.Num_papg refers to one registered
				' condition. Only the first access adds it to the query, until WhereClauseReset.
				' Every column below follows the same pattern.
				If _Num_papg_W Is Nothing Then
					' TearOff is itself created lazily, so the first access to any column here may
					' create both the tear-off and the condition.
					_Num_papg_W = TearOff.Num_papg
				End If
				Return _Num_papg_W
			End Get
		End Property

		Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Empresa_papg_W Is Nothing Then
					' Example: reading Where.Empresa_papg twice registers one condition. A
					' WhereClauseReset between the two reads would make the second read register a
					' new one.
					_Empresa_papg_W = TearOff.Empresa_papg
				End If
				Return _Empresa_papg_W
			End Get
		End Property

		Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Obra_papg_W Is Nothing Then
					_Obra_papg_W = TearOff.Obra_papg
				End If
				Return _Obra_papg_W
			End Get
		End Property

		Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumProc_papg_W Is Nothing Then
					_NumProc_papg_W = TearOff.NumProc_papg
				End If
				Return _NumProc_papg_W
			End Get
		End Property

		Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumParc_papg_W Is Nothing Then
					_NumParc_papg_W = TearOff.NumParc_papg
				End If
				Return _NumParc_papg_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NomeArquivoPgto_papg_W Is Nothing Then
					_NomeArquivoPgto_papg_W = TearOff.NomeArquivoPgto_papg
				End If
				Return _NomeArquivoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _LocalArquivoPgto_papg_W Is Nothing Then
					_LocalArquivoPgto_papg_W = TearOff.LocalArquivoPgto_papg
				End If
				Return _LocalArquivoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _StatusArquivo_papg_W Is Nothing Then
					_StatusArquivo_papg_W = TearOff.StatusArquivo_papg
				End If
				Return _StatusArquivo_papg_W
			End Get
		End Property

		Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NossoNumero_papg_W Is Nothing Then
					_NossoNumero_papg_W = TearOff.NossoNumero_papg
				End If
				Return _NossoNumero_papg_W
			End Get
		End Property

		Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _BancoFornecedor_papg_W Is Nothing Then
					_BancoFornecedor_papg_W = TearOff.BancoFornecedor_papg
				End If
				Return _BancoFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AgenciaFornecedor_papg_W Is Nothing Then
					_AgenciaFornecedor_papg_W = TearOff.AgenciaFornecedor_papg
				End If
				Return _AgenciaFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ContaFornecedor_papg_W Is Nothing Then
					_ContaFornecedor_papg_W = TearOff.ContaFornecedor_papg
				End If
				Return _ContaFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumeroBancoPgto_papg_W Is Nothing Then
					_NumeroBancoPgto_papg_W = TearOff.NumeroBancoPgto_papg
				End If
				Return _NumeroBancoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ContaCorrentePgto_papg_W Is Nothing Then
					_ContaCorrentePgto_papg_W = TearOff.ContaCorrentePgto_papg
				End If
				Return _ContaCorrentePgto_papg_W
			End Get
		End Property

		Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ConvenioPgto_papg_W Is Nothing Then
					_ConvenioPgto_papg_W = TearOff.ConvenioPgto_papg
				End If
				Return _ConvenioPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NomeArquivoBaixa_papg_W Is Nothing Then
					_NomeArquivoBaixa_papg_W = TearOff.NomeArquivoBaixa_papg
				End If
				Return _NomeArquivoBaixa_papg_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _OcorrenciaPagamento_papg_W Is Nothing Then
					_OcorrenciaPagamento_papg_W = TearOff.OcorrenciaPagamento_papg
				End If
				Return _OcorrenciaPagamento_papg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_papg_W Is Nothing Then
					_UsrCad_papg_W = TearOff.UsrCad_papg
				End If
				Return _UsrCad_papg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_papg_W Is Nothing Then
					_DataCad_papg_W = TearOff.DataCad_papg
				End If
				Return _DataCad_papg_W
			End Get
		End Property

		Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_pespix_W Is Nothing Then
					_Num_pespix_W = TearOff.Num_pespix
				End If
				Return _Num_pespix_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no condition has been registered through these
		''' properties since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Num_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Obra_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumProc_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumParc_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NomeArquivoPgto_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _LocalArquivoPgto_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _StatusArquivo_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NossoNumero_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _BancoFornecedor_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AgenciaFornecedor_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ContaFornecedor_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumeroBancoPgto_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ContaCorrentePgto_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ConvenioPgto_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NomeArquivoBaixa_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OcorrenciaPagamento_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_papg_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Num_pespix_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the query's where parameters together. Doing only one
		''' side leaves either cached objects that no longer belong to the query, or conditions that
		''' remain in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			' The caches are cleared first and the query flush follows. Both steps run on every
			' call, whether or not any condition was registered.
			_Num_papg_W = Nothing
			_Empresa_papg_W = Nothing
			_Obra_papg_W = Nothing
			_NumProc_papg_W = Nothing
			_NumParc_papg_W = Nothing
			_NomeArquivoPgto_papg_W = Nothing
			_LocalArquivoPgto_papg_W = Nothing
			_StatusArquivo_papg_W = Nothing
			_NossoNumero_papg_W = Nothing
			_BancoFornecedor_papg_W = Nothing
			_AgenciaFornecedor_papg_W = Nothing
			_ContaFornecedor_papg_W = Nothing
			_NumeroBancoPgto_papg_W = Nothing
			_ContaCorrentePgto_papg_W = Nothing
			_ConvenioPgto_papg_W = Nothing
			_NomeArquivoBaixa_papg_W = Nothing
			_OcorrenciaPagamento_papg_W = Nothing
			_UsrCad_papg_W = Nothing
			_DataCad_papg_W = Nothing
			_Num_pespix_W = Nothing
				' Conditions added through TearOff directly were never cached above, so this flush
				' is the only step in this method that reaches them.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed to the constructor. Its Query and QuerySource are read at each
		''' registration rather than stored here.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Created on the first TearOff read and kept for the life of the clause; WhereClauseReset
		''' does not clear it.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created lazily, one per entity. The cached where parameters last as long as the entity or
	''' until WhereClauseReset.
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
	''' Nothing until Where is first read. After that, the same clause, with its cached conditions,
	''' serves every later read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Same role as WhereClause.New: the entity supplies the Query that aggregate parameters
		''' are added to.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Created once and kept. AggregateClauseReset leaves it in place, as
					' WhereClauseReset does for its own tear-off.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				' The clause is kept only to reach its _entity and, through it, the Query.
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Each access creates an AggregateParameter for the column and registers it with
				' the query. Unlike the where conditions, it is added without the table name.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_papg, Parameters.Num_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Same as Num_papg: a new AggregateParameter for Empresa_papg on every read, added
				' to the query each time.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_papg, Parameters.Empresa_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_papg, Parameters.Obra_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc_papg, Parameters.NumProc_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParc_papg, Parameters.NumParc_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NomeArquivoPgto_papg, Parameters.NomeArquivoPgto_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.LocalArquivoPgto_papg, Parameters.LocalArquivoPgto_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.StatusArquivo_papg, Parameters.StatusArquivo_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NossoNumero_papg, Parameters.NossoNumero_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.BancoFornecedor_papg, Parameters.BancoFornecedor_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AgenciaFornecedor_papg, Parameters.AgenciaFornecedor_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ContaFornecedor_papg, Parameters.ContaFornecedor_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumeroBancoPgto_papg, Parameters.NumeroBancoPgto_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ContaCorrentePgto_papg, Parameters.ContaCorrentePgto_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ConvenioPgto_papg, Parameters.ConvenioPgto_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NomeArquivoBaixa_papg, Parameters.NomeArquivoBaixa_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.OcorrenciaPagamento_papg, Parameters.OcorrenciaPagamento_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_papg, Parameters.UsrCad_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Each read of a TearOff getter adds another aggregate parameter, so reading
				' DataCad_papg twice through TearOff adds two.
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_papg, Parameters.DataCad_papg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_pespix, Parameters.Num_pespix)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				' Cached like the where parameters: only the first access registers the column,
				' until AggregateClauseReset.
				If _Num_papg_W Is Nothing Then
					' The first access creates the tear-off if needed, then one aggregate
					' parameter that later reads return.
					_Num_papg_W = TearOff.Num_papg
				End If
				Return _Num_papg_W
			End Get
		End Property

		Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Empresa_papg_W Is Nothing Then
					_Empresa_papg_W = TearOff.Empresa_papg
				End If
				Return _Empresa_papg_W
			End Get
		End Property

		Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Obra_papg_W Is Nothing Then
					_Obra_papg_W = TearOff.Obra_papg
				End If
				Return _Obra_papg_W
			End Get
		End Property

		Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumProc_papg_W Is Nothing Then
					_NumProc_papg_W = TearOff.NumProc_papg
				End If
				Return _NumProc_papg_W
			End Get
		End Property

		Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumParc_papg_W Is Nothing Then
					_NumParc_papg_W = TearOff.NumParc_papg
				End If
				Return _NumParc_papg_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NomeArquivoPgto_papg_W Is Nothing Then
					_NomeArquivoPgto_papg_W = TearOff.NomeArquivoPgto_papg
				End If
				Return _NomeArquivoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _LocalArquivoPgto_papg_W Is Nothing Then
					_LocalArquivoPgto_papg_W = TearOff.LocalArquivoPgto_papg
				End If
				Return _LocalArquivoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _StatusArquivo_papg_W Is Nothing Then
					_StatusArquivo_papg_W = TearOff.StatusArquivo_papg
				End If
				Return _StatusArquivo_papg_W
			End Get
		End Property

		Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NossoNumero_papg_W Is Nothing Then
					_NossoNumero_papg_W = TearOff.NossoNumero_papg
				End If
				Return _NossoNumero_papg_W
			End Get
		End Property

		Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _BancoFornecedor_papg_W Is Nothing Then
					_BancoFornecedor_papg_W = TearOff.BancoFornecedor_papg
				End If
				Return _BancoFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AgenciaFornecedor_papg_W Is Nothing Then
					_AgenciaFornecedor_papg_W = TearOff.AgenciaFornecedor_papg
				End If
				Return _AgenciaFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ContaFornecedor_papg_W Is Nothing Then
					_ContaFornecedor_papg_W = TearOff.ContaFornecedor_papg
				End If
				Return _ContaFornecedor_papg_W
			End Get
		End Property

		Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumeroBancoPgto_papg_W Is Nothing Then
					_NumeroBancoPgto_papg_W = TearOff.NumeroBancoPgto_papg
				End If
				Return _NumeroBancoPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ContaCorrentePgto_papg_W Is Nothing Then
					_ContaCorrentePgto_papg_W = TearOff.ContaCorrentePgto_papg
				End If
				Return _ContaCorrentePgto_papg_W
			End Get
		End Property

		Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ConvenioPgto_papg_W Is Nothing Then
					_ConvenioPgto_papg_W = TearOff.ConvenioPgto_papg
				End If
				Return _ConvenioPgto_papg_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NomeArquivoBaixa_papg_W Is Nothing Then
					_NomeArquivoBaixa_papg_W = TearOff.NomeArquivoBaixa_papg
				End If
				Return _NomeArquivoBaixa_papg_W
			End Get
		End Property

		Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _OcorrenciaPagamento_papg_W Is Nothing Then
					_OcorrenciaPagamento_papg_W = TearOff.OcorrenciaPagamento_papg
				End If
				Return _OcorrenciaPagamento_papg_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_papg_W Is Nothing Then
					_UsrCad_papg_W = TearOff.UsrCad_papg
				End If
				Return _UsrCad_papg_W
			End Get
		End Property

		Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_papg_W Is Nothing Then
					_DataCad_papg_W = TearOff.DataCad_papg
				End If
				Return _DataCad_papg_W
			End Get
		End Property

		Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_pespix_W Is Nothing Then
					_Num_pespix_W = TearOff.Num_pespix
				End If
				Return _Num_pespix_W
			End Get
		End Property

		''' <summary>
		''' Cache slots. Nothing means the column has not been added through these properties since
		''' construction or since the last AggregateClauseReset.
		''' </summary>
		Private _Num_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Empresa_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProc_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumParc_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NomeArquivoPgto_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _LocalArquivoPgto_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _StatusArquivo_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NossoNumero_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _BancoFornecedor_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AgenciaFornecedor_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ContaFornecedor_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumeroBancoPgto_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ContaCorrentePgto_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ConvenioPgto_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NomeArquivoBaixa_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _OcorrenciaPagamento_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_papg_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Num_pespix_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate parameters together, for
		''' the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_papg_W = Nothing
		_Empresa_papg_W = Nothing
		_Obra_papg_W = Nothing
		_NumProc_papg_W = Nothing
		_NumParc_papg_W = Nothing
		_NomeArquivoPgto_papg_W = Nothing
		_LocalArquivoPgto_papg_W = Nothing
		_StatusArquivo_papg_W = Nothing
		_NossoNumero_papg_W = Nothing
		_BancoFornecedor_papg_W = Nothing
		_AgenciaFornecedor_papg_W = Nothing
		_ContaFornecedor_papg_W = Nothing
		_NumeroBancoPgto_papg_W = Nothing
		_ContaCorrentePgto_papg_W = Nothing
		_ConvenioPgto_papg_W = Nothing
		_NomeArquivoBaixa_papg_W = Nothing
		_OcorrenciaPagamento_papg_W = Nothing
		_UsrCad_papg_W = Nothing
		_DataCad_papg_W = Nothing
		_Num_pespix_W = Nothing
			' Parameters added through TearOff directly have no cache slot above, so this flush is
			' the only step in this method that reaches them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created lazily, one per entity.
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
	''' Nothing until Aggregate is first read, then one clause for the life of the entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds the INSERT from a single CreateParameters call, so the column list, the value markers
	''' and the output marker all follow one parameter order and cannot disagree with each other.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
        ' With command type text, the ADODB parameters are bound by position to the "?" markers,
        ' not by name.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		
		' pname collects the bracketed column names and pvalue collects one "?" per column. Both
		' end with a comma that the final String.Format trims off.
		Dim pname As StringBuilder = New StringBuilder()
		Dim pvalue As StringBuilder = new StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
		' All 20 parameters are appended, Num_papg included. The loop below skips only the key
		' when it writes the column and value lists.
		Me.CreateParameters(cmd)
			
		For Each param As UAUADODB.Parameter In cmd.Parameters
				' Num_papg is the identity column, so it is left out of the column and value lists
				' and the database generates it. The match is by parameter name.
				If param.Name = Parameters.Num_papg.Name Then Continue For
				' Example of one pass: for the first parameter, Empresa_papg, pname gains
				' "[Empresa_papg]," and pvalue gains "?,".
				pname.Append("[")
				' The column list comes from the parameter names with "@" removed. Every name in
				' Parameters must therefore be "@" followed by the exact column name. Example:
				' "@NossoNumero_papg" becomes "[NossoNumero_papg]".
				pname.Append(param.Name.Replace("@", ""))
				pname.Append("],")
				pvalue.Append("?,")				
		Next		
		Dim p2 As UAUADODB.Parameter = New UAUADODB.ParameterClass()

		' Marked as output so the SCOPE_IDENTITY() assignment at the end of the command text hands
		' the generated key back through this parameter.
		cmd.Parameters(Parameters.Num_papg.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' The statement is one command text with positional "?" markers, and ADODB binds them to
		' cmd.Parameters in collection order. The VALUES list has one "?" for each parameter other
		' than Num_papg, in CreateParameters order. The final "?" after SCOPE_IDENTITY() binds to
		' Num_papg because CreateParameters appends it last. ToString(0, Length - 1) drops the
		' trailing comma: with the 19 non-key parameters, pvalue is "?," repeated 19 times (38
		' characters), and the first 37 are kept. If Num_papg moves out of last place, or the
		' parameters are reordered without the column list following, values land in the wrong
		' columns.
		cmd.CommandText =String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New [Object]() {Me.QuerySource, pname.ToString(0, pname.Length - 1), pvalue.ToString(0, pvalue.Length - 1), "?"})
		' No parameter value is set in this method. The command holds only text, names, types,
		' sizes and Num_papg's output direction. The text is INSERT INTO
		' [ProcessoArquivoPgtoGerado] with the 19 bracketed columns from Empresa_papg to
		' Num_pespix, then VALUES with 19 markers, then SELECT ? = SCOPE_IDENTITY().
		Return cmd

	End Function 'GetInsertCommand 

	''' <summary>
	''' Appends all 20 parameters, key last, and leaves the statement text to GetSQLUpdate. Unlike
	''' the insert, no parameter's direction is changed here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
		Me.CreateParameters(cmd)
		
		' GetSQLUpdate builds the update text from this same parameter collection, so it depends
		' on the names and order set in CreateParameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function 'GetUpdateCommand

	''' <summary>
	''' Only the key parameter is appended, so the statement removes just the row matching Num_papg.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQL As StringBuilder = new StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
		cmd.Parameters.Append(Parameters.Num_papg)
		
		' CriaDeclaracaoParametros receives the command here, whereas LoadByPrimaryKey passes it a
		' ListDictionary. In both cases, the statement text is appended after the prefix it
		' returns.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The declaration prefix from CriaDeclaracaoParametros comes first, and the DELETE follows
		' it in the same command text.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd

	End Function 'GetDeleteCommand

	''' <summary>
	''' Appends the parameters in the order that GetInsertCommand and GetUpdateCommand rely on. For
	''' the insert, the column list is built from this same collection, so the first 19 set both the
	''' column order and the placeholder order. Num_papg must be the last one.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
			' The order from here down is the INSERT column order: Empresa_papg fills the first
			' "?", Obra_papg the second, and so on. Moving a line shifts the insert's column list
			' and markers together, but GetSQLUpdate also sees the new order.
			cmd.Parameters.Append(Parameters.Empresa_papg)
				
			cmd.Parameters.Append(Parameters.Obra_papg)
				
			cmd.Parameters.Append(Parameters.NumProc_papg)
				
			cmd.Parameters.Append(Parameters.NumParc_papg)
				
			cmd.Parameters.Append(Parameters.NomeArquivoPgto_papg)
				
			cmd.Parameters.Append(Parameters.LocalArquivoPgto_papg)
				
			cmd.Parameters.Append(Parameters.StatusArquivo_papg)
				
			cmd.Parameters.Append(Parameters.NossoNumero_papg)
				
			cmd.Parameters.Append(Parameters.BancoFornecedor_papg)
				
			cmd.Parameters.Append(Parameters.AgenciaFornecedor_papg)
				
			' ContaFornecedor_papg is the eleventh parameter appended, so it takes the eleventh
			' "?" in the insert's VALUES list.
			cmd.Parameters.Append(Parameters.ContaFornecedor_papg)
				
			cmd.Parameters.Append(Parameters.NumeroBancoPgto_papg)
				
			cmd.Parameters.Append(Parameters.ContaCorrentePgto_papg)
				
			cmd.Parameters.Append(Parameters.ConvenioPgto_papg)
				
			cmd.Parameters.Append(Parameters.NomeArquivoBaixa_papg)
				
			cmd.Parameters.Append(Parameters.OcorrenciaPagamento_papg)
				
			cmd.Parameters.Append(Parameters.UsrCad_papg)
				
			cmd.Parameters.Append(Parameters.DataCad_papg)
				
			' Num_pespix is the nineteenth and last non-key parameter, so it fills the final "?"
			' inside VALUES.
			cmd.Parameters.Append(Parameters.Num_pespix)
				
		' Appended last on purpose. The insert command binds its trailing "?" to the last
		' parameter in the collection, so this must remain the final Append.
		cmd.Parameters.Append(Parameters.Num_papg)
		
	End Sub 'CreateParameters
	
	''' <summary>
	''' Num_papg alone is the primary key. LoadByPrimaryKey, GetDeleteCommand and Delete(Num_papg)
	''' pass only Num_papg, which matches this single-column key.
	''' </summary>
	protected	Overrides Function GetPrimaryKeyFields() As String()

		' A new array is built on each call, so a caller that changes it does not affect later
		' calls.
		Return New System.String() { _
				"Num_papg"} 

	End Function

	''' <summary>
	''' Same column as the key. It is excluded from the insert column list and returned through the
	''' output parameter.
	''' </summary>
	protected	Overrides Function GetIdentityField() As String

		' Must be the same literal as the entry in GetPrimaryKeyFields and as
		' ColumnNames.Num_papg; all three spell "Num_papg".
		Return "Num_papg"

	End Function
	
	''' <summary>
	''' Moves the cursor to the row at the zero-based Index by rewinding and stepping forward, so
	''' the cost grows with Index. Example: Index 3 rewinds, calls MoveNext three times, and leaves
	''' the fourth row current.
	''' </summary>
	Public Sub Item(ByVal [Index] As Integer)
		' An Index at or past RowCount steps over every row and leaves the cursor on the last
		' row.
		If [Index] >= Me.RowCount Then
			Me.Rewind()
			' The loop 0 To RowCount - 2 calls MoveNext RowCount - 1 times. Example: RowCount 5
			' with Index 9 gives a rewind and four MoveNext calls, leaving the fifth row current.
			' With RowCount 0, any Index of 0 or more lands here, and the loop runs no times.
			For i _
				As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf [Index] <= 0 Then
			' Zero and negative values both land on the first row.
			Me.Rewind()
		Else
			Me.Rewind()
			' Reached only for 1 <= Index < RowCount. The loop 0 To Index - 1 calls MoveNext Index
			' times, so each step stays on a real row. Example: Index 2 lands on the third row.
			For i _
				As Integer = 0 To -1 + [Index]
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Single validation entry point shared by AddNew, Insert and Alter. Only the required-column
	''' check runs.
	''' </summary>
	Private Sub ValidaDados(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo)

		' The catch only rethrows, keeping the original stack trace, and adds no handling of its
		' own.
		Try
			ValidaDadosNotNull(objProcessoArquivoPgtoGeradoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_papg As int32)

	End Sub

	''' <summary>
	''' Throws ExceptionValoresInvalidos when any required column of the info is missing. It runs
	''' through ValidaDados before AddNew, Insert and Alter touch the entity or the database.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo)

		' Collects every missing required column before throwing, so one exception names all of
		' them. Example: with Obra_papg and UsrCad_papg both Nothing, the list is
		' "Obra_papg,UsrCad_papg,", trailing comma included.
		Dim colunasNull As String = ""

		' The Try only rethrows. A Nothing info fails on the first property read below with a
		' NullReferenceException, before any column name is collected.
		Try
			
			' Only these eight columns are checked. An empty string is not Nothing and passes. The
			' numeric columns are value types and are never reported here.
			If objProcessoArquivoPgtoGeradoInfo.Obra_papg Is Nothing Then
				colunasNull += "Obra_papg,"
			End If
			
			If objProcessoArquivoPgtoGeradoInfo.NomeArquivoPgto_papg Is Nothing Then
				colunasNull += "NomeArquivoPgto_papg,"
			End If
			
			If objProcessoArquivoPgtoGeradoInfo.LocalArquivoPgto_papg Is Nothing Then
				colunasNull += "LocalArquivoPgto_papg,"
			End If
			 
			If objProcessoArquivoPgtoGeradoInfo.NossoNumero_papg Is Nothing Then
				colunasNull += "NossoNumero_papg,"
			End If
			 
			' ContaCorrentePgto_papg is required here, while ContaFornecedor_papg, which has the
			' same size, is not checked and is nullable in AddNew.
			If objProcessoArquivoPgtoGeradoInfo.ContaCorrentePgto_papg Is Nothing Then
				colunasNull += "ContaCorrentePgto_papg,"
			End If
			
			If objProcessoArquivoPgtoGeradoInfo.ConvenioPgto_papg Is Nothing Then
				colunasNull += "ConvenioPgto_papg,"
			End If
			
			' Names are appended in check order. Example: with only UsrCad_papg Nothing and
			' DataCad_papg set, the list is "UsrCad_papg,".
			If objProcessoArquivoPgtoGeradoInfo.UsrCad_papg Is Nothing Then
				colunasNull += "UsrCad_papg,"
			End If
			
			' DataCad_papg is a DateTime and can never be Nothing. The required check therefore
			' compares it with the value CDate("#12:00:00 AM#") yields and treats that value as
			' unset.
			If objProcessoArquivoPgtoGeradoInfo.DataCad_papg = CDate("#12:00:00 AM#") Then 
				colunasNull += "DataCad_papg,"
			End If
			 

			' Nothing is thrown when every checked column is set. The exception carries an empty
			' first argument and the comma-separated list of column names.
			If colunasNull <> "" Then 
				Throw New ExceptionValoresInvalidos("", colunasNull)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies an info into the entity. If rows are already loaded and one has the same primary key,
	''' that row is overwritten in place and no new row is added. With no rows loaded, a new row is
	''' always added. Num_papg is never copied, since it is the identity.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo)

		' The Try only rethrows. Validation comes first, so an info that fails it leaves the
		' entity with no row added and the cursor where it was.
		Try
			
			ValidaDados(objProcessoArquivoPgtoGeradoInfo)

			' FindByPrimaryKey is skipped on an empty entity, and a row is then added
			' unconditionally.
			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objProcessoArquivoPgtoGeradoInfo)

				' EOF after the search means no loaded row has this key. Otherwise the cursor
				' rests on the matching row, and the assignments below overwrite it.
				If Me.DefaultView.EOF Then

					' This calls MyBase.AddNew, not Me.AddNew, so an override of AddNew() in a
					' derived class is not run on this path.
					MyBase.AddNew()

				End If

			Else

				MyBase.AddNew()

			End If
 
			' Validated columns are copied directly. The nullable columns further down copy a null
			' from the info as a null column, not as the value a typed property would return.
			Me.Empresa_papg = objProcessoArquivoPgtoGeradoInfo.Empresa_papg 
			' Obra_papg passed validation as non-Nothing, so this line never writes Nothing into a
			' required string column. The same holds for the other validated strings.
			Me.Obra_papg = objProcessoArquivoPgtoGeradoInfo.Obra_papg 
			Me.NumProc_papg = objProcessoArquivoPgtoGeradoInfo.NumProc_papg 
			Me.NumParc_papg = objProcessoArquivoPgtoGeradoInfo.NumParc_papg 
			Me.NomeArquivoPgto_papg = objProcessoArquivoPgtoGeradoInfo.NomeArquivoPgto_papg 
			Me.LocalArquivoPgto_papg = objProcessoArquivoPgtoGeradoInfo.LocalArquivoPgto_papg 
			Me.StatusArquivo_papg = objProcessoArquivoPgtoGeradoInfo.StatusArquivo_papg 
			' NossoNumero_papg is the last of the leading always-assigned columns. The first
			' nullable branch follows.
			Me.NossoNumero_papg = objProcessoArquivoPgtoGeradoInfo.NossoNumero_papg 
			' BancoFornecedor_papg, AgenciaFornecedor_papg, ContaFornecedor_papg,
			' NomeArquivoBaixa_papg, OcorrenciaPagamento_papg and Num_pespix are the columns
			' handled as nullable. Every other column is always assigned.
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().BancoFornecedor_papg) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().BancoFornecedor_papg)
			Else
				Me.BancoFornecedor_papg = objProcessoArquivoPgtoGeradoInfo.BancoFornecedor_papg 
			End If 
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().AgenciaFornecedor_papg) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().AgenciaFornecedor_papg)
			Else
				Me.AgenciaFornecedor_papg = objProcessoArquivoPgtoGeradoInfo.AgenciaFornecedor_papg 
			End If 
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().ContaFornecedor_papg) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().ContaFornecedor_papg)
			Else
				Me.ContaFornecedor_papg = objProcessoArquivoPgtoGeradoInfo.ContaFornecedor_papg 
			End If 
			' NumeroBancoPgto_papg, ContaCorrentePgto_papg and ConvenioPgto_papg are always
			' assigned, with no IsColumnNull branch, so the info's value is written as it stands.
			Me.NumeroBancoPgto_papg = objProcessoArquivoPgtoGeradoInfo.NumeroBancoPgto_papg 
			Me.ContaCorrentePgto_papg = objProcessoArquivoPgtoGeradoInfo.ContaCorrentePgto_papg 
			Me.ConvenioPgto_papg = objProcessoArquivoPgtoGeradoInfo.ConvenioPgto_papg 
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().NomeArquivoBaixa_papg) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().NomeArquivoBaixa_papg)
			Else
				Me.NomeArquivoBaixa_papg = objProcessoArquivoPgtoGeradoInfo.NomeArquivoBaixa_papg 
			End If 
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().OcorrenciaPagamento_papg) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().OcorrenciaPagamento_papg)
			Else
				Me.OcorrenciaPagamento_papg = objProcessoArquivoPgtoGeradoInfo.OcorrenciaPagamento_papg 
			End If 
			Me.UsrCad_papg = objProcessoArquivoPgtoGeradoInfo.UsrCad_papg 
			' DataCad_papg passed the CDate("#12:00:00 AM#") comparison during validation, so the
			' value written here is never that one.
			Me.DataCad_papg = objProcessoArquivoPgtoGeradoInfo.DataCad_papg 
			' The same column name is used both to ask the info whether it is null and to null the
			' entity column, so the info and the entity must share column names.
			If objProcessoArquivoPgtoGeradoInfo.IsColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().Num_pespix) Then
				Me.SetColumnNull(objProcessoArquivoPgtoGeradoInfo.ColumnNames().Num_pespix)
			Else
				Me.Num_pespix = objProcessoArquivoPgtoGeradoInfo.Num_pespix 
			End If 
			
		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates, then inserts through the base class. The returned value is whatever Num_papg
	''' holds on the info once MyBase.Insert has run. The insert command returns the generated
	''' identity through its output parameter.
	''' </summary>
	Public Function Insert(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo) As int32

		Try

			' An invalid info throws here, before the base class builds or runs any insert.
			ValidaDados(objProcessoArquivoPgtoGeradoInfo)

				' CType to Info selects the base Insert that takes the general Info type. The
				' caller's own object is passed, not a copy, so the next line reads that same
				' object.
				MyBase.Insert(CType(objProcessoArquivoPgtoGeradoInfo, Info))
				return objProcessoArquivoPgtoGeradoInfo.Num_papg 
		Catch ex As Exception

			Throw

		End Try

	End Function

	''' <summary>
	''' Validates the required columns, then updates through the base class. The same ValidaDados
	''' rules as Insert apply.
	''' </summary>
	Public Sub Alter(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo)

		Try

			ValidaDados(objProcessoArquivoPgtoGeradoInfo)
			' Runs the same validation as Insert, then the base Alter with the info upcast. This
			' method does not search or change the entity's loaded rows.
			MyBase.Alter(CType(objProcessoArquivoPgtoGeradoInfo, Info))

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes by key alone. An info with only Num_papg set is passed to the other overload, so
	''' every other field of it keeps its default value.
	''' </summary>
	Public Sub Delete(ByVal Num_papg As int32)

		Try

			ValidaDELETE(Num_papg)

			' This info never goes through ValidaDados, which is what lets a key-only info, with
			' every required column unset, reach the delete.
			Dim obj As ProcessoArquivoPgtoGeradoInfo = New ProcessoArquivoPgtoGeradoInfo()
			obj.Num_papg = Num_papg

			' Resolves to the Info overload below, which also removes the row from the loaded
			' rows.
			Me.Delete(obj)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes the row from the database, then removes it from the rows loaded in this entity so
	''' they no longer show it.
	''' </summary>
	Public Sub Delete(ByVal objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo)

		Dim obj1 As ProcessoArquivoPgtoGerado = New ProcessoArquivoPgtoGerado()

		Try

			ValidaDELETE(objProcessoArquivoPgtoGeradoInfo.Num_papg)

			' The database delete runs first. If it throws, the in-memory step is never reached
			' and the loaded rows are left as they were.
			MyBase.Delete(CType(objProcessoArquivoPgtoGeradoInfo, Info))

			' With no rows loaded there is nothing in memory to remove.
			If Me.RowCount <> 0 Then

				' FindByPrimaryKey moves the cursor, so the position and filter are saved here and
				' restored below. Callers keep their current row and filter across a delete.
				Me.ArmazenarPosicaoEFiltro()

				' A separate info holding only the key is used for the search, so the match
				' depends on Num_papg alone.
				Dim objInfo As ProcessoArquivoPgtoGeradoInfo = New ProcessoArquivoPgtoGeradoInfo()
				objInfo.Num_papg = objProcessoArquivoPgtoGeradoInfo.Num_papg
				Me.FindByPrimaryKey(objInfo)

				' EOF False means the search left the cursor on the row just deleted, so
				' adAffectCurrent targets exactly that row.
				If Me.DefaultView.EOF = False Then

					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change on the current row right after deleting it leaves
					' nothing pending for that row in the loaded set.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

				End If

				' Runs whether or not the row was found, so a saved position and filter are always
				' restored.
				Me.RestaurarPosicaoFiltro()

			End If


		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info. With no current row, every field of the info comes
	''' back at its default value.
	''' </summary>
	Public Function GetInfoData() As ProcessoArquivoPgtoGeradoInfo

		' A new info is made on each call, so changing it afterwards does not change the entity.
		Dim objProcessoArquivoPgtoGeradoInfo As ProcessoArquivoPgtoGeradoInfo = New ProcessoArquivoPgtoGeradoInfo()

		' The branch is skipped when BOF or EOF is true, that is, when there is no current row.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
 
			' Num_papg is copied, so an info from here carries the key that Delete reads.
			objProcessoArquivoPgtoGeradoInfo.Num_papg = Me.Num_papg 
			objProcessoArquivoPgtoGeradoInfo.Empresa_papg = Me.Empresa_papg 
			objProcessoArquivoPgtoGeradoInfo.Obra_papg = Me.Obra_papg 
			objProcessoArquivoPgtoGeradoInfo.NumProc_papg = Me.NumProc_papg 
			objProcessoArquivoPgtoGeradoInfo.NumParc_papg = Me.NumParc_papg 
			objProcessoArquivoPgtoGeradoInfo.NomeArquivoPgto_papg = Me.NomeArquivoPgto_papg 
			objProcessoArquivoPgtoGeradoInfo.LocalArquivoPgto_papg = Me.LocalArquivoPgto_papg 
			objProcessoArquivoPgtoGeradoInfo.StatusArquivo_papg = Me.StatusArquivo_papg 
			objProcessoArquivoPgtoGeradoInfo.NossoNumero_papg = Me.NossoNumero_papg 
			' For nullable columns, the info field is left at its default when the column is null.
			' Callers must test the column for null rather than rely on the value.
			If Not Me.IsColumnNull("BancoFornecedor_papg") Then
			objProcessoArquivoPgtoGeradoInfo.BancoFornecedor_papg = Me.BancoFornecedor_papg 
			End If
			If Not Me.IsColumnNull("AgenciaFornecedor_papg") Then
			objProcessoArquivoPgtoGeradoInfo.AgenciaFornecedor_papg = Me.AgenciaFornecedor_papg 
			End If
			If Not Me.IsColumnNull("ContaFornecedor_papg") Then
			objProcessoArquivoPgtoGeradoInfo.ContaFornecedor_papg = Me.ContaFornecedor_papg 
			End If
			' These three columns are copied without a null check, matching AddNew, which always
			' assigns them.
			objProcessoArquivoPgtoGeradoInfo.NumeroBancoPgto_papg = Me.NumeroBancoPgto_papg 
			objProcessoArquivoPgtoGeradoInfo.ContaCorrentePgto_papg = Me.ContaCorrentePgto_papg 
			objProcessoArquivoPgtoGeradoInfo.ConvenioPgto_papg = Me.ConvenioPgto_papg 
			If Not Me.IsColumnNull("NomeArquivoBaixa_papg") Then
			objProcessoArquivoPgtoGeradoInfo.NomeArquivoBaixa_papg = Me.NomeArquivoBaixa_papg 
			End If
			If Not Me.IsColumnNull("OcorrenciaPagamento_papg") Then
			objProcessoArquivoPgtoGeradoInfo.OcorrenciaPagamento_papg = Me.OcorrenciaPagamento_papg 
			End If
			objProcessoArquivoPgtoGeradoInfo.UsrCad_papg = Me.UsrCad_papg 
			' DataCad_papg is copied with no null check, like the other required columns.
			objProcessoArquivoPgtoGeradoInfo.DataCad_papg = Me.DataCad_papg 
			If Not Me.IsColumnNull("Num_pespix") Then
			objProcessoArquivoPgtoGeradoInfo.Num_pespix = Me.Num_pespix 
			End If
		End If

		Return objProcessoArquivoPgtoGeradoInfo

	End Function

	''' <summary>
	''' Nothing until Joins is first read, then set once and never replaced.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first use and registered with the query once through SetJoins. Later reads return
	''' the same proxy, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only in this branch, so the query receives the proxy exactly once
				' and later reads just return it.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get

	End Property

	''' <summary>
	''' List of joins keyed by the joined alias. It wraps the base list so that lookups return typed
	''' JoinClause objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that has not been added, so callers must check the result
		''' before use. A new JoinClause wrapper is made on every read, so its cached conditions
		''' last only as long as that wrapper.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' MyBase.Item returns the stored JoinParameter. The wrapper only adds typed
					' access and holds no state beyond its own caches.
					Return new JoinClause(MyBase.Item(JoinedAlias))					
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Every condition and result column added through it is stored in
	''' that JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			' The wrapper keeps only this reference. Conditions and result columns live on the
			' JoinParameter.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property [TearOff]() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built on the JoinParameter, not on this wrapper, which is
					' why the conditions it adds outlive the wrapper.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name through unchanged; this method does not check it against this
			' table's columns.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears result columns only. This method does not touch the cached _J fields of this
			' wrapper.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The conditions held in the JoinParameter are cleared, and the fields of this wrapper
		''' that cache them are set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Protected, so only a class derived from JoinClause can call it.
			_joinparameter.JoinConditions.Clear()
			_Num_papg_J = Nothing
			_Empresa_papg_J = Nothing
			_Obra_papg_J = Nothing
			_NumProc_papg_J = Nothing
			_NumParc_papg_J = Nothing
			_NomeArquivoPgto_papg_J = Nothing
			_LocalArquivoPgto_papg_J = Nothing
			_StatusArquivo_papg_J = Nothing
			_NossoNumero_papg_J = Nothing
			_BancoFornecedor_papg_J = Nothing
			_AgenciaFornecedor_papg_J = Nothing
			_ContaFornecedor_papg_J = Nothing
			_NumeroBancoPgto_papg_J = Nothing
			_ContaCorrentePgto_papg_J = Nothing
			_ConvenioPgto_papg_J = Nothing
			_NomeArquivoBaixa_papg_J = Nothing
			_OcorrenciaPagamento_papg_J = Nothing
			_UsrCad_papg_J = Nothing
			_DataCad_papg_J = Nothing
			_Num_pespix_J = Nothing
		End Sub

		''' <summary>
		''' Builds the condition key from the parameter name. Example: with FromJoinClause Nothing
		''' and Parameters.Obra_papg, the key is "Obra_papg". With a FromJoinClause whose alias is
		''' A, it is "[A].[Obra_papg]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim jc As Talledex.UAU.DAL.JoinCondition
			Dim columnName As String

			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@",""), "]")
			End If

			' The keyed lookup keeps one condition per key, and an existing condition is returned
			' as it is.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = _joinparameter.JoinConditions.Item(columnName)
			Else
				' New conditions are created with the given operand, an empty string and no table
				' name.
				jc = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			' On the existing-key path, the Operand argument is ignored and the earlier condition
			' keeps its own operand.
			Return jc

		End Function


		''' <summary>
		''' Cached per JoinClause wrapper. The TearOff also looks up JoinConditions by key, so a
		''' second wrapper for the same alias gets the existing condition and does not add a
		''' duplicate.
		''' </summary>
		Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_papg_J Is Nothing Then
					' TearOff returns the existing condition when the key is already present, so
					' this cache and JoinConditions hold the same object.
					_Num_papg_J = TearOff.Num_papg
				End If
				Return _Num_papg_J
			End Get
		End Property
		
		Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Empresa_papg_J Is Nothing Then
					_Empresa_papg_J = TearOff.Empresa_papg
				End If
				Return _Empresa_papg_J
			End Get
		End Property
		
		Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Obra_papg_J Is Nothing Then
					_Obra_papg_J = TearOff.Obra_papg
				End If
				Return _Obra_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumProc_papg_J Is Nothing Then
					_NumProc_papg_J = TearOff.NumProc_papg
				End If
				Return _NumProc_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumParc_papg_J Is Nothing Then
					_NumParc_papg_J = TearOff.NumParc_papg
				End If
				Return _NumParc_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NomeArquivoPgto_papg_J Is Nothing Then
					_NomeArquivoPgto_papg_J = TearOff.NomeArquivoPgto_papg
				End If
				Return _NomeArquivoPgto_papg_J
			End Get
		End Property
		
		Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _LocalArquivoPgto_papg_J Is Nothing Then
					_LocalArquivoPgto_papg_J = TearOff.LocalArquivoPgto_papg
				End If
				Return _LocalArquivoPgto_papg_J
			End Get
		End Property
		
		Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _StatusArquivo_papg_J Is Nothing Then
					_StatusArquivo_papg_J = TearOff.StatusArquivo_papg
				End If
				Return _StatusArquivo_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NossoNumero_papg_J Is Nothing Then
					_NossoNumero_papg_J = TearOff.NossoNumero_papg
				End If
				Return _NossoNumero_papg_J
			End Get
		End Property
		
		Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _BancoFornecedor_papg_J Is Nothing Then
					_BancoFornecedor_papg_J = TearOff.BancoFornecedor_papg
				End If
				Return _BancoFornecedor_papg_J
			End Get
		End Property
		
		Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AgenciaFornecedor_papg_J Is Nothing Then
					_AgenciaFornecedor_papg_J = TearOff.AgenciaFornecedor_papg
				End If
				Return _AgenciaFornecedor_papg_J
			End Get
		End Property
		
		Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ContaFornecedor_papg_J Is Nothing Then
					_ContaFornecedor_papg_J = TearOff.ContaFornecedor_papg
				End If
				Return _ContaFornecedor_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumeroBancoPgto_papg_J Is Nothing Then
					_NumeroBancoPgto_papg_J = TearOff.NumeroBancoPgto_papg
				End If
				Return _NumeroBancoPgto_papg_J
			End Get
		End Property
		
		Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ContaCorrentePgto_papg_J Is Nothing Then
					_ContaCorrentePgto_papg_J = TearOff.ContaCorrentePgto_papg
				End If
				Return _ContaCorrentePgto_papg_J
			End Get
		End Property
		
		Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ConvenioPgto_papg_J Is Nothing Then
					_ConvenioPgto_papg_J = TearOff.ConvenioPgto_papg
				End If
				Return _ConvenioPgto_papg_J
			End Get
		End Property
		
		Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NomeArquivoBaixa_papg_J Is Nothing Then
					_NomeArquivoBaixa_papg_J = TearOff.NomeArquivoBaixa_papg
				End If
				Return _NomeArquivoBaixa_papg_J
			End Get
		End Property
		
		Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _OcorrenciaPagamento_papg_J Is Nothing Then
					_OcorrenciaPagamento_papg_J = TearOff.OcorrenciaPagamento_papg
				End If
				Return _OcorrenciaPagamento_papg_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_papg_J Is Nothing Then
					_UsrCad_papg_J = TearOff.UsrCad_papg
				End If
				Return _UsrCad_papg_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_papg_J Is Nothing Then
					_DataCad_papg_J = TearOff.DataCad_papg
				End If
				Return _DataCad_papg_J
			End Get
		End Property
		
		Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_pespix_J Is Nothing Then
					_Num_pespix_J = TearOff.Num_pespix
				End If
				Return _Num_pespix_J
			End Get
		End Property
		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' Works directly on the JoinParameter, so conditions added here are visible to every
			''' JoinClause that wraps it.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
					
			Public ReadOnly Property Num_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' Keyed by the plain column name. It is therefore shared with a condition
					' added through AddJoinCondition with FromJoinClause Nothing for the same
					' column.
					If Me._clause.JoinConditions.ContainsKey("Num_papg") Then
						' Returns at once, so an existing condition keeps the operand and source
						' it was created with, including one added through AddJoinCondition.
						Return Me._clause.JoinConditions.Item("Num_papg")
					Else
						' The new condition names this table, ProcessoArquivoPgtoGerado, as its
						' source.
						where = new JoinCondition("Num_papg", Parameters.Num_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_papg") Then
						Return Me._clause.JoinConditions.Item("Empresa_papg")
					Else
						' Same as Num_papg: key Empresa_papg, Equal operand, and this table named
						' as the source.
						where = new JoinCondition("Empresa_papg", Parameters.Empresa_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_papg") Then
						Return Me._clause.JoinConditions.Item("Obra_papg")
					Else
						where = new JoinCondition("Obra_papg", Parameters.Obra_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumProc_papg") Then
						Return Me._clause.JoinConditions.Item("NumProc_papg")
					Else
						where = new JoinCondition("NumProc_papg", Parameters.NumProc_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumParc_papg") Then
						Return Me._clause.JoinConditions.Item("NumParc_papg")
					Else
						where = new JoinCondition("NumParc_papg", Parameters.NumParc_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivoPgto_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NomeArquivoPgto_papg") Then
						Return Me._clause.JoinConditions.Item("NomeArquivoPgto_papg")
					Else
						where = new JoinCondition("NomeArquivoPgto_papg", Parameters.NomeArquivoPgto_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property LocalArquivoPgto_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("LocalArquivoPgto_papg") Then
						Return Me._clause.JoinConditions.Item("LocalArquivoPgto_papg")
					Else
						where = new JoinCondition("LocalArquivoPgto_papg", Parameters.LocalArquivoPgto_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusArquivo_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("StatusArquivo_papg") Then
						Return Me._clause.JoinConditions.Item("StatusArquivo_papg")
					Else
						where = new JoinCondition("StatusArquivo_papg", Parameters.StatusArquivo_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NossoNumero_papg") Then
						Return Me._clause.JoinConditions.Item("NossoNumero_papg")
					Else
						where = new JoinCondition("NossoNumero_papg", Parameters.NossoNumero_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("BancoFornecedor_papg") Then
						Return Me._clause.JoinConditions.Item("BancoFornecedor_papg")
					Else
						where = new JoinCondition("BancoFornecedor_papg", Parameters.BancoFornecedor_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AgenciaFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AgenciaFornecedor_papg") Then
						Return Me._clause.JoinConditions.Item("AgenciaFornecedor_papg")
					Else
						where = new JoinCondition("AgenciaFornecedor_papg", Parameters.AgenciaFornecedor_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaFornecedor_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContaFornecedor_papg") Then
						Return Me._clause.JoinConditions.Item("ContaFornecedor_papg")
					Else
						where = new JoinCondition("ContaFornecedor_papg", Parameters.ContaFornecedor_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBancoPgto_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumeroBancoPgto_papg") Then
						Return Me._clause.JoinConditions.Item("NumeroBancoPgto_papg")
					Else
						where = new JoinCondition("NumeroBancoPgto_papg", Parameters.NumeroBancoPgto_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaCorrentePgto_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContaCorrentePgto_papg") Then
						Return Me._clause.JoinConditions.Item("ContaCorrentePgto_papg")
					Else
						where = new JoinCondition("ContaCorrentePgto_papg", Parameters.ContaCorrentePgto_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioPgto_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ConvenioPgto_papg") Then
						Return Me._clause.JoinConditions.Item("ConvenioPgto_papg")
					Else
						where = new JoinCondition("ConvenioPgto_papg", Parameters.ConvenioPgto_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivoBaixa_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NomeArquivoBaixa_papg") Then
						Return Me._clause.JoinConditions.Item("NomeArquivoBaixa_papg")
					Else
						where = new JoinCondition("NomeArquivoBaixa_papg", Parameters.NomeArquivoBaixa_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaPagamento_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("OcorrenciaPagamento_papg") Then
						Return Me._clause.JoinConditions.Item("OcorrenciaPagamento_papg")
					Else
						where = new JoinCondition("OcorrenciaPagamento_papg", Parameters.OcorrenciaPagamento_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_papg") Then
						Return Me._clause.JoinConditions.Item("UsrCad_papg")
					Else
						where = new JoinCondition("UsrCad_papg", Parameters.UsrCad_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_papg() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_papg") Then
						Return Me._clause.JoinConditions.Item("DataCad_papg")
					Else
						where = new JoinCondition("DataCad_papg", Parameters.DataCad_papg, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pespix() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_pespix") Then
						Return Me._clause.JoinConditions.Item("Num_pespix")
					Else
						' Last of the 20 tear-off getters. Only the key string, the parameter and
						' the column name differ between them.
						where = new JoinCondition("Num_pespix", Parameters.Num_pespix, "", WhereParameter.Operand.Equal,False, Nothing, "ProcessoArquivoPgtoGerado") 
						me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The wrapped JoinParameter; the tear-off never replaces it.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		#Region "JoinClause TearOff's"		
				
		''' <summary>
		''' Cache slots per wrapper, all reset by ClearJoinConditions. JoinsProxy.Item makes a new
		''' wrapper on each read, so a fresh wrapper starts with every slot Nothing.
		''' </summary>
		Private _Num_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _Empresa_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _Obra_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NumProc_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NumParc_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NomeArquivoPgto_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _LocalArquivoPgto_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _StatusArquivo_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NossoNumero_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _BancoFornecedor_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _AgenciaFornecedor_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _ContaFornecedor_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NumeroBancoPgto_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _ContaCorrentePgto_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _ConvenioPgto_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _NomeArquivoBaixa_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _OcorrenciaPagamento_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _UsrCad_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _DataCad_papg_J As Talledex.UAU.DAL.JoinCondition = Nothing		
				
		Private _Num_pespix_J As Talledex.UAU.DAL.JoinCondition = Nothing		
		
		''' <summary>
		''' Set only by the constructor and shared with the tear-off.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		''' <summary>
		''' Created on the first TearOff read. ClearJoinConditions does not reset it.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		
#End Region
	End Class
End Class
