' Maps the Reserva table onto an entity built over SqlClientEntity. Typed and string properties
' read and write the current row's columns. Nested classes supply the column names, the ADO
' parameter definitions, and the where, aggregate and join builders. LoadAll and LoadByPrimaryKey
' pass SQL text to LoadFromSql. AddNew, Insert and Alter each validate a ReservaInfo before
' writing, and the Get*Command overrides shape the statements the base class runs. The column list
' is repeated in ColumnNames, ReservaColumnNames, MyFields, the accessors, Parameters,
' CreateParameters and every builder, so all of these copies must change together.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

''' <summary>
''' Base entity for the Reserva table. A reservation is identified by four columns: Empresa_rsv,
''' NumPer_rsv, NumProd_rsv and Num_rsv. This class maps them and the other columns to typed and
''' string properties, builds the insert, update and delete commands, and exposes where,
''' aggregate and join builders over the same columns. It is MustInherit, so callers use a
''' derived Reserva class.
''' </summary>
Public MustInherit Class _Reserva
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one cached Field slot per column. Each typed property hands its slot to GetField
	''' together with the column name, so the name string in each accessor must match the one in
	''' ColumnNames exactly.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' The class is MustInherit, so this constructor runs only as the base part of a derived
	''' entity. Visual Basic runs the base constructor before the derived constructor's body, so
	''' QuerySource is already "Reserva" by the time any derived code can build a query.
	''' </summary>
	Public Sub New()
		' Every generated statement uses this value as the table name: LoadAll,
		' LoadByPrimaryKey, insert, delete and where parameters. The join conditions further
		' down repeat the literal "Reserva", so a rename has to change both.
		Me.QuerySource = "Reserva"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew and adds nothing of its own. The AddNew overload that takes
	''' a ReservaInfo calls MyBase.AddNew directly, not this override, so an override of this method
	''' in a derived class does not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "LoadAll Method"

	''' <summary>
	''' Loads every row of the table with no filter. No parameters are passed, so the statement
	''' runs as plain text.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The SELECT below has no placeholders and nothing needs binding, so the parameter
		' argument is left as Nothing rather than given an empty dictionary.
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

		' Unlike LoadByPrimaryKey and the command builders, this statement does not put brackets
		' around the table name. QuerySource must therefore be a name that is valid without
		' quoting, which "Reserva" is.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	#End Region

	''' <summary>
	''' The arguments arrive as Empresa, NumPer, NumProd, Num, with NumPer before NumProd. The
	''' parameters are added as Empresa, NumProd, NumPer, Num. Callers must follow the signature
	''' order, not the order of the parameter list.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rsv As System.Int16, ByVal NumPer_rsv As System.Int32, ByVal NumProd_rsv As System.Int32, ByVal Num_rsv As System.Int32) As Boolean
		' ListDictionary keeps keys in insertion order, so a walk over it sees Empresa, NumProd,
		' NumPer, Num, the order of the Add calls below and not the order of the method's
		' arguments.
		Dim parameters As New System.Collections.Specialized.ListDictionary()
		' This value is used in the SELECT concatenation further down before it is assigned the
		' key condition, so at that point it adds nothing to the text.
		Dim varPKs As String = "" 'pk e pfk como variái¿½is

		' Each key is a Parameter object read from _Reserva.Parameters, and each value is the
		' matching argument. Empresa_rsv is first in the signature, in this list and in
		' GetPrimaryKeyFields.
		parameters.Add(_Reserva.Parameters.Empresa_rsv, Empresa_rsv)

		' Added second, although NumProd_rsv is the third argument of the signature. For example,
		' a call LoadByPrimaryKey(1, 20, 30, 4) puts 30 here.
		parameters.Add(_Reserva.Parameters.NumProd_rsv, NumProd_rsv)

		' The second argument goes in third place. In the example call LoadByPrimaryKey(1, 20, 30,
		' 4), the value 20 lands here.
		parameters.Add(_Reserva.Parameters.NumPer_rsv, NumPer_rsv)

		' Num_rsv is last in all three orders: the signature, this list and GetPrimaryKeyFields.
		' Only the two middle key columns change places between them.
		parameters.Add(_Reserva.Parameters.Num_rsv, Num_rsv)

		' Turns the four key parameters into a declaration prefix. The SELECT text is appended
		' after it, so the finished string is the declarations followed by the query.
		Dim varParameterPKs As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 'cria param repetido para pfk

		' varPKs is still empty at this point, so this text ends at "WHERE ". The key
		' condition is appended separately on the return line below.
		varParameterPKs += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & varPKs
		' The primary-key condition comes from the base class and is built from
		' GetPrimaryKeyFields. Its parameter names must match the four declared just above.
		varPKs = MyBase.GetWherePrimaryKey()

	' The final text has three parts in order: declarations, then "SELECT * FROM [Reserva]
	' WHERE ", then the key condition.
	Return MyBase.LoadFromSql(varParameterPKs + varPKs , parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Compile-time column-name constants. This class is hidden from COM, so COM clients read
	''' the same names through ReservaColumnNames.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' The four key columns come first, in the same order that CreateParameters uses. Every
		''' constant's value equals its own name. This is why the accessors can pass a literal such
		''' as "Empresa_rsv" while the null checks pass the constant, and both refer to the same
		''' column.
		''' </summary>
		Public Const Empresa_rsv As String = "Empresa_rsv"
		Public Const NumProd_rsv As String = "NumProd_rsv"
		Public Const NumPer_rsv As String = "NumPer_rsv"
		Public Const Num_rsv As String = "Num_rsv"
		''' <summary>
		''' The non-key columns start here. They follow the same sequence in MyFields, the typed and
		''' string accessors, Parameters, CreateParameters and the builder classes.
		''' </summary>
		Public Const CodDvg_rsv As String = "CodDvg_rsv"
		Public Const Vendedor_rsv As String = "Vendedor_rsv"
		Public Const Login_rsv As String = "Login_rsv"
		Public Const Data_rsv As String = "Data_rsv"
		Public Const Periodo_rsv As String = "Periodo_rsv"
		Public Const Cliente_rsv As String = "Cliente_rsv"
		Public Const Fone_rsv As String = "Fone_rsv"
		Public Const TempoIndet_rsv As String = "TempoIndet_rsv"
		Public Const Status_rsv As String = "Status_rsv"
		Public Const NumProposta_rsv As String = "NumProposta_rsv"
		Public Const DataConfir_rsv As String = "DataConfir_rsv"
		Public Const UsrConfir_rsv As String = "UsrConfir_rsv"
		Public Const UsrCancel_rsv As String = "UsrCancel_rsv"
		Public Const DataCancel_rsv As String = "DataCancel_rsv"
		Public Const Anexos_rsv As String = "Anexos_rsv"
		Public Const NumConf_rsv As String = "NumConf_rsv"
		Public Const CodPesConfir_rsv As String = "CodPesConfir_rsv"
		Public Const GeraTaxaReserva_rsv As String = "GeraTaxaReserva_rsv"
		''' <summary>
		''' The only column whose parameter is built with the four-argument factory overload and the
		''' UAUADODB data type enum rather than SqlDbType.
		''' </summary>
		Public Const ValReserva_rsv As String = "ValReserva_rsv"
		Public Const ReservaPaga_rsv As String = "ReservaPaga_rsv"
		Public Const Banco_rsv As String = "Banco_rsv"
		Public Const Conta_rsv As String = "Conta_rsv"
		Public Const NumEs_rsv As String = "NumEs_rsv"
		Public Const EntSai_rsv As String = "EntSai_rsv"
		Public Const DataCad_rsv As String = "DataCad_rsv"

	End Class

       ''' <summary>
       ''' Exposes each ColumnNames constant as a read-only instance property, which makes the
       ''' names reachable from COM. Every property here must return its matching constant. When a
       ''' column is added, it must also be added here.
       ''' </summary>
       <ComClass()>
       Public class ReservaColumnNames

           ''' <summary>
           ''' These are instance properties, not Shared, because COM clients reach members through
           ''' an object. ColumnNamesCOM hands that object out. Each getter returns the compile-time
           ''' constant, so no state is kept here.
           ''' </summary>
           Public ReadOnly Property Empresa_rsv() As String
               Get
                   Return ColumnNames.Empresa_rsv
               End Get
           End Property

           Public ReadOnly Property NumProd_rsv() As String
               Get
                   Return ColumnNames.NumProd_rsv
               End Get
           End Property

           Public ReadOnly Property NumPer_rsv() As String
               Get
                   Return ColumnNames.NumPer_rsv
               End Get
           End Property

           Public ReadOnly Property Num_rsv() As String
               Get
                   Return ColumnNames.Num_rsv
               End Get
           End Property

           ''' <summary>
           ''' The first non-key column. From here to DataCad_rsv, the order copies ColumnNames.
           ''' </summary>
           Public ReadOnly Property CodDvg_rsv() As String
               Get
                   Return ColumnNames.CodDvg_rsv
               End Get
           End Property

           Public ReadOnly Property Vendedor_rsv() As String
               Get
                   Return ColumnNames.Vendedor_rsv
               End Get
           End Property

           Public ReadOnly Property Login_rsv() As String
               Get
                   Return ColumnNames.Login_rsv
               End Get
           End Property

           Public ReadOnly Property Data_rsv() As String
               Get
                   Return ColumnNames.Data_rsv
               End Get
           End Property

           Public ReadOnly Property Periodo_rsv() As String
               Get
                   Return ColumnNames.Periodo_rsv
               End Get
           End Property

           Public ReadOnly Property Cliente_rsv() As String
               Get
                   Return ColumnNames.Cliente_rsv
               End Get
           End Property

           Public ReadOnly Property Fone_rsv() As String
               Get
                   Return ColumnNames.Fone_rsv
               End Get
           End Property

           Public ReadOnly Property TempoIndet_rsv() As String
               Get
                   Return ColumnNames.TempoIndet_rsv
               End Get
           End Property

           Public ReadOnly Property Status_rsv() As String
               Get
                   Return ColumnNames.Status_rsv
               End Get
           End Property

           Public ReadOnly Property NumProposta_rsv() As String
               Get
                   Return ColumnNames.NumProposta_rsv
               End Get
           End Property

           Public ReadOnly Property DataConfir_rsv() As String
               Get
                   Return ColumnNames.DataConfir_rsv
               End Get
           End Property

           Public ReadOnly Property UsrConfir_rsv() As String
               Get
                   Return ColumnNames.UsrConfir_rsv
               End Get
           End Property

           Public ReadOnly Property UsrCancel_rsv() As String
               Get
                   Return ColumnNames.UsrCancel_rsv
               End Get
           End Property

           Public ReadOnly Property DataCancel_rsv() As String
               Get
                   Return ColumnNames.DataCancel_rsv
               End Get
           End Property

           Public ReadOnly Property Anexos_rsv() As String
               Get
                   Return ColumnNames.Anexos_rsv
               End Get
           End Property

           Public ReadOnly Property NumConf_rsv() As String
               Get
                   Return ColumnNames.NumConf_rsv
               End Get
           End Property

           Public ReadOnly Property CodPesConfir_rsv() As String
               Get
                   Return ColumnNames.CodPesConfir_rsv
               End Get
           End Property

           Public ReadOnly Property GeraTaxaReserva_rsv() As String
               Get
                   Return ColumnNames.GeraTaxaReserva_rsv
               End Get
           End Property

           Public ReadOnly Property ValReserva_rsv() As String
               Get
                   Return ColumnNames.ValReserva_rsv
               End Get
           End Property

           Public ReadOnly Property ReservaPaga_rsv() As String
               Get
                   Return ColumnNames.ReservaPaga_rsv
               End Get
           End Property

           Public ReadOnly Property Banco_rsv() As String
               Get
                   Return ColumnNames.Banco_rsv
               End Get
           End Property

           Public ReadOnly Property Conta_rsv() As String
               Get
                   Return ColumnNames.Conta_rsv
               End Get
           End Property

           Public ReadOnly Property NumEs_rsv() As String
               Get
                   Return ColumnNames.NumEs_rsv
               End Get
           End Property

           Public ReadOnly Property EntSai_rsv() As String
               Get
                   Return ColumnNames.EntSai_rsv
               End Get
           End Property

           Public ReadOnly Property DataCad_rsv() As String
               Get
                   Return ColumnNames.DataCad_rsv
               End Get
           End Property

       End Class

       ''' <summary>
       ''' Stays Nothing until ColumnNamesCOM is first called. It belongs to each entity instance
       ''' and is not Shared, so two entities each get their own holder, and both return the same
       ''' strings.
       ''' </summary>
       Private _apy As ReservaColumnNames

       ''' <summary>
       ''' Creates the COM name holder on first use and returns that same instance on every later
       ''' call for this entity.
       ''' </summary>
       Public Function ColumnNamesCOM() As ReservaColumnNames

           ' Nothing means this entity has not yet handed out a holder.
           If _apy Is Nothing Then

               _apy = New ReservaColumnNames()

           End If

           ' Every later call returns this same object. Its getters only return constants, so all
           ' callers see the same names.
           Return _apy

       End Function

	''' <summary>
	''' Private store for the per-column Field references used by the typed accessors. The class
	''' has no logic of its own.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Auto-implemented properties with no initializer, so every slot starts as Nothing when
		''' the entity is created. Only the typed accessors of this class touch these slots.
		''' </summary>
		Public Property Empresa_rsv() As UAUADODB.Field
		Public Property NumProd_rsv() As UAUADODB.Field
		Public Property NumPer_rsv() As UAUADODB.Field
		Public Property Num_rsv() As UAUADODB.Field
		Public Property CodDvg_rsv() As UAUADODB.Field
		Public Property Vendedor_rsv() As UAUADODB.Field
		Public Property Login_rsv() As UAUADODB.Field
		Public Property Data_rsv() As UAUADODB.Field
		Public Property Periodo_rsv() As UAUADODB.Field
		Public Property Cliente_rsv() As UAUADODB.Field
		Public Property Fone_rsv() As UAUADODB.Field
		Public Property TempoIndet_rsv() As UAUADODB.Field
		Public Property Status_rsv() As UAUADODB.Field
		Public Property NumProposta_rsv() As UAUADODB.Field
		Public Property DataConfir_rsv() As UAUADODB.Field
		Public Property UsrConfir_rsv() As UAUADODB.Field
		Public Property UsrCancel_rsv() As UAUADODB.Field
		Public Property DataCancel_rsv() As UAUADODB.Field
		Public Property Anexos_rsv() As UAUADODB.Field
		Public Property NumConf_rsv() As UAUADODB.Field
		Public Property CodPesConfir_rsv() As UAUADODB.Field
		Public Property GeraTaxaReserva_rsv() As UAUADODB.Field
		Public Property ValReserva_rsv() As UAUADODB.Field
		Public Property ReservaPaga_rsv() As UAUADODB.Field
		Public Property Banco_rsv() As UAUADODB.Field
		Public Property Conta_rsv() As UAUADODB.Field
		Public Property NumEs_rsv() As UAUADODB.Field
		Public Property EntSai_rsv() As UAUADODB.Field
		Public Property DataCad_rsv() As UAUADODB.Field
	End Class

	''' <summary>
	''' Typed accessor for a SmallInt column, so the range is Int16 (-32768 to 32767). The same
	''' pattern applies to CodDvg_rsv and Banco_rsv.
	''' </summary>
	Public Overridable Property Empresa_rsv() As System.Int16
		Get
			' The getter converts through GetShort and the setter through SetShort. Both pass the
			' same slot and the same literal name, so a rename has to change both lines together.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_rsv, "Empresa_rsv"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_rsv, "Empresa_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' Int columns are exposed as Int32, with a range of -2147483648 to 2147483647. The same
	''' GetInteger and SetInteger pattern covers NumProd, NumPer, Num, Vendedor, Periodo,
	''' NumProposta, NumConf, CodPesConfir and NumEs.
	''' </summary>
	Public Overridable Property NumProd_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_rsv, "NumProd_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProd_rsv, "NumProd_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' NumPer_rsv and NumProd_rsv have the same Int32 type, so code that swaps the two values still
	''' compiles. Only the column names tell them apart.
	''' </summary>
	Public Overridable Property NumPer_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_rsv, "NumPer_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumPer_rsv, "NumPer_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Num_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_rsv, "Num_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_rsv, "Num_rsv"), Value)
		End Set
	End Property

	Public Overridable Property CodDvg_rsv() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodDvg_rsv, "CodDvg_rsv"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodDvg_rsv, "CodDvg_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Vendedor_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Vendedor_rsv, "Vendedor_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Vendedor_rsv, "Vendedor_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns (Login, Cliente, Fone, UsrConfir, UsrCancel and Conta) use GetString and
	''' SetString. The accessor makes no length check. The limits (8, 150, 30 and 20) appear only in
	''' the Parameters definitions.
	''' </summary>
	Public Overridable Property Login_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Login_rsv, "Login_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Login_rsv, "Login_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' The DateTime columns Data, DataConfir, DataCancel and DataCad all go through GetDateTime and
	''' SetDateTime, and their parameters are declared as SqlDbType.DateTime with size 0.
	''' </summary>
	Public Overridable Property Data_rsv() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_rsv, "Data_rsv"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_rsv, "Data_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Periodo_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Periodo_rsv, "Periodo_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Periodo_rsv, "Periodo_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Cliente_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cliente_rsv, "Cliente_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Cliente_rsv, "Cliente_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Fone_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Fone_rsv, "Fone_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Fone_rsv, "Fone_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' This column and Status_rsv, Anexos_rsv and EntSai_rsv are TinyInt, mapped to Byte. Only
	''' values from 0 to 255 fit.
	''' </summary>
	Public Overridable Property TempoIndet_rsv() As System.Byte
		Get
			' Read through GetByte. The setter's Value is already a Byte, so out-of-range numbers
			' have to be rejected before this property is reached, for example by the conversion
			' in s_TempoIndet_rsv.
			Return MyBase.GetByte(MyBase.GetField(fields.TempoIndet_rsv, "TempoIndet_rsv"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.TempoIndet_rsv, "TempoIndet_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Status_rsv() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_rsv, "Status_rsv"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_rsv, "Status_rsv"), Value)
		End Set
	End Property

	Public Overridable Property NumProposta_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProposta_rsv, "NumProposta_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProposta_rsv, "NumProposta_rsv"), Value)
		End Set
	End Property

	Public Overridable Property DataConfir_rsv() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataConfir_rsv, "DataConfir_rsv"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataConfir_rsv, "DataConfir_rsv"), Value)
		End Set
	End Property

	Public Overridable Property UsrConfir_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrConfir_rsv, "UsrConfir_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrConfir_rsv, "UsrConfir_rsv"), Value)
		End Set
	End Property

	Public Overridable Property UsrCancel_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCancel_rsv, "UsrCancel_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrCancel_rsv, "UsrCancel_rsv"), Value)
		End Set
	End Property

	Public Overridable Property DataCancel_rsv() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCancel_rsv, "DataCancel_rsv"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCancel_rsv, "DataCancel_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_rsv() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_rsv, "Anexos_rsv"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_rsv, "Anexos_rsv"), Value)
		End Set
	End Property

	Public Overridable Property NumConf_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumConf_rsv, "NumConf_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumConf_rsv, "NumConf_rsv"), Value)
		End Set
	End Property

	Public Overridable Property CodPesConfir_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesConfir_rsv, "CodPesConfir_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesConfir_rsv, "CodPesConfir_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' This column and ReservaPaga_rsv are Bit columns exposed as Boolean.
	''' </summary>
	Public Overridable Property GeraTaxaReserva_rsv() As System.Boolean
		Get
			' Read and written through GetBoolean and SetBoolean. The matching parameter is
			' SqlDbType.Bit with size 0.
			Return MyBase.GetBoolean(MyBase.GetField(fields.GeraTaxaReserva_rsv, "GeraTaxaReserva_rsv"))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GeraTaxaReserva_rsv, "GeraTaxaReserva_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' The reservation value is held as Double in memory. Its parameter is declared with the
	''' ADO double type.
	''' </summary>
	Public Overridable Property ValReserva_rsv() As System.Double
		Get
			' GetDouble and SetDouble carry the value. The string form goes through
			' GetDoubleAsString and SetDoubleAsString in s_ValReserva_rsv.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValReserva_rsv, "ValReserva_rsv"))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValReserva_rsv, "ValReserva_rsv"), Value)
		End Set
	End Property

	Public Overridable Property ReservaPaga_rsv() As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ReservaPaga_rsv, "ReservaPaga_rsv"))
		End Get
		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ReservaPaga_rsv, "ReservaPaga_rsv"), Value)
		End Set
	End Property

	''' <summary>
	''' Banco_rsv uses the same SmallInt pattern as Empresa_rsv and CodDvg_rsv, and its parameter is
	''' SmallInt as well.
	''' </summary>
	Public Overridable Property Banco_rsv() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_rsv, "Banco_rsv"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Banco_rsv, "Banco_rsv"), Value)
		End Set
	End Property

	Public Overridable Property Conta_rsv() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_rsv, "Conta_rsv"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Conta_rsv, "Conta_rsv"), Value)
		End Set
	End Property

	Public Overridable Property NumEs_rsv() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEs_rsv, "NumEs_rsv"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumEs_rsv, "NumEs_rsv"), Value)
		End Set
	End Property

	Public Overridable Property EntSai_rsv() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.EntSai_rsv, "EntSai_rsv"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.EntSai_rsv, "EntSai_rsv"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_rsv() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rsv, "DataCad_rsv"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rsv, "DataCad_rsv"), Value)
		End Set
	End Property


	''' <summary>
	''' The string accessors map a database NULL to String.Empty when read, and String.Empty
	''' back to NULL when written. Every other string goes through the typed property. Example:
	''' writing "12" stores 12, and writing "" stores NULL.
	''' </summary>
	Public Overridable Property s_Empresa_rsv() As System.String
		Get
			' The null test uses the ColumnNames constant, while the read below passes the literal
			' name. The two strings are equal, so they point at the same column.
			If Me.IsColumnNull(ColumnNames.Empresa_rsv) Then
				Return String.Empty
			Else
				' Reached only for a non-NULL column, so GetShortAsString always has a value to
				' format.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_rsv, "Empresa_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			' In Visual Basic, Nothing compares equal to String.Empty with "=", so assigning
			' Nothing also sets the column to NULL rather than converting it.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_rsv)
			Else
				' The text is converted by SetShortAsString, and the result is assigned through
				' the typed Empresa_rsv setter. A string value therefore reaches the row by the
				' same path as a direct Int16 assignment.
				Me.Empresa_rsv = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProd_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumProd_rsv) Then
				Return String.Empty
			Else
				' The Int32 columns read their text through GetIntegerAsString. Apart from the
				' converter, the pattern matches s_Empresa_rsv.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_rsv, "NumProd_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProd_rsv)
			Else
				' The converted Int32 goes through the NumProd_rsv setter. Text that cannot become
				' an Int32 is left to SetIntegerAsString to handle.
				Me.NumProd_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPer_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumPer_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_rsv, "NumPer_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPer_rsv)
			Else
				Me.NumPer_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Num_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_rsv, "Num_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_rsv)
			Else
				Me.Num_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodDvg_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.CodDvg_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodDvg_rsv, "CodDvg_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodDvg_rsv)
			Else
				Me.CodDvg_rsv = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Vendedor_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Vendedor_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Vendedor_rsv, "Vendedor_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Vendedor_rsv)
			Else
				Me.Vendedor_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Login_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Login_rsv) Then
				Return String.Empty
			Else
				' Even for a string column the value goes through a converter, GetStringAsString,
				' instead of returning the field directly, which keeps all s_ properties uniform.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Login_rsv, "Login_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Login_rsv)
			Else
				' This setter never passes "" on, because it turns it into NULL. Storing an empty
				' text value therefore has to go through the typed Login_rsv property instead.
				Me.Login_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Data_rsv) Then
				Return String.Empty
			Else
				' A DateTime value becomes text through GetDateTimeAsString, so the format seen by
				' callers comes from the base class and not from this property.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_rsv, "Data_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_rsv)
			Else
				' Text is turned into a DateTime by SetDateTimeAsString and then stored through
				' the typed Data_rsv setter.
				Me.Data_rsv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Periodo_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Periodo_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Periodo_rsv, "Periodo_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Periodo_rsv)
			Else
				Me.Periodo_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cliente_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Cliente_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cliente_rsv, "Cliente_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cliente_rsv)
			Else
				' Same NULL mapping as the other strings. A non-empty client name is passed to the
				' typed setter, and its 150-character limit appears only in the parameter
				' definition.
				Me.Cliente_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fone_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Fone_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Fone_rsv, "Fone_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Fone_rsv)
			Else
				Me.Fone_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TempoIndet_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.TempoIndet_rsv) Then
				Return String.Empty
			Else
				' TinyInt columns use GetByteAsString. A stored 7 reads back as the text form of
				' 7, and NULL reads back as String.Empty.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TempoIndet_rsv, "TempoIndet_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TempoIndet_rsv)
			Else
				' The target is a Byte, so only text for values from 0 to 255 can be stored. For
				' example, "300" does not fit the type.
				Me.TempoIndet_rsv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Status_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_rsv, "Status_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Status_rsv)
			Else
				Me.Status_rsv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProposta_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumProposta_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProposta_rsv, "NumProposta_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProposta_rsv)
			Else
				Me.NumProposta_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataConfir_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataConfir_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataConfir_rsv, "DataConfir_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataConfir_rsv)
			Else
				Me.DataConfir_rsv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrConfir_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrConfir_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrConfir_rsv, "UsrConfir_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrConfir_rsv)
			Else
				Me.UsrConfir_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCancel_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCancel_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCancel_rsv, "UsrCancel_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCancel_rsv)
			Else
				Me.UsrCancel_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCancel_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataCancel_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCancel_rsv, "DataCancel_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCancel_rsv)
			Else
				Me.DataCancel_rsv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_rsv, "Anexos_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_rsv)
			Else
				Me.Anexos_rsv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumConf_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumConf_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumConf_rsv, "NumConf_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumConf_rsv)
			Else
				Me.NumConf_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesConfir_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.CodPesConfir_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesConfir_rsv, "CodPesConfir_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPesConfir_rsv)
			Else
				Me.CodPesConfir_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_GeraTaxaReserva_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.GeraTaxaReserva_rsv) Then
				Return String.Empty
			Else
				' A Bit column read as text through GetBooleanAsString. NULL still becomes
				' String.Empty, so three states can be told apart: true, false and NULL.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GeraTaxaReserva_rsv, "GeraTaxaReserva_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.GeraTaxaReserva_rsv)
			Else
				' SetBooleanAsString turns the text into a Boolean, and the typed setter stores
				' it.
				Me.GeraTaxaReserva_rsv = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValReserva_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.ValReserva_rsv) Then
				Return String.Empty
			Else
				' The Double value is formatted by GetDoubleAsString, the only Double converter
				' used in this class.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValReserva_rsv, "ValReserva_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValReserva_rsv)
			Else
				' The converted Double goes through the ValReserva_rsv setter, so the text and
				' typed paths store the same value.
				Me.ValReserva_rsv = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ReservaPaga_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.ReservaPaga_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReservaPaga_rsv, "ReservaPaga_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ReservaPaga_rsv)
			Else
				Me.ReservaPaga_rsv = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_rsv, "Banco_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Banco_rsv)
			Else
				' Banco_rsv follows the SmallInt conversion pair used by s_Empresa_rsv and
				' s_CodDvg_rsv.
				Me.Banco_rsv = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_rsv, "Conta_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Conta_rsv)
			Else
				Me.Conta_rsv = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEs_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumEs_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEs_rsv, "NumEs_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEs_rsv)
			Else
				Me.NumEs_rsv = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EntSai_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.EntSai_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSai_rsv, "EntSai_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EntSai_rsv)
			Else
				Me.EntSai_rsv = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_rsv() As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_rsv) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rsv, "DataCad_rsv"))
			End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_rsv)
			Else
				' The last string accessor. A new column needs its own s_ property written to this
				' pattern, with the converter that matches its type.
				Me.DataCad_rsv = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Parameter definitions, one per column. Each name is the column name prefixed with "@".
	''' The insert builder strips the "@" to recover the column name, so the two must stay in
	''' step. Each property access calls the factory again instead of returning a stored object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_rsv() As UAUADODB.Parameter
			Get
			    ' Fixed-size numeric and date types are passed with size 0. Only the VarChar
			    ' parameters carry a length.
			    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rsv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProd_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumProd_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPer_rsv() As UAUADODB.Parameter
			Get
			    ' NumPer and NumProd are both Int with size 0, so a parameter list that mixes them
			    ' up still has the right types. Only the "@" names show which is which.
			    Return UAUADODBUtil.CriaADODBAParameter("@NumPer_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Num_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodDvg_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_rsv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Vendedor_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Vendedor_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Login_rsv() As UAUADODB.Parameter
			Get
			    ' Login_rsv, UsrConfir_rsv and UsrCancel_rsv are all VarChar with length 8.
			    Return UAUADODBUtil.CriaADODBAParameter("@Login_rsv", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Data_rsv() As UAUADODB.Parameter
			Get
			    ' DateTime parameters pass size 0 like the numeric ones. Data, DataConfir,
			    ' DataCancel and DataCad all use this form.
			    Return UAUADODBUtil.CriaADODBAParameter("@Data_rsv", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Periodo_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Periodo_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cliente_rsv() As UAUADODB.Parameter
			Get
			    ' Cliente_rsv allows up to 150 characters, Fone_rsv 30 and Conta_rsv 20.
			    Return UAUADODBUtil.CriaADODBAParameter("@Cliente_rsv", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Fone_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Fone_rsv", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property TempoIndet_rsv() As UAUADODB.Parameter
			Get
			    ' TinyInt parameters back the four Byte columns: TempoIndet, Status, Anexos and
			    ' EntSai.
			    Return UAUADODBUtil.CriaADODBAParameter("@TempoIndet_rsv", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Status_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Status_rsv", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProposta_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumProposta_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataConfir_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataConfir_rsv", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrConfir_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@UsrConfir_rsv", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCancel_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@UsrCancel_rsv", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCancel_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_rsv", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Anexos_rsv", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumConf_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumConf_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesConfir_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@CodPesConfir_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GeraTaxaReserva_rsv() As UAUADODB.Parameter
			Get
			    ' Bit parameters back the two Boolean columns, GeraTaxaReserva and ReservaPaga.
			    Return UAUADODBUtil.CriaADODBAParameter("@GeraTaxaReserva_rsv", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValReserva_rsv() As UAUADODB.Parameter
			Get
				' Unlike the other parameters, this one uses the UAUADODB data type enum and a
				' four-argument factory overload, passing 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValReserva_rsv", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ReservaPaga_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@ReservaPaga_rsv", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_rsv() As UAUADODB.Parameter
			Get
			    ' SmallInt again, matching the Int16 accessor for Banco_rsv.
			    Return UAUADODBUtil.CriaADODBAParameter("@Banco_rsv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@Conta_rsv", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property NumEs_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumEs_rsv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EntSai_rsv() As UAUADODB.Parameter
			Get
			    Return UAUADODBUtil.CriaADODBAParameter("@EntSai_rsv", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_rsv() As UAUADODB.Parameter
			Get
			    ' The last definition. CreateParameters appends it last, so it becomes the last
			    ' column of the insert statement.
			    Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rsv", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Stays Nothing until Where is first read. It then holds the builder whose cached filters must
	''' be kept in step with this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Created on first access and reused afterwards. Filters added through it stay on this
	''' entity's Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Me is passed so the builder can reach this entity's Query and QuerySource when
				' it registers filters.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Aggregate is first read, as with _whereClause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created on first access and reused afterwards. Aggregates added through it stay on this
	''' entity's Query until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Built over this entity, so every aggregate it adds goes into this entity's
				' Query.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds "INSERT INTO [Reserva] (cols) VALUES (?,...)" from the full parameter list, so
	''' every column is always listed. Nullable columns need their NULL state set on the row,
	''' not omitted from the statement.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' CommandClass is the concrete interop class behind the Command interface. A new command
		' is built on every call, so no command is shared between saves.
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim sqlCmd As StringBuilder = New StringBuilder()
		Dim sqlCmdValues As StringBuilder = New StringBuilder()

		' A text command, so the string built below is sent as written, and its "?" marks are
		' bound by position.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fills cmd.Parameters with all 29 columns. The loop below walks this same collection, so
		' the column list and the placeholders come out in matching order.
		Me.CreateParameters(cmd)

		Dim param As UAUADODB.Parameter
		' Each pass adds one column and one placeholder. After the first two passes the column
		' text is "[Empresa_rsv],[NumProd_rsv]," and the values text is "?,?,". The trailing
		' commas are removed when the statement is assembled.
		For Each param In cmd.Parameters
			' Brackets keep each name from being read as a keyword.
			sqlCmd.Append("[")
			' The column name is the parameter name without "@". Example: "@Fone_rsv" becomes
			' "[Fone_rsv]".
			sqlCmd.Append(param.Name.Replace("@", ""))
			sqlCmd.Append("],")

			' The placeholders are positional, so values bind in the order CreateParameters
			' appends them. With 29 parameters there are 29 "?" marks.
			sqlCmdValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. This relies on
		' CreateParameters adding at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCmd.ToString(0, sqlCmd.Length - 1), sqlCmdValues.ToString(0, sqlCmdValues.Length - 1))

		' Assigning to the function name returns cmd. This method only shapes the command, and no
		' parameter Value is set here.
		GetInsertCommand = cmd
	End Function

	''' <summary>
	''' Uses the same full parameter list as insert. The SET and WHERE text comes from the base
	''' class's GetSQLUpdate, built over these parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		' A fresh command for each update, like the insert.
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The same 29 parameters as the insert, key columns included. GetSQLUpdate builds its text
		' from exactly this collection.
		Me.CreateParameters(cmd)

		' The SET and WHERE text depends on the base class and on the parameter names created
		' above.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		GetUpdateCommand = cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended. The text is their declaration prefix followed
	''' by a DELETE limited by the base class's primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlCmd As New StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()

		' Text command, like insert and update.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The key parameters are appended as Empresa, NumProd, NumPer, Num, the same order as
		' LoadByPrimaryKey's dictionary and the first four entries of CreateParameters.
		cmd.Parameters.Append(Parameters.Empresa_rsv)

		cmd.Parameters.Append(Parameters.NumProd_rsv)

		cmd.Parameters.Append(Parameters.NumPer_rsv)

		cmd.Parameters.Append(Parameters.Num_rsv)

		' The declaration prefix is written first, and the DELETE is appended to it on the
		' next line.
		cmd.CommandText  = UAUADODBUtil.CriaDeclaracaoParametros( cmd )

		' The finished text has the shape: declarations, then "DELETE FROM [Reserva] WHERE ", then
		' the key condition. The table name again comes from QuerySource.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		' Only the command is returned. No value is bound to the key parameters here.
		GetDeleteCommand = cmd
	End Function

	''' <summary>
	''' Appends one parameter per column. This order sets both the column list and the "?" order
	''' in the insert. Reordering these lines changes which value lands in which column, so a
	''' new column must be added here as well as to Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The keys go first, in the order Empresa, NumProd, NumPer, Num. This places them in the
		' first four positions of the insert.
		cmd.Parameters.Append(Parameters.Empresa_rsv)
		cmd.Parameters.Append(Parameters.NumProd_rsv)
		cmd.Parameters.Append(Parameters.NumPer_rsv)
		cmd.Parameters.Append(Parameters.Num_rsv)
		' The non-key columns follow in ColumnNames order, from CodDvg_rsv to DataCad_rsv.
		cmd.Parameters.Append(Parameters.CodDvg_rsv)
		cmd.Parameters.Append(Parameters.Vendedor_rsv)
		cmd.Parameters.Append(Parameters.Login_rsv)
		cmd.Parameters.Append(Parameters.Data_rsv)
		cmd.Parameters.Append(Parameters.Periodo_rsv)
		cmd.Parameters.Append(Parameters.Cliente_rsv)
		cmd.Parameters.Append(Parameters.Fone_rsv)
		cmd.Parameters.Append(Parameters.TempoIndet_rsv)
		cmd.Parameters.Append(Parameters.Status_rsv)
		cmd.Parameters.Append(Parameters.NumProposta_rsv)
		cmd.Parameters.Append(Parameters.DataConfir_rsv)
		cmd.Parameters.Append(Parameters.UsrConfir_rsv)
		cmd.Parameters.Append(Parameters.UsrCancel_rsv)
		cmd.Parameters.Append(Parameters.DataCancel_rsv)
		cmd.Parameters.Append(Parameters.Anexos_rsv)
		cmd.Parameters.Append(Parameters.NumConf_rsv)
		cmd.Parameters.Append(Parameters.CodPesConfir_rsv)
		cmd.Parameters.Append(Parameters.GeraTaxaReserva_rsv)
		' ValReserva_rsv is the 23rd parameter, so it is the 23rd bracketed column and the 23rd
		' "?" in the insert.
		cmd.Parameters.Append(Parameters.ValReserva_rsv)
		cmd.Parameters.Append(Parameters.ReservaPaga_rsv)
		cmd.Parameters.Append(Parameters.Banco_rsv)
		cmd.Parameters.Append(Parameters.Conta_rsv)
		cmd.Parameters.Append(Parameters.NumEs_rsv)
		cmd.Parameters.Append(Parameters.EntSai_rsv)
		' The 29th and last entry. A column appended after it becomes the last name and the last
		' placeholder in the insert.
		cmd.Parameters.Append(Parameters.DataCad_rsv)

	End Sub

	''' <summary>
	''' Per-column equality filters for this entity's query. The typed properties below are
	''' cached, while the TearOff properties are not.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept as a BusinessEntity. The builder uses only its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off object is created once per clause and then reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created once for each clause, so all cached properties share one
				' tear-off object.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps its owning clause and reaches the entity through that clause's
			''' private _entity field, which a nested class may access.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read of a tear-off property creates a new WhereParameter and adds it to
			''' the query. Reading the same column twice adds two filters. The same holds for
			''' every tear-off property below.
			''' </summary>
			Public ReadOnly Property Empresa_rsv() As WhereParameter
				Get
					' Each filter is an Equal comparison on one column and carries a new Parameter
					' object from Parameters.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rsv, Parameters.Empresa_rsv, WhereParameter.Operand.Equal)
					' The filter is registered under QuerySource, which ties it to the Reserva
					' table in the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returned so the caller can go on to configure the filter that has just been
					' registered.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_rsv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_rsv, Parameters.NumProd_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_rsv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_rsv, Parameters.NumPer_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_rsv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rsv, Parameters.Num_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDvg_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDvg_rsv, Parameters.CodDvg_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vendedor_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Vendedor_rsv, Parameters.Vendedor_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Login_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_rsv, Parameters.Login_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_rsv, Parameters.Data_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodo_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_rsv, Parameters.Periodo_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_rsv, Parameters.Cliente_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Fone_rsv, Parameters.Fone_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TempoIndet_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoIndet_rsv, Parameters.TempoIndet_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_rsv, Parameters.Status_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProposta_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProposta_rsv, Parameters.NumProposta_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataConfir_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConfir_rsv, Parameters.DataConfir_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConfir_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrConfir_rsv, Parameters.UsrConfir_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCancel_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCancel_rsv, Parameters.UsrCancel_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancel_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCancel_rsv, Parameters.DataCancel_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_rsv, Parameters.Anexos_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumConf_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumConf_rsv, Parameters.NumConf_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesConfir_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesConfir_rsv, Parameters.CodPesConfir_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GeraTaxaReserva_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.GeraTaxaReserva_rsv, Parameters.GeraTaxaReserva_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValReserva_rsv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValReserva_rsv, Parameters.ValReserva_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReservaPaga_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ReservaPaga_rsv, Parameters.ReservaPaga_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rsv, Parameters.Banco_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_rsv, Parameters.Conta_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEs_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_rsv, Parameters.NumEs_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EntSai_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_rsv, Parameters.EntSai_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rsv() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rsv, Parameters.DataCad_rsv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The owning WhereClause. It is set once in the constructor and never replaced.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Cached wrapper over the tear-off. The first read adds the filter to the query, and
		''' later reads return that same parameter without adding another.
		''' </summary>
		Public ReadOnly Property Empresa_rsv() As WhereParameter
			Get
				' Nothing means no filter on this column has gone through the cached path since
				' the clause was created or last reset.
				If _Empresa_rsv_W Is Nothing Then
					' Goes through TearOff once, and that read adds the filter. If a caller also
					' reads TearOff.Empresa_rsv directly, a second Equal filter on the same column
					' is still added.
					_Empresa_rsv_W = TearOff.Empresa_rsv
				End If
				Return _Empresa_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumProd_rsv() As WhereParameter
			Get
				If _NumProd_rsv_W Is Nothing Then
					_NumProd_rsv_W = TearOff.NumProd_rsv
				End If
				Return _NumProd_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumPer_rsv() As WhereParameter
			Get
				If _NumPer_rsv_W Is Nothing Then
					_NumPer_rsv_W = TearOff.NumPer_rsv
				End If
				Return _NumPer_rsv_W
			End Get
		End Property

		Public ReadOnly Property Num_rsv() As WhereParameter
			Get
				' Filtering on all four key columns through these cached properties adds exactly
				' four Equal filters, one per column, however often each property is read.
				If _Num_rsv_W Is Nothing Then
					_Num_rsv_W = TearOff.Num_rsv
				End If
				Return _Num_rsv_W
			End Get
		End Property

		Public ReadOnly Property CodDvg_rsv() As WhereParameter
			Get
				If _CodDvg_rsv_W Is Nothing Then
					_CodDvg_rsv_W = TearOff.CodDvg_rsv
				End If
				Return _CodDvg_rsv_W
			End Get
		End Property

		Public ReadOnly Property Vendedor_rsv() As WhereParameter
			Get
				If _Vendedor_rsv_W Is Nothing Then
					_Vendedor_rsv_W = TearOff.Vendedor_rsv
				End If
				Return _Vendedor_rsv_W
			End Get
		End Property

		Public ReadOnly Property Login_rsv() As WhereParameter
			Get
				If _Login_rsv_W Is Nothing Then
					_Login_rsv_W = TearOff.Login_rsv
				End If
				Return _Login_rsv_W
			End Get
		End Property

		Public ReadOnly Property Data_rsv() As WhereParameter
			Get
				If _Data_rsv_W Is Nothing Then
					_Data_rsv_W = TearOff.Data_rsv
				End If
				Return _Data_rsv_W
			End Get
		End Property

		Public ReadOnly Property Periodo_rsv() As WhereParameter
			Get
				If _Periodo_rsv_W Is Nothing Then
					_Periodo_rsv_W = TearOff.Periodo_rsv
				End If
				Return _Periodo_rsv_W
			End Get
		End Property

		Public ReadOnly Property Cliente_rsv() As WhereParameter
			Get
				If _Cliente_rsv_W Is Nothing Then
					_Cliente_rsv_W = TearOff.Cliente_rsv
				End If
				Return _Cliente_rsv_W
			End Get
		End Property

		Public ReadOnly Property Fone_rsv() As WhereParameter
			Get
				If _Fone_rsv_W Is Nothing Then
					_Fone_rsv_W = TearOff.Fone_rsv
				End If
				Return _Fone_rsv_W
			End Get
		End Property

		Public ReadOnly Property TempoIndet_rsv() As WhereParameter
			Get
				If _TempoIndet_rsv_W Is Nothing Then
					_TempoIndet_rsv_W = TearOff.TempoIndet_rsv
				End If
				Return _TempoIndet_rsv_W
			End Get
		End Property

		Public ReadOnly Property Status_rsv() As WhereParameter
			Get
				If _Status_rsv_W Is Nothing Then
					_Status_rsv_W = TearOff.Status_rsv
				End If
				Return _Status_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumProposta_rsv() As WhereParameter
			Get
				If _NumProposta_rsv_W Is Nothing Then
					_NumProposta_rsv_W = TearOff.NumProposta_rsv
				End If
				Return _NumProposta_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataConfir_rsv() As WhereParameter
			Get
				If _DataConfir_rsv_W Is Nothing Then
					_DataConfir_rsv_W = TearOff.DataConfir_rsv
				End If
				Return _DataConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property UsrConfir_rsv() As WhereParameter
			Get
				If _UsrConfir_rsv_W Is Nothing Then
					_UsrConfir_rsv_W = TearOff.UsrConfir_rsv
				End If
				Return _UsrConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property UsrCancel_rsv() As WhereParameter
			Get
				If _UsrCancel_rsv_W Is Nothing Then
					_UsrCancel_rsv_W = TearOff.UsrCancel_rsv
				End If
				Return _UsrCancel_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataCancel_rsv() As WhereParameter
			Get
				If _DataCancel_rsv_W Is Nothing Then
					_DataCancel_rsv_W = TearOff.DataCancel_rsv
				End If
				Return _DataCancel_rsv_W
			End Get
		End Property

		Public ReadOnly Property Anexos_rsv() As WhereParameter
			Get
				If _Anexos_rsv_W Is Nothing Then
					_Anexos_rsv_W = TearOff.Anexos_rsv
				End If
				Return _Anexos_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumConf_rsv() As WhereParameter
			Get
				If _NumConf_rsv_W Is Nothing Then
					_NumConf_rsv_W = TearOff.NumConf_rsv
				End If
				Return _NumConf_rsv_W
			End Get
		End Property

		Public ReadOnly Property CodPesConfir_rsv() As WhereParameter
			Get
				If _CodPesConfir_rsv_W Is Nothing Then
					_CodPesConfir_rsv_W = TearOff.CodPesConfir_rsv
				End If
				Return _CodPesConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property GeraTaxaReserva_rsv() As WhereParameter
			Get
				If _GeraTaxaReserva_rsv_W Is Nothing Then
					_GeraTaxaReserva_rsv_W = TearOff.GeraTaxaReserva_rsv
				End If
				Return _GeraTaxaReserva_rsv_W
			End Get
		End Property

		Public ReadOnly Property ValReserva_rsv() As WhereParameter
			Get
				If _ValReserva_rsv_W Is Nothing Then
					_ValReserva_rsv_W = TearOff.ValReserva_rsv
				End If
				Return _ValReserva_rsv_W
			End Get
		End Property

		Public ReadOnly Property ReservaPaga_rsv() As WhereParameter
			Get
				If _ReservaPaga_rsv_W Is Nothing Then
					_ReservaPaga_rsv_W = TearOff.ReservaPaga_rsv
				End If
				Return _ReservaPaga_rsv_W
			End Get
		End Property

		Public ReadOnly Property Banco_rsv() As WhereParameter
			Get
				If _Banco_rsv_W Is Nothing Then
					_Banco_rsv_W = TearOff.Banco_rsv
				End If
				Return _Banco_rsv_W
			End Get
		End Property

		Public ReadOnly Property Conta_rsv() As WhereParameter
			Get
				If _Conta_rsv_W Is Nothing Then
					_Conta_rsv_W = TearOff.Conta_rsv
				End If
				Return _Conta_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumEs_rsv() As WhereParameter
			Get
				If _NumEs_rsv_W Is Nothing Then
					_NumEs_rsv_W = TearOff.NumEs_rsv
				End If
				Return _NumEs_rsv_W
			End Get
		End Property

		Public ReadOnly Property EntSai_rsv() As WhereParameter
			Get
				If _EntSai_rsv_W Is Nothing Then
					_EntSai_rsv_W = TearOff.EntSai_rsv
				End If
				Return _EntSai_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rsv() As WhereParameter
			Get
				If _DataCad_rsv_W Is Nothing Then
					_DataCad_rsv_W = TearOff.DataCad_rsv
				End If
				Return _DataCad_rsv_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached filter and flushes the query's where parameters. The caches and
		''' the query have to be cleared together. Otherwise a later read would return a
		''' parameter that is no longer part of the query.
		''' </summary>
		Public Sub WhereClauseReset()

			' Only this clause's own cache fields are cleared. The tear-off object is kept and
			' reused after the reset.
			_Empresa_rsv_W = Nothing
			_NumProd_rsv_W = Nothing
			_NumPer_rsv_W = Nothing
			_Num_rsv_W = Nothing
			_CodDvg_rsv_W = Nothing
			_Vendedor_rsv_W = Nothing
			_Login_rsv_W = Nothing
			_Data_rsv_W = Nothing
			_Periodo_rsv_W = Nothing
			_Cliente_rsv_W = Nothing
			_Fone_rsv_W = Nothing
			_TempoIndet_rsv_W = Nothing
			_Status_rsv_W = Nothing
			_NumProposta_rsv_W = Nothing
			_DataConfir_rsv_W = Nothing
			_UsrConfir_rsv_W = Nothing
			_UsrCancel_rsv_W = Nothing
			_DataCancel_rsv_W = Nothing
			_Anexos_rsv_W = Nothing
			_NumConf_rsv_W = Nothing
			_CodPesConfir_rsv_W = Nothing
			_GeraTaxaReserva_rsv_W = Nothing
			_ValReserva_rsv_W = Nothing
			_ReservaPaga_rsv_W = Nothing
			_Banco_rsv_W = Nothing
			_Conta_rsv_W = Nothing
			_NumEs_rsv_W = Nothing
			_EntSai_rsv_W = Nothing
			_DataCad_rsv_W = Nothing
			' Runs after the caches are cleared, so both the cached entries and the query's
			' list end up empty.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Each field starts as Nothing and is set only by its matching property. WhereClauseReset
		''' puts each one back to Nothing.
		''' </summary>
		Private _Empresa_rsv_W As WhereParameter = Nothing
		Private _NumProd_rsv_W As WhereParameter = Nothing
		Private _NumPer_rsv_W As WhereParameter = Nothing
		Private _Num_rsv_W As WhereParameter = Nothing
		Private _CodDvg_rsv_W As WhereParameter = Nothing
		Private _Vendedor_rsv_W As WhereParameter = Nothing
		Private _Login_rsv_W As WhereParameter = Nothing
		Private _Data_rsv_W As WhereParameter = Nothing
		Private _Periodo_rsv_W As WhereParameter = Nothing
		Private _Cliente_rsv_W As WhereParameter = Nothing
		Private _Fone_rsv_W As WhereParameter = Nothing
		Private _TempoIndet_rsv_W As WhereParameter = Nothing
		Private _Status_rsv_W As WhereParameter = Nothing
		Private _NumProposta_rsv_W As WhereParameter = Nothing
		Private _DataConfir_rsv_W As WhereParameter = Nothing
		Private _UsrConfir_rsv_W As WhereParameter = Nothing
		Private _UsrCancel_rsv_W As WhereParameter = Nothing
		Private _DataCancel_rsv_W As WhereParameter = Nothing
		Private _Anexos_rsv_W As WhereParameter = Nothing
		Private _NumConf_rsv_W As WhereParameter = Nothing
		Private _CodPesConfir_rsv_W As WhereParameter = Nothing
		Private _GeraTaxaReserva_rsv_W As WhereParameter = Nothing
		Private _ValReserva_rsv_W As WhereParameter = Nothing
		Private _ReservaPaga_rsv_W As WhereParameter = Nothing
		Private _Banco_rsv_W As WhereParameter = Nothing
		Private _Conta_rsv_W As WhereParameter = Nothing
		Private _NumEs_rsv_W As WhereParameter = Nothing
		Private _EntSai_rsv_W As WhereParameter = Nothing
		Private _DataCad_rsv_W As WhereParameter = Nothing
		''' <summary>
		''' The entity whose Query receives every filter from this clause and from its tear-off.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Per-column aggregate parameters for this entity's query. The caching rules match
	''' WhereClause: the typed properties are cached, and the tear-off properties add a new
	''' parameter on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Holds the entity so aggregates can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per clause, shared by all the cached aggregate properties.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		''' <summary>
		''' Each read adds a new AggregateParameter to the query, so reading the same column
		''' twice adds it twice.
		''' </summary>
		Public ReadOnly Property Empresa_rsv() As AggregateParameter
			Get
				' Unlike the where filters, an aggregate parameter is built from only the column
				' name and a Parameter, with no operand.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rsv, Parameters.Empresa_rsv)
				' Added with no table name, whereas where filters pass QuerySource to
				' AddWhereParemeter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProd_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_rsv, Parameters.NumProd_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPer_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_rsv, Parameters.NumPer_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rsv, Parameters.Num_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDvg_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDvg_rsv, Parameters.CodDvg_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Vendedor_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Vendedor_rsv, Parameters.Vendedor_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Login_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Login_rsv, Parameters.Login_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_rsv, Parameters.Data_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Periodo_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_rsv, Parameters.Periodo_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cliente_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_rsv, Parameters.Cliente_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Fone_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fone_rsv, Parameters.Fone_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TempoIndet_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TempoIndet_rsv, Parameters.TempoIndet_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_rsv, Parameters.Status_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProposta_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProposta_rsv, Parameters.NumProposta_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataConfir_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConfir_rsv, Parameters.DataConfir_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrConfir_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrConfir_rsv, Parameters.UsrConfir_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCancel_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCancel_rsv, Parameters.UsrCancel_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCancel_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCancel_rsv, Parameters.DataCancel_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_rsv, Parameters.Anexos_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumConf_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumConf_rsv, Parameters.NumConf_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesConfir_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesConfir_rsv, Parameters.CodPesConfir_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GeraTaxaReserva_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GeraTaxaReserva_rsv, Parameters.GeraTaxaReserva_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValReserva_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValReserva_rsv, Parameters.ValReserva_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReservaPaga_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReservaPaga_rsv, Parameters.ReservaPaga_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_rsv, Parameters.Banco_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_rsv, Parameters.Conta_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEs_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_rsv, Parameters.NumEs_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EntSai_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_rsv, Parameters.EntSai_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_rsv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rsv, Parameters.DataCad_rsv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' The owning AggregateClause, through which the tear-off reaches the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Cached: only the first read adds the aggregate to the query.
		''' </summary>
		Public ReadOnly Property Empresa_rsv() As AggregateParameter
			Get
				' Nothing until the first read, or after AggregateClauseReset. The same pattern
				' repeats for every column below.
				If _Empresa_rsv_W Is Nothing Then
					_Empresa_rsv_W = TearOff.Empresa_rsv
				End If
				Return _Empresa_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumProd_rsv() As AggregateParameter
			Get
				If _NumProd_rsv_W Is Nothing Then
					_NumProd_rsv_W = TearOff.NumProd_rsv
				End If
				Return _NumProd_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumPer_rsv() As AggregateParameter
			Get
				If _NumPer_rsv_W Is Nothing Then
					_NumPer_rsv_W = TearOff.NumPer_rsv
				End If
				Return _NumPer_rsv_W
			End Get
		End Property

		Public ReadOnly Property Num_rsv() As AggregateParameter
			Get
				If _Num_rsv_W Is Nothing Then
					_Num_rsv_W = TearOff.Num_rsv
				End If
				Return _Num_rsv_W
			End Get
		End Property

		Public ReadOnly Property CodDvg_rsv() As AggregateParameter
			Get
				If _CodDvg_rsv_W Is Nothing Then
					_CodDvg_rsv_W = TearOff.CodDvg_rsv
				End If
				Return _CodDvg_rsv_W
			End Get
		End Property

		Public ReadOnly Property Vendedor_rsv() As AggregateParameter
			Get
				If _Vendedor_rsv_W Is Nothing Then
					_Vendedor_rsv_W = TearOff.Vendedor_rsv
				End If
				Return _Vendedor_rsv_W
			End Get
		End Property

		Public ReadOnly Property Login_rsv() As AggregateParameter
			Get
				If _Login_rsv_W Is Nothing Then
					_Login_rsv_W = TearOff.Login_rsv
				End If
				Return _Login_rsv_W
			End Get
		End Property

		Public ReadOnly Property Data_rsv() As AggregateParameter
			Get
				If _Data_rsv_W Is Nothing Then
					_Data_rsv_W = TearOff.Data_rsv
				End If
				Return _Data_rsv_W
			End Get
		End Property

		Public ReadOnly Property Periodo_rsv() As AggregateParameter
			Get
				If _Periodo_rsv_W Is Nothing Then
					_Periodo_rsv_W = TearOff.Periodo_rsv
				End If
				Return _Periodo_rsv_W
			End Get
		End Property

		Public ReadOnly Property Cliente_rsv() As AggregateParameter
			Get
				If _Cliente_rsv_W Is Nothing Then
					_Cliente_rsv_W = TearOff.Cliente_rsv
				End If
				Return _Cliente_rsv_W
			End Get
		End Property

		Public ReadOnly Property Fone_rsv() As AggregateParameter
			Get
				If _Fone_rsv_W Is Nothing Then
					_Fone_rsv_W = TearOff.Fone_rsv
				End If
				Return _Fone_rsv_W
			End Get
		End Property

		Public ReadOnly Property TempoIndet_rsv() As AggregateParameter
			Get
				If _TempoIndet_rsv_W Is Nothing Then
					_TempoIndet_rsv_W = TearOff.TempoIndet_rsv
				End If
				Return _TempoIndet_rsv_W
			End Get
		End Property

		Public ReadOnly Property Status_rsv() As AggregateParameter
			Get
				If _Status_rsv_W Is Nothing Then
					_Status_rsv_W = TearOff.Status_rsv
				End If
				Return _Status_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumProposta_rsv() As AggregateParameter
			Get
				If _NumProposta_rsv_W Is Nothing Then
					_NumProposta_rsv_W = TearOff.NumProposta_rsv
				End If
				Return _NumProposta_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataConfir_rsv() As AggregateParameter
			Get
				If _DataConfir_rsv_W Is Nothing Then
					_DataConfir_rsv_W = TearOff.DataConfir_rsv
				End If
				Return _DataConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property UsrConfir_rsv() As AggregateParameter
			Get
				If _UsrConfir_rsv_W Is Nothing Then
					_UsrConfir_rsv_W = TearOff.UsrConfir_rsv
				End If
				Return _UsrConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property UsrCancel_rsv() As AggregateParameter
			Get
				If _UsrCancel_rsv_W Is Nothing Then
					_UsrCancel_rsv_W = TearOff.UsrCancel_rsv
				End If
				Return _UsrCancel_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataCancel_rsv() As AggregateParameter
			Get
				If _DataCancel_rsv_W Is Nothing Then
					_DataCancel_rsv_W = TearOff.DataCancel_rsv
				End If
				Return _DataCancel_rsv_W
			End Get
		End Property

		Public ReadOnly Property Anexos_rsv() As AggregateParameter
			Get
				If _Anexos_rsv_W Is Nothing Then
					_Anexos_rsv_W = TearOff.Anexos_rsv
				End If
				Return _Anexos_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumConf_rsv() As AggregateParameter
			Get
				If _NumConf_rsv_W Is Nothing Then
					_NumConf_rsv_W = TearOff.NumConf_rsv
				End If
				Return _NumConf_rsv_W
			End Get
		End Property

		Public ReadOnly Property CodPesConfir_rsv() As AggregateParameter
			Get
				If _CodPesConfir_rsv_W Is Nothing Then
					_CodPesConfir_rsv_W = TearOff.CodPesConfir_rsv
				End If
				Return _CodPesConfir_rsv_W
			End Get
		End Property

		Public ReadOnly Property GeraTaxaReserva_rsv() As AggregateParameter
			Get
				If _GeraTaxaReserva_rsv_W Is Nothing Then
					_GeraTaxaReserva_rsv_W = TearOff.GeraTaxaReserva_rsv
				End If
				Return _GeraTaxaReserva_rsv_W
			End Get
		End Property

		Public ReadOnly Property ValReserva_rsv() As AggregateParameter
			Get
				If _ValReserva_rsv_W Is Nothing Then
					_ValReserva_rsv_W = TearOff.ValReserva_rsv
				End If
				Return _ValReserva_rsv_W
			End Get
		End Property

		Public ReadOnly Property ReservaPaga_rsv() As AggregateParameter
			Get
				If _ReservaPaga_rsv_W Is Nothing Then
					_ReservaPaga_rsv_W = TearOff.ReservaPaga_rsv
				End If
				Return _ReservaPaga_rsv_W
			End Get
		End Property

		Public ReadOnly Property Banco_rsv() As AggregateParameter
			Get
				If _Banco_rsv_W Is Nothing Then
					_Banco_rsv_W = TearOff.Banco_rsv
				End If
				Return _Banco_rsv_W
			End Get
		End Property

		Public ReadOnly Property Conta_rsv() As AggregateParameter
			Get
				If _Conta_rsv_W Is Nothing Then
					_Conta_rsv_W = TearOff.Conta_rsv
				End If
				Return _Conta_rsv_W
			End Get
		End Property

		Public ReadOnly Property NumEs_rsv() As AggregateParameter
			Get
				If _NumEs_rsv_W Is Nothing Then
					_NumEs_rsv_W = TearOff.NumEs_rsv
				End If
				Return _NumEs_rsv_W
			End Get
		End Property

		Public ReadOnly Property EntSai_rsv() As AggregateParameter
			Get
				If _EntSai_rsv_W Is Nothing Then
					_EntSai_rsv_W = TearOff.EntSai_rsv
				End If
				Return _EntSai_rsv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rsv() As AggregateParameter
			Get
				If _DataCad_rsv_W Is Nothing Then
					_DataCad_rsv_W = TearOff.DataCad_rsv
				End If
				Return _DataCad_rsv_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query. Both happen
		''' together, for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Only the cached references are cleared here. The query is flushed after all of them,
			' in the same order as WhereClauseReset.
			_Empresa_rsv_W = Nothing
			_NumProd_rsv_W = Nothing
			_NumPer_rsv_W = Nothing
			_Num_rsv_W = Nothing
			_CodDvg_rsv_W = Nothing
			_Vendedor_rsv_W = Nothing
			_Login_rsv_W = Nothing
			_Data_rsv_W = Nothing
			_Periodo_rsv_W = Nothing
			_Cliente_rsv_W = Nothing
			_Fone_rsv_W = Nothing
			_TempoIndet_rsv_W = Nothing
			_Status_rsv_W = Nothing
			_NumProposta_rsv_W = Nothing
			_DataConfir_rsv_W = Nothing
			_UsrConfir_rsv_W = Nothing
			_UsrCancel_rsv_W = Nothing
			_DataCancel_rsv_W = Nothing
			_Anexos_rsv_W = Nothing
			_NumConf_rsv_W = Nothing
			_CodPesConfir_rsv_W = Nothing
			_GeraTaxaReserva_rsv_W = Nothing
			_ValReserva_rsv_W = Nothing
			_ReservaPaga_rsv_W = Nothing
			_Banco_rsv_W = Nothing
			_Conta_rsv_W = Nothing
			_NumEs_rsv_W = Nothing
			_EntSai_rsv_W = Nothing
			_DataCad_rsv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' One cache field per column, each set by its own property and cleared by
		''' AggregateClauseReset.
		''' </summary>
		Private _Empresa_rsv_W As AggregateParameter = Nothing
		Private _NumProd_rsv_W As AggregateParameter = Nothing
		Private _NumPer_rsv_W As AggregateParameter = Nothing
		Private _Num_rsv_W As AggregateParameter = Nothing
		Private _CodDvg_rsv_W As AggregateParameter = Nothing
		Private _Vendedor_rsv_W As AggregateParameter = Nothing
		Private _Login_rsv_W As AggregateParameter = Nothing
		Private _Data_rsv_W As AggregateParameter = Nothing
		Private _Periodo_rsv_W As AggregateParameter = Nothing
		Private _Cliente_rsv_W As AggregateParameter = Nothing
		Private _Fone_rsv_W As AggregateParameter = Nothing
		Private _TempoIndet_rsv_W As AggregateParameter = Nothing
		Private _Status_rsv_W As AggregateParameter = Nothing
		Private _NumProposta_rsv_W As AggregateParameter = Nothing
		Private _DataConfir_rsv_W As AggregateParameter = Nothing
		Private _UsrConfir_rsv_W As AggregateParameter = Nothing
		Private _UsrCancel_rsv_W As AggregateParameter = Nothing
		Private _DataCancel_rsv_W As AggregateParameter = Nothing
		Private _Anexos_rsv_W As AggregateParameter = Nothing
		Private _NumConf_rsv_W As AggregateParameter = Nothing
		Private _CodPesConfir_rsv_W As AggregateParameter = Nothing
		Private _GeraTaxaReserva_rsv_W As AggregateParameter = Nothing
		Private _ValReserva_rsv_W As AggregateParameter = Nothing
		Private _ReservaPaga_rsv_W As AggregateParameter = Nothing
		Private _Banco_rsv_W As AggregateParameter = Nothing
		Private _Conta_rsv_W As AggregateParameter = Nothing
		Private _NumEs_rsv_W As AggregateParameter = Nothing
		Private _EntSai_rsv_W As AggregateParameter = Nothing
		Private _DataCad_rsv_W As AggregateParameter = Nothing
		''' <summary>
		''' The entity whose Query collects the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Positions the cursor on the row at a zero-based Index, always starting from the first
	''' row. An Index at or above RowCount moves to the last row, and an Index at or below
	''' zero leaves the cursor on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Out of range on the high side: the cursor steps RowCount - 1 times from the start
		' and ends on the last row. Example: with RowCount 5 and Index 7, there are 4
		' MoveNext calls.
		If Index >= Me.RowCount Then
			' The cursor starts from the first row so the step count below is exact, whatever
			' position it had before.
			Me.Rewind()
			Dim z As Integer
			' 0 To RowCount - 2 runs RowCount - 1 times. With RowCount 1 the range 0 To -1 is
			' empty, so the cursor stays on the only row. With RowCount 0 the range 0 To -2 is
			' also empty.
			For z = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		' In range: the cursor steps Index times from the first row. Example: Index 3 takes 3
		' MoveNext calls and lands on the fourth row.
		Me.Rewind()
		Dim i As Integer
		' 0 To Index - 1 runs Index times. For example, Index 1 means one MoveNext, which lands on
		' the second row.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Nothing until Joins is first read. After that, it holds the one proxy registered with this
	''' entity's Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created and registered with the Query on first access. Later accesses
	''' return the same proxy, so it is registered only once.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					' The proxy starts empty. Joins are added to it through its ListJoinsParameter
					' base.
					_joins = New JoinsProxy()
					' Registration happens only here. A JoinsProxy created any other way is
					' not seen by the query.
					Me.Query.SetJoins(_joins)
				End If
				' The same proxy on every read, so joins added through one reference are seen
				' through any other.
				Return _joins
			End Get
	End Property

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Holds no state beyond its base list.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns Nothing when no join with that alias exists. Otherwise it wraps the stored
		''' JoinParameter in a new JoinClause on every lookup, so conditions cached by one
		''' JoinClause are not seen by another. Conditions stored in the JoinParameter itself
		''' are shared.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias yields Nothing instead of going
				' to the base indexer.
				If MyBase.Contains(JoinedAlias) Then
					' Assigning to Item sets the property's return value. A new JoinClause wraps
					' the stored JoinParameter each time.
					Item = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Item = Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Wraps one joined table's JoinParameter. It adds conditions and result columns to that
	''' table's join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Keeps the join it wraps. Every condition and result column this clause adds goes into
		''' that JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built from the JoinParameter itself, not from this wrapper.
					' Tear-offs from different JoinClause objects over one join therefore read and
					' write the same condition dictionary.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off keeps only the JoinParameter and writes its conditions straight into
			''' it.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Reuses a condition already registered under this column name, or else creates an
			''' equality condition on the Reserva table and registers it. Repeated reads never
			''' add duplicates, because the JoinParameter's dictionary is keyed by column name.
			''' </summary>
			Public ReadOnly Property Empresa_rsv() As JoinCondition
				Get

					' The lookup uses the bare column name. AddJoinCondition called with no
					' FromJoinClause uses the same bare name, so both routes find a condition that
					' either one created for this column.
					If _clause.JoinConditions.ContainsKey("Empresa_rsv") Then

						Empresa_rsv = _clause.JoinConditions("Empresa_rsv")

					Else

						' The literal "Reserva" here names the table for the condition. It has
						' to match QuerySource.
						Empresa_rsv = New JoinCondition("Empresa_rsv", Parameters.Empresa_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
						' Registered in the JoinParameter, so the next read of this column from
						' any tear-off over the same join takes the ContainsKey branch.
						Me._clause.AddJoinCondition(Empresa_rsv)
					End If

				End Get
			End Property

			Public ReadOnly Property NumProd_rsv() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey("NumProd_rsv") Then

						NumProd_rsv = _clause.JoinConditions("NumProd_rsv")

					Else

						' Same pattern for NumProd_rsv. The parameter comes from Parameters, so
						' its type is Int.
						NumProd_rsv = New JoinCondition("NumProd_rsv", Parameters.NumProd_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
						Me._clause.AddJoinCondition(NumProd_rsv)
					End If

				End Get
			End Property

			Public ReadOnly Property NumPer_rsv() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey("NumPer_rsv") Then

						NumPer_rsv = _clause.JoinConditions("NumPer_rsv")

					Else

						NumPer_rsv = New JoinCondition("NumPer_rsv", Parameters.NumPer_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
						Me._clause.AddJoinCondition(NumPer_rsv)
					End If

				End Get
			End Property

			Public ReadOnly Property Num_rsv() As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey("Num_rsv") Then

						Num_rsv = _clause.JoinConditions("Num_rsv")

					Else

						Num_rsv = New JoinCondition("Num_rsv", Parameters.Num_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
						Me._clause.AddJoinCondition(Num_rsv)
					End If

				End Get
			End Property

			Public ReadOnly Property CodDvg_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("CodDvg_rsv") Then

					CodDvg_rsv = _clause.JoinConditions("CodDvg_rsv")

				Else

					CodDvg_rsv = New JoinCondition("CodDvg_rsv", Parameters.CodDvg_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(CodDvg_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Vendedor_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Vendedor_rsv") Then

					Vendedor_rsv = _clause.JoinConditions("Vendedor_rsv")

				Else

					Vendedor_rsv = New JoinCondition("Vendedor_rsv", Parameters.Vendedor_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Vendedor_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Login_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Login_rsv") Then

					Login_rsv = _clause.JoinConditions("Login_rsv")

				Else

					Login_rsv = New JoinCondition("Login_rsv", Parameters.Login_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Login_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Data_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Data_rsv") Then

					Data_rsv = _clause.JoinConditions("Data_rsv")

				Else

					Data_rsv = New JoinCondition("Data_rsv", Parameters.Data_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Data_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Periodo_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Periodo_rsv") Then

					Periodo_rsv = _clause.JoinConditions("Periodo_rsv")

				Else

					Periodo_rsv = New JoinCondition("Periodo_rsv", Parameters.Periodo_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Periodo_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Cliente_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Cliente_rsv") Then

					Cliente_rsv = _clause.JoinConditions("Cliente_rsv")

				Else

					Cliente_rsv = New JoinCondition("Cliente_rsv", Parameters.Cliente_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Cliente_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Fone_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Fone_rsv") Then

					Fone_rsv = _clause.JoinConditions("Fone_rsv")

				Else

					Fone_rsv = New JoinCondition("Fone_rsv", Parameters.Fone_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Fone_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property TempoIndet_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("TempoIndet_rsv") Then

					TempoIndet_rsv = _clause.JoinConditions("TempoIndet_rsv")

				Else

					TempoIndet_rsv = New JoinCondition("TempoIndet_rsv", Parameters.TempoIndet_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(TempoIndet_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Status_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Status_rsv") Then

					Status_rsv = _clause.JoinConditions("Status_rsv")

				Else

					Status_rsv = New JoinCondition("Status_rsv", Parameters.Status_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Status_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property NumProposta_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumProposta_rsv") Then

					NumProposta_rsv = _clause.JoinConditions("NumProposta_rsv")

				Else

					NumProposta_rsv = New JoinCondition("NumProposta_rsv", Parameters.NumProposta_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(NumProposta_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property DataConfir_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataConfir_rsv") Then

					DataConfir_rsv = _clause.JoinConditions("DataConfir_rsv")

				Else

					DataConfir_rsv = New JoinCondition("DataConfir_rsv", Parameters.DataConfir_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(DataConfir_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property UsrConfir_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("UsrConfir_rsv") Then

					UsrConfir_rsv = _clause.JoinConditions("UsrConfir_rsv")

				Else

					UsrConfir_rsv = New JoinCondition("UsrConfir_rsv", Parameters.UsrConfir_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(UsrConfir_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property UsrCancel_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("UsrCancel_rsv") Then

					UsrCancel_rsv = _clause.JoinConditions("UsrCancel_rsv")

				Else

					UsrCancel_rsv = New JoinCondition("UsrCancel_rsv", Parameters.UsrCancel_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(UsrCancel_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property DataCancel_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataCancel_rsv") Then

					DataCancel_rsv = _clause.JoinConditions("DataCancel_rsv")

				Else

					DataCancel_rsv = New JoinCondition("DataCancel_rsv", Parameters.DataCancel_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(DataCancel_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Anexos_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Anexos_rsv") Then

					Anexos_rsv = _clause.JoinConditions("Anexos_rsv")

				Else

					Anexos_rsv = New JoinCondition("Anexos_rsv", Parameters.Anexos_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Anexos_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property NumConf_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumConf_rsv") Then

					NumConf_rsv = _clause.JoinConditions("NumConf_rsv")

				Else

					NumConf_rsv = New JoinCondition("NumConf_rsv", Parameters.NumConf_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(NumConf_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property CodPesConfir_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("CodPesConfir_rsv") Then

					CodPesConfir_rsv = _clause.JoinConditions("CodPesConfir_rsv")

				Else

					CodPesConfir_rsv = New JoinCondition("CodPesConfir_rsv", Parameters.CodPesConfir_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(CodPesConfir_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property GeraTaxaReserva_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("GeraTaxaReserva_rsv") Then

					GeraTaxaReserva_rsv = _clause.JoinConditions("GeraTaxaReserva_rsv")

				Else

					GeraTaxaReserva_rsv = New JoinCondition("GeraTaxaReserva_rsv", Parameters.GeraTaxaReserva_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(GeraTaxaReserva_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property ValReserva_rsv() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValReserva_rsv") Then

						ValReserva_rsv = _clause.JoinConditions("ValReserva_rsv")

					Else

						ValReserva_rsv = New JoinCondition("ValReserva_rsv", Parameters.ValReserva_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
						Me._clause.AddJoinCondition(ValReserva_rsv)
					End If

				End Get
			End Property

			Public ReadOnly Property ReservaPaga_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("ReservaPaga_rsv") Then

					ReservaPaga_rsv = _clause.JoinConditions("ReservaPaga_rsv")

				Else

					ReservaPaga_rsv = New JoinCondition("ReservaPaga_rsv", Parameters.ReservaPaga_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(ReservaPaga_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Banco_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Banco_rsv") Then

					Banco_rsv = _clause.JoinConditions("Banco_rsv")

				Else

					Banco_rsv = New JoinCondition("Banco_rsv", Parameters.Banco_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Banco_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property Conta_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Conta_rsv") Then

					Conta_rsv = _clause.JoinConditions("Conta_rsv")

				Else

					Conta_rsv = New JoinCondition("Conta_rsv", Parameters.Conta_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(Conta_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property NumEs_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("NumEs_rsv") Then

					NumEs_rsv = _clause.JoinConditions("NumEs_rsv")

				Else

					NumEs_rsv = New JoinCondition("NumEs_rsv", Parameters.NumEs_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(NumEs_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property EntSai_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("EntSai_rsv") Then

					EntSai_rsv = _clause.JoinConditions("EntSai_rsv")

				Else

					EntSai_rsv = New JoinCondition("EntSai_rsv", Parameters.EntSai_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(EntSai_rsv)
				End If

				End Get
			End Property

			Public ReadOnly Property DataCad_rsv() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DataCad_rsv") Then

					DataCad_rsv = _clause.JoinConditions("DataCad_rsv")

				Else

					DataCad_rsv = New JoinCondition("DataCad_rsv", Parameters.DataCad_rsv, "", WhereParameter.Operand.Equal, False, Nothing, "Reserva")
					Me._clause.AddJoinCondition(DataCad_rsv)
				End If

				End Get
			End Property

			''' <summary>
			''' The join that every tear-off property reads from and writes to.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Adds a column from the joined table to the result set of the query.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are stored in the JoinParameter, so they are shared by every
			' JoinClause over the same alias.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears the result columns of the wrapped join for all wrappers, because the list
			' lives in the JoinParameter.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' Clears the shared condition dictionary. The cache fields cleared below belong only
			' to this wrapper, so another JoinClause over the same join keeps its own cached
			' conditions.
			_joinparameter.JoinConditions.Clear()
			_Empresa_rsv_J = Nothing
			_NumProd_rsv_J = Nothing
			_NumPer_rsv_J = Nothing
			_Num_rsv_J = Nothing
			_CodDvg_rsv_J = Nothing
			_Vendedor_rsv_J = Nothing
			_Login_rsv_J = Nothing
			_Data_rsv_J = Nothing
			_Periodo_rsv_J = Nothing
			_Cliente_rsv_J = Nothing
			_Fone_rsv_J = Nothing
			_TempoIndet_rsv_J = Nothing
			_Status_rsv_J = Nothing
			_NumProposta_rsv_J = Nothing
			_DataConfir_rsv_J = Nothing
			_UsrConfir_rsv_J = Nothing
			_UsrCancel_rsv_J = Nothing
			_DataCancel_rsv_J = Nothing
			_Anexos_rsv_J = Nothing
			_NumConf_rsv_J = Nothing
			_CodPesConfir_rsv_J = Nothing
			_GeraTaxaReserva_rsv_J = Nothing
			_ValReserva_rsv_J = Nothing
			_ReservaPaga_rsv_J = Nothing
			_Banco_rsv_J = Nothing
			_Conta_rsv_J = Nothing
			_NumEs_rsv_J = Nothing
			_EntSai_rsv_J = Nothing
			_DataCad_rsv_J = Nothing
		End Sub

		''' <summary>
		''' Creates a join condition that points at a column, or returns the existing one. With
		''' no FromJoinClause, the column is taken as a bare name. Otherwise it is qualified
		''' with the other join's alias. The condition is keyed by that final name, so the same
		''' column and alias always give back the same condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ForeignColumnName As String
			Dim jc As JoinCondition
			' A bare column name, for example "Empresa_rsv" from "@Empresa_rsv".
			If FromJoinClause Is Nothing Then
				' For example, "@Num_rsv" becomes "Num_rsv". That is the same key the tear-off
				' properties use, so this route and the tear-off share one condition per column.
				ForeignColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: the alias "P" and the parameter "@Num_rsv" give "[P].[Num_rsv]".
				ForeignColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' An existing condition is returned as it is. The Operand argument is ignored in
			' that case; only a new condition is built with it.
			If _joinparameter.JoinConditions.ContainsKey(ForeignColumnName) Then
				jc = _joinparameter.JoinConditions(ForeignColumnName)
			Else
				' Built with the four-argument constructor, which leaves out the table name that
				' the tear-off conditions pass as "Reserva".
				jc = New JoinCondition(ForeignColumnName, ColumnParameter, Nothing, Operand)
				' Registered under ForeignColumnName, so a second call with the same column and
				' alias takes the branch above.
				_joinparameter.AddJoinCondition(jc)
			End If
			' The returned condition is the one held in the JoinParameter, either just created or
			' already there.
			Return jc
		End Function

		''' <summary>
		''' Cached per JoinClause instance. The first read goes through the tear-off, which
		''' either reuses or registers the condition.
		''' </summary>
		Public ReadOnly Property Empresa_rsv() As JoinCondition
			Get
				' Nothing until the first read or until ClearJoinConditions runs. A fresh
				' JoinClause from the proxy always starts with every cache empty.
				If _Empresa_rsv_J Is Nothing Then
					_Empresa_rsv_J = TearOff.Empresa_rsv
				End If
				Return _Empresa_rsv_J
			End Get
		End Property

		Public ReadOnly Property NumProd_rsv() As JoinCondition
			Get
				If _NumProd_rsv_J Is Nothing Then
					_NumProd_rsv_J = TearOff.NumProd_rsv
				End If
				Return _NumProd_rsv_J
			End Get
		End Property

		Public ReadOnly Property NumPer_rsv() As JoinCondition
			Get
				If _NumPer_rsv_J Is Nothing Then
					_NumPer_rsv_J = TearOff.NumPer_rsv
				End If
				Return _NumPer_rsv_J
			End Get
		End Property

		Public ReadOnly Property Num_rsv() As JoinCondition
			Get
				If _Num_rsv_J Is Nothing Then
					_Num_rsv_J = TearOff.Num_rsv
				End If
				Return _Num_rsv_J
			End Get
		End Property

		Public ReadOnly Property CodDvg_rsv() As JoinCondition
			Get
				If _CodDvg_rsv_J Is Nothing Then
					_CodDvg_rsv_J = TearOff.CodDvg_rsv
				End If
				Return _CodDvg_rsv_J
			End Get
		End Property

		Public ReadOnly Property Vendedor_rsv() As JoinCondition
			Get
				If _Vendedor_rsv_J Is Nothing Then
					_Vendedor_rsv_J = TearOff.Vendedor_rsv
				End If
				Return _Vendedor_rsv_J
			End Get
		End Property

		Public ReadOnly Property Login_rsv() As JoinCondition
			Get
				If _Login_rsv_J Is Nothing Then
					_Login_rsv_J = TearOff.Login_rsv
				End If
				Return _Login_rsv_J
			End Get
		End Property

		Public ReadOnly Property Data_rsv() As JoinCondition
			Get
				If _Data_rsv_J Is Nothing Then
					_Data_rsv_J = TearOff.Data_rsv
				End If
				Return _Data_rsv_J
			End Get
		End Property

		Public ReadOnly Property Periodo_rsv() As JoinCondition
			Get
				If _Periodo_rsv_J Is Nothing Then
					_Periodo_rsv_J = TearOff.Periodo_rsv
				End If
				Return _Periodo_rsv_J
			End Get
		End Property

		Public ReadOnly Property Cliente_rsv() As JoinCondition
			Get
				If _Cliente_rsv_J Is Nothing Then
					_Cliente_rsv_J = TearOff.Cliente_rsv
				End If
				Return _Cliente_rsv_J
			End Get
		End Property

		Public ReadOnly Property Fone_rsv() As JoinCondition
			Get
				If _Fone_rsv_J Is Nothing Then
					_Fone_rsv_J = TearOff.Fone_rsv
				End If
				Return _Fone_rsv_J
			End Get
		End Property

		Public ReadOnly Property TempoIndet_rsv() As JoinCondition
			Get
				If _TempoIndet_rsv_J Is Nothing Then
					_TempoIndet_rsv_J = TearOff.TempoIndet_rsv
				End If
				Return _TempoIndet_rsv_J
			End Get
		End Property

		Public ReadOnly Property Status_rsv() As JoinCondition
			Get
				If _Status_rsv_J Is Nothing Then
					_Status_rsv_J = TearOff.Status_rsv
				End If
				Return _Status_rsv_J
			End Get
		End Property

		Public ReadOnly Property NumProposta_rsv() As JoinCondition
			Get
				If _NumProposta_rsv_J Is Nothing Then
					_NumProposta_rsv_J = TearOff.NumProposta_rsv
				End If
				Return _NumProposta_rsv_J
			End Get
		End Property

		Public ReadOnly Property DataConfir_rsv() As JoinCondition
			Get
				If _DataConfir_rsv_J Is Nothing Then
					_DataConfir_rsv_J = TearOff.DataConfir_rsv
				End If
				Return _DataConfir_rsv_J
			End Get
		End Property

		Public ReadOnly Property UsrConfir_rsv() As JoinCondition
			Get
				If _UsrConfir_rsv_J Is Nothing Then
					_UsrConfir_rsv_J = TearOff.UsrConfir_rsv
				End If
				Return _UsrConfir_rsv_J
			End Get
		End Property

		Public ReadOnly Property UsrCancel_rsv() As JoinCondition
			Get
				If _UsrCancel_rsv_J Is Nothing Then
					_UsrCancel_rsv_J = TearOff.UsrCancel_rsv
				End If
				Return _UsrCancel_rsv_J
			End Get
		End Property

		Public ReadOnly Property DataCancel_rsv() As JoinCondition
			Get
				If _DataCancel_rsv_J Is Nothing Then
					_DataCancel_rsv_J = TearOff.DataCancel_rsv
				End If
				Return _DataCancel_rsv_J
			End Get
		End Property

		Public ReadOnly Property Anexos_rsv() As JoinCondition
			Get
				If _Anexos_rsv_J Is Nothing Then
					_Anexos_rsv_J = TearOff.Anexos_rsv
				End If
				Return _Anexos_rsv_J
			End Get
		End Property

		Public ReadOnly Property NumConf_rsv() As JoinCondition
			Get
				If _NumConf_rsv_J Is Nothing Then
					_NumConf_rsv_J = TearOff.NumConf_rsv
				End If
				Return _NumConf_rsv_J
			End Get
		End Property

		Public ReadOnly Property CodPesConfir_rsv() As JoinCondition
			Get
				If _CodPesConfir_rsv_J Is Nothing Then
					_CodPesConfir_rsv_J = TearOff.CodPesConfir_rsv
				End If
				Return _CodPesConfir_rsv_J
			End Get
		End Property

		Public ReadOnly Property GeraTaxaReserva_rsv() As JoinCondition
			Get
				If _GeraTaxaReserva_rsv_J Is Nothing Then
					_GeraTaxaReserva_rsv_J = TearOff.GeraTaxaReserva_rsv
				End If
				Return _GeraTaxaReserva_rsv_J
			End Get
		End Property

		Public ReadOnly Property ValReserva_rsv() As JoinCondition
			Get
				If _ValReserva_rsv_J Is Nothing Then
					_ValReserva_rsv_J = TearOff.ValReserva_rsv
				End If
				Return _ValReserva_rsv_J
			End Get
		End Property

		Public ReadOnly Property ReservaPaga_rsv() As JoinCondition
			Get
				If _ReservaPaga_rsv_J Is Nothing Then
					_ReservaPaga_rsv_J = TearOff.ReservaPaga_rsv
				End If
				Return _ReservaPaga_rsv_J
			End Get
		End Property

		Public ReadOnly Property Banco_rsv() As JoinCondition
			Get
				If _Banco_rsv_J Is Nothing Then
					_Banco_rsv_J = TearOff.Banco_rsv
				End If
				Return _Banco_rsv_J
			End Get
		End Property

		Public ReadOnly Property Conta_rsv() As JoinCondition
			Get
				If _Conta_rsv_J Is Nothing Then
					_Conta_rsv_J = TearOff.Conta_rsv
				End If
				Return _Conta_rsv_J
			End Get
		End Property

		Public ReadOnly Property NumEs_rsv() As JoinCondition
			Get
				If _NumEs_rsv_J Is Nothing Then
					_NumEs_rsv_J = TearOff.NumEs_rsv
				End If
				Return _NumEs_rsv_J
			End Get
		End Property

		Public ReadOnly Property EntSai_rsv() As JoinCondition
			Get
				If _EntSai_rsv_J Is Nothing Then
					_EntSai_rsv_J = TearOff.EntSai_rsv
				End If
				Return _EntSai_rsv_J
			End Get
		End Property

		Public ReadOnly Property DataCad_rsv() As JoinCondition
			Get
				If _DataCad_rsv_J Is Nothing Then
					_DataCad_rsv_J = TearOff.DataCad_rsv
				End If
				Return _DataCad_rsv_J
			End Get
		End Property

		''' <summary>
		''' One cache per column, set by its property and cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_rsv_J As JoinCondition = Nothing
		Private _NumProd_rsv_J As JoinCondition = Nothing
		Private _NumPer_rsv_J As JoinCondition = Nothing
		Private _Num_rsv_J As JoinCondition = Nothing
		Private _CodDvg_rsv_J As JoinCondition = Nothing
		Private _Vendedor_rsv_J As JoinCondition = Nothing
		Private _Login_rsv_J As JoinCondition = Nothing
		Private _Data_rsv_J As JoinCondition = Nothing
		Private _Periodo_rsv_J As JoinCondition = Nothing
		Private _Cliente_rsv_J As JoinCondition = Nothing
		Private _Fone_rsv_J As JoinCondition = Nothing
		Private _TempoIndet_rsv_J As JoinCondition = Nothing
		Private _Status_rsv_J As JoinCondition = Nothing
		Private _NumProposta_rsv_J As JoinCondition = Nothing
		Private _DataConfir_rsv_J As JoinCondition = Nothing
		Private _UsrConfir_rsv_J As JoinCondition = Nothing
		Private _UsrCancel_rsv_J As JoinCondition = Nothing
		Private _DataCancel_rsv_J As JoinCondition = Nothing
		Private _Anexos_rsv_J As JoinCondition = Nothing
		Private _NumConf_rsv_J As JoinCondition = Nothing
		Private _CodPesConfir_rsv_J As JoinCondition = Nothing
		Private _GeraTaxaReserva_rsv_J As JoinCondition = Nothing
		Private _ValReserva_rsv_J As JoinCondition = Nothing
		Private _ReservaPaga_rsv_J As JoinCondition = Nothing
		Private _Banco_rsv_J As JoinCondition = Nothing
		Private _Conta_rsv_J As JoinCondition = Nothing
		Private _NumEs_rsv_J As JoinCondition = Nothing
		Private _EntSai_rsv_J As JoinCondition = Nothing
		Private _DataCad_rsv_J As JoinCondition = Nothing
		''' <summary>
		''' The wrapped join, shared with the tear-off and with every other JoinClause the proxy
		''' creates for the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter

	End Class

	#Region "Insert, Update, Delete Methods"

		''' <summary>
		''' Runs the not-null checks and rethrows any failure unchanged. Insert, Alter and
		''' AddNew all call this before they touch the data.
		''' </summary>
		Private Sub ValidaDados(ByVal objReservaInfo As ReservaInfo )
			' The Catch uses a bare Throw, which rethrows the exception with its original stack
			' trace.
			Try
				' At present the only check is the not-null pass. Further checks added here would
				' run before every insert, alter and AddNew.
				Me.ValidaDadosNotNull( objReservaInfo)

			Catch ex As Exception

					Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(ByVal Empresa_rsv As System.Int16 , ByVal NumPer_rsv As System.Int32 , ByVal NumProd_rsv As System.Int32 , ByVal Num_rsv As System.Int32 )
		End Sub
		
		''' <summary>
		''' Collects the name of every missing required field and throws once with all of them.
		''' Example: if Login_rsv and Fone_rsv are both Nothing, the message is
		''' "Login_rsv,Fone_rsv," with a trailing comma.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objReservaInfo As ReservaInfo)
			' An empty string means no missing field has been found yet. Each failing check
			' appends its column name followed by a comma.
			Dim MensagemErro As String = ""
			Try
				' Only Nothing fails this check. An empty Login_rsv string still passes.
				If objReservaInfo.Login_rsv Is Nothing Then
					MensagemErro = MensagemErro + "Login_rsv,"
				End If

				If objReservaInfo.Data_rsv = "#12:00:00 AM#" Then
					MensagemErro = MensagemErro + "Data_rsv,"
				End If

				' Same rule as Login_rsv: Nothing fails, and "" passes.
				If objReservaInfo.Fone_rsv Is Nothing Then
					MensagemErro = MensagemErro + "Fone_rsv,"
				End If

				' Nothing is thrown while the list is empty, so a valid object passes through
				' with no exception.
				If MensagemErro <> "" Then
					' The first argument is an empty string, and the second is the comma-separated
					' list of the names that failed.
					Throw New ExceptionValoresInvalidos("",MensagemErro)
				End If
			Catch ex As Exception
				' Rethrows unchanged, so callers see the ExceptionValoresInvalidos thrown above.
				Throw
			End Try
		End Sub


	#Region "SaveData"


	''' <summary>
	''' Esta função verifica se informação que foi passada já existe na DB, através de uma Pesquisa da Primary Key
	''' Se existir, ela faz a alteração da informação;
	''' se não existir, ela cria uma nova entrada
	''' </summary>
	''' <param name="objReservaInfo"></param>
	''' <remarks>
	''' objReservaInfo: passe um objeto do tipo ReservaInfo com os valores que deseja inserir/alterar
	''' </remarks>
	Public Overloads Sub AddNew(ByVal objReservaInfo As ReservaInfo)
		' Validates first, so an invalid object leaves the loaded rows unchanged. If rows are
		' loaded, a row with the same key is looked up and overwritten. A new row is added
		' only when none matches, or when nothing is loaded at all.
		Try
			''' Valida dados que serão inseridos na DB
			Me.ValidaDados(objReservaInfo)

			' A lookup is pointless with no rows loaded, so that case goes straight to adding
			' a new row.
			If Me.RowCount <> 0 Then
				' Moves the cursor. Whether a match was found is judged only by EOF on the next
				' line.
				Me.FindByPrimaryKey(objReservaInfo)

				' EOF after the search means no loaded row has this key. Otherwise the cursor
				' stays on the match, and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					' No loaded row has this key, so a new row is added and becomes the current
					' row that the assignments below fill.
					MyBase.AddNew()
				End If
			Else
				' No rows are loaded, so the search is skipped and a new row is added straight
				' away.
				MyBase.AddNew()
			End If

			' The key columns are always copied. The other values are written to the current
			' row, which is either the match or the new row.
			Me.Empresa_rsv =  objReservaInfo.Empresa_rsv

			' NumProd_rsv is copied by name, so the argument order of other methods does not
			' affect this copy.
			Me.NumProd_rsv =  objReservaInfo.NumProd_rsv

			Me.NumPer_rsv =  objReservaInfo.NumPer_rsv

			Me.Num_rsv =  objReservaInfo.Num_rsv

			' Columns the source marks as NULL are written as NULL here instead of copying the
			' source's default value. This keeps NULL distinct from zero or an empty string.
			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.CodDvg_rsv) Then
				' The column name comes from ReservaInfo's ColumnNames and must match this table's
				' column for the NULL to land on the right field.
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.CodDvg_rsv)
			Else
				Me.CodDvg_rsv =  objReservaInfo.CodDvg_rsv
			End If

			' Vendedor_rsv, Login_rsv, Data_rsv, Periodo_rsv, Fone_rsv, TempoIndet_rsv and
			' Status_rsv are always copied with no NULL check.
			Me.Vendedor_rsv =  objReservaInfo.Vendedor_rsv

			' This value has already passed the Nothing check in ValidaDadosNotNull.
			Me.Login_rsv =  objReservaInfo.Login_rsv

			' Copied without a NULL check, so whatever DateTime the source holds is written.
			Me.Data_rsv =  objReservaInfo.Data_rsv

			Me.Periodo_rsv =  objReservaInfo.Periodo_rsv

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.Cliente_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.Cliente_rsv)
			Else
				Me.Cliente_rsv =  objReservaInfo.Cliente_rsv
			End If

			' Fone_rsv has already passed the Nothing check, so a Nothing value never reaches this
			' line.
			Me.Fone_rsv =  objReservaInfo.Fone_rsv

			Me.TempoIndet_rsv =  objReservaInfo.TempoIndet_rsv

			Me.Status_rsv =  objReservaInfo.Status_rsv

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.NumProposta_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.NumProposta_rsv)
			Else
				Me.NumProposta_rsv =  objReservaInfo.NumProposta_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.DataConfir_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.DataConfir_rsv)
			Else
				Me.DataConfir_rsv =  objReservaInfo.DataConfir_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.UsrConfir_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.UsrConfir_rsv)
			Else
				Me.UsrConfir_rsv =  objReservaInfo.UsrConfir_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.UsrCancel_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.UsrCancel_rsv)
			Else
				Me.UsrCancel_rsv =  objReservaInfo.UsrCancel_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.DataCancel_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.DataCancel_rsv)
			Else
				Me.DataCancel_rsv =  objReservaInfo.DataCancel_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.Anexos_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.Anexos_rsv)
			Else
				Me.Anexos_rsv =  objReservaInfo.Anexos_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.NumConf_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.NumConf_rsv)
			Else
				Me.NumConf_rsv =  objReservaInfo.NumConf_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.CodPesConfir_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.CodPesConfir_rsv)
			Else
				Me.CodPesConfir_rsv =  objReservaInfo.CodPesConfir_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.GeraTaxaReserva_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.GeraTaxaReserva_rsv)
			Else
				Me.GeraTaxaReserva_rsv =  objReservaInfo.GeraTaxaReserva_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.ValReserva_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.ValReserva_rsv)
			Else
				' A non-NULL reservation value is copied as a Double through the typed setter.
				Me.ValReserva_rsv =  objReservaInfo.ValReserva_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.ReservaPaga_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.ReservaPaga_rsv)
			Else
				Me.ReservaPaga_rsv =  objReservaInfo.ReservaPaga_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.Banco_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.Banco_rsv)
			Else
				Me.Banco_rsv =  objReservaInfo.Banco_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.Conta_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.Conta_rsv)
			Else
				Me.Conta_rsv =  objReservaInfo.Conta_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.NumEs_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.NumEs_rsv)
			Else
				Me.NumEs_rsv =  objReservaInfo.NumEs_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.EntSai_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.EntSai_rsv)
			Else
				Me.EntSai_rsv =  objReservaInfo.EntSai_rsv
			End If

			If objReservaInfo.IsColumnNull(objReservaInfo.ColumnNames.DataCad_rsv) Then
				MyBase.SetColumnNull(objReservaInfo.ColumnNames.DataCad_rsv)
			Else
				' The last column copied. A new column needs its own block here, and a matching
				' one in GetInfoData.
				Me.DataCad_rsv =  objReservaInfo.DataCad_rsv
			End If

		Catch ex As Exception

				' If an exception is thrown after a row was added or matched, the values already
				' assigned stay in that row, because the Catch only rethrows.
				Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the object before the base insert. A validation failure throws before any
	''' database work.
	''' </summary>
	Public Sub Insert(ByVal objReservaInfo As ReservaInfo)

		Try
			' Runs before the base call, so invalid input never reaches MyBase.Insert.
			Me.ValidaDados(objReservaInfo)
			' The base insert receives the same ReservaInfo that was just validated.
			MyBase.Insert(objReservaInfo)
		Catch ex As Exception

				Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the object before the base update, in the same way as Insert.
	''' </summary>
	Public Sub Alter(ByVal objReservaInfo As ReservaInfo)
		Try
			' Same order as Insert: validation first, then the base update.
			Me.ValidaDados(objReservaInfo)
			' The update itself is done by the base class with the validated object.
			MyBase.Alter(objReservaInfo)
		Catch ex As Exception

				Throw
		End Try
	End Sub

	#End Region '--SaveData

	#Region "Delete"

	''' <summary>
	''' The arguments arrive as Empresa, NumPer, NumProd, Num. Only the key fields are copied
	''' into a ReservaInfo, and the work is passed to the overload that takes an object.
	''' </summary>
	Public Sub Delete(ByVal Empresa_rsv As System.Int16 , ByVal NumPer_rsv As System.Int32 , ByVal NumProd_rsv As System.Int32 , ByVal Num_rsv As System.Int32 )

			Try
				ValidaDELETE(Empresa_rsv , NumPer_rsv , NumProd_rsv , Num_rsv )

				' Only the four key fields are set. Every other field of this ReservaInfo stays at
				' its default.
				Dim objReservaInfoDelete As New ReservaInfo
					' The values are assigned by name, so the argument order Empresa, NumPer,
					' NumProd, Num does not matter here.
					objReservaInfoDelete.Empresa_rsv = Empresa_rsv
					objReservaInfoDelete.NumProd_rsv = NumProd_rsv
					objReservaInfoDelete.NumPer_rsv = NumPer_rsv
					objReservaInfoDelete.Num_rsv = Num_rsv

				' Resolves to the overload that takes a ReservaInfo, which does the database
				' delete and the local cleanup.
				Delete(objReservaInfoDelete)
			Catch ex As Exception

					' Rethrows any failure from the inner Delete unchanged.
					Throw
			End Try

	End Sub

	''' <summary>
	''' Removes the record from the database first. Then, if rows are loaded, it also removes
	''' the matching row from the loaded set, keeping the caller's current position and filter.
	''' </summary>
	Public Sub Delete(ByVal objReservaInfo As ReservaInfo)

	Dim _info As New Reserva
		Try

			Me.ValidaDELETE(objReservaInfo.Empresa_rsv , objReservaInfo.NumPer_rsv , objReservaInfo.NumProd_rsv , objReservaInfo.Num_rsv )

			' The database delete runs before the local row is touched. If it throws, the
			' loaded set stays as it was.
			MyBase.Delete(objReservaInfo)

			' With no rows loaded, there is no local copy to remove, and only the database delete
			' above takes place.
			If Me.RowCount <> 0 Then

				' Saves the cursor position and filter, because FindByPrimaryKey below moves
				' the cursor.
				Me.ArmazenarPosicaoEFiltro()

					' A separate object is used for the search, so objReservaInfo is not handed to
					' FindByPrimaryKey.
					Dim objReservaInfoSearch As New ReservaInfo

					' Only the key values are copied into the search object, matching the four
					' columns FindByPrimaryKey works with.
					objReservaInfoSearch.Empresa_rsv = objReservaInfo.Empresa_rsv
					objReservaInfoSearch.NumProd_rsv = objReservaInfo.NumProd_rsv
					objReservaInfoSearch.NumPer_rsv = objReservaInfo.NumPer_rsv
					objReservaInfoSearch.Num_rsv = objReservaInfo.Num_rsv

				' The search uses a copy that holds only the four key values.
				Me.FindByPrimaryKey(objReservaInfoSearch) 'Pesquisa registro a deletar

					' A row that was never loaded is not an error. The local removal is simply
					' skipped.
					If Not Me.DefaultView.EOF Then
						' Removes the row the search left current in DefaultView.
						Me.DefaultView.Delete()
						' Confirms the removal in the loaded set only. The database row was
						' already deleted by MyBase.Delete above.
						Me.AcceptChanges()
					End If

				' Puts back the position and filter saved before the search.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception

				Throw
		End Try
	End Sub

		#End Region '--Delete

	#End Region '--Insert, Update, Delete Methods


	#Region "Return List var"
	'**
	' Retorna as Colunas do tipo Info que a Tabela possuí
	'
	Public Function GetInfoData() As ReservaInfo

		' When the view has no current row, it is at EOF or BOF, and an unfilled ReservaInfo
		' is returned. Otherwise the current row is copied, and NULL columns are left at the
		' ReservaInfo defaults.
		Dim objInfo As New ReservaInfo
			' The copy goes ahead only if the cursor is neither past the end nor before the
			' start.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				' The key columns are copied without a NULL check.
				objInfo.Empresa_rsv = Me.Empresa_rsv
				objInfo.NumProd_rsv = Me.NumProd_rsv
				objInfo.NumPer_rsv = Me.NumPer_rsv
				objInfo.Num_rsv = Me.Num_rsv
				' For nullable columns, the value is copied only when the column is not NULL.
				' Reading a NULL through the typed property is avoided.
				If Not Me.IsColumnNull("CodDvg_rsv") Then
					' Read only when the column is not NULL. Otherwise objInfo keeps its default
					' value for this field.
					objInfo.CodDvg_rsv = Me.CodDvg_rsv
				End If
				' Vendedor, Login, Data, Periodo, Fone, TempoIndet and Status are read without a
				' NULL check. AddNew copies the same set unconditionally.
				objInfo.Vendedor_rsv = Me.Vendedor_rsv
				objInfo.Login_rsv = Me.Login_rsv
				objInfo.Data_rsv = Me.Data_rsv
				objInfo.Periodo_rsv = Me.Periodo_rsv
				' The null test passes the literal name. It equals ColumnNames.Cliente_rsv.
				If Not Me.IsColumnNull("Cliente_rsv") Then
					objInfo.Cliente_rsv = Me.Cliente_rsv
				End If
				objInfo.Fone_rsv = Me.Fone_rsv
				objInfo.TempoIndet_rsv = Me.TempoIndet_rsv
				objInfo.Status_rsv = Me.Status_rsv
				If Not Me.IsColumnNull("NumProposta_rsv") Then
					objInfo.NumProposta_rsv = Me.NumProposta_rsv
				End If
				If Not Me.IsColumnNull("DataConfir_rsv") Then
					objInfo.DataConfir_rsv = Me.DataConfir_rsv
				End If
				If Not Me.IsColumnNull("UsrConfir_rsv") Then
					objInfo.UsrConfir_rsv = Me.UsrConfir_rsv
				End If
				If Not Me.IsColumnNull("UsrCancel_rsv") Then
					objInfo.UsrCancel_rsv = Me.UsrCancel_rsv
				End If
				If Not Me.IsColumnNull("DataCancel_rsv") Then
					objInfo.DataCancel_rsv = Me.DataCancel_rsv
				End If
				If Not Me.IsColumnNull("Anexos_rsv") Then
					objInfo.Anexos_rsv = Me.Anexos_rsv
				End If
				If Not Me.IsColumnNull("NumConf_rsv") Then
					objInfo.NumConf_rsv = Me.NumConf_rsv
				End If
				If Not Me.IsColumnNull("CodPesConfir_rsv") Then
					objInfo.CodPesConfir_rsv = Me.CodPesConfir_rsv
				End If
				If Not Me.IsColumnNull("GeraTaxaReserva_rsv") Then
					objInfo.GeraTaxaReserva_rsv = Me.GeraTaxaReserva_rsv
				End If
				If Not Me.IsColumnNull("ValReserva_rsv") Then
					' A NULL value leaves the field at the ReservaInfo default rather than reading
					' NULL through GetDouble.
					objInfo.ValReserva_rsv = Me.ValReserva_rsv
				End If
				If Not Me.IsColumnNull("ReservaPaga_rsv") Then
					objInfo.ReservaPaga_rsv = Me.ReservaPaga_rsv
				End If
				If Not Me.IsColumnNull("Banco_rsv") Then
					objInfo.Banco_rsv = Me.Banco_rsv
				End If
				If Not Me.IsColumnNull("Conta_rsv") Then
					objInfo.Conta_rsv = Me.Conta_rsv
				End If
				If Not Me.IsColumnNull("NumEs_rsv") Then
					objInfo.NumEs_rsv = Me.NumEs_rsv
				End If
				If Not Me.IsColumnNull("EntSai_rsv") Then
					objInfo.EntSai_rsv = Me.EntSai_rsv
				End If
				If Not Me.IsColumnNull("DataCad_rsv") Then
					' The last column copied. Its position matches the end of the AddNew copy
					' list.
					objInfo.DataCad_rsv = Me.DataCad_rsv
				End If
			End If
			' The object is returned in both cases: filled from the current row, or untouched when
			' the view is at EOF or BOF.
			Return objInfo
		End Function

	#End Region '--Return List var

#Region "Primary Key Fields"

   ''' <summary>
   ''' The four key columns, in the order the base class uses to build key conditions. This order
   ''' has NumPer_rsv before NumProd_rsv, while the parameter lists here have NumProd_rsv first.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As [String]()
       ' The names are plain literals rather than ColumnNames constants, so a column rename must
       ' change them here as well.
       Return New [String]() {"Empresa_rsv", "NumPer_rsv", "NumProd_rsv", "Num_rsv"}
   End Function

#End Region
End Class
