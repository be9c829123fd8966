' Maps one SQL Server table, whose name is set in the constructor, onto an ADO recordset-backed
' entity. Rows are read with SQL text or parameter sets built from the Parameters factory, and
' written through insert, update and delete commands that bind one parameter per column in a fixed
' order. Typed properties read and write the current row through the base class helpers, and
' string-typed twins turn an empty string into a column null. Where, Aggregate and Joins expose
' lazily built clause objects that register conditions on the shared Query object. Info objects
' carry rows in and out through AddNew, Insert, Alter, Delete and GetInfoData.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' The class is MustInherit, so callers work with a concrete subclass. Delete(info) creates one of
''' those, DistribuicaoLucroGeradaSocio, directly. Every member here relies on QuerySource, set once
''' in the constructor, naming the table.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaSocio
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity holds a Field slot for every column. Every typed property
    ''' passes the slot for its column to GetField together with the matching ColumnNames constant.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is assigned before any load or command builder can run. LoadAll,
    ''' LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where tear-offs all read it, so
    ''' changing the table name here changes it for all of them.
    ''' </summary>
    Public Sub New()
        ' The join tear-offs further down pass this same table name as a literal string rather
        ' than reading QuerySource, so a rename has to be made in both places.
        Me.QuerySource = "DistribuicaoLucroGeradaSocio"
    End Sub

    ''' <summary>
    ''' The override adds no behaviour of its own. The AddNew overload taking an info object is the
    ''' one that looks for an existing row before appending.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The table name is concatenated without brackets, and no parameter list is passed (Nothing).
    ''' This differs from LoadByPrimaryKey, which brackets the name and sends a parameter
    ''' declaration.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows whose primary key equals Id_dlgs. The SQL text has three parts: a
    ''' parameter declaration produced from listParameters, the SELECT with a WHERE keyword, and the
    ''' condition text returned by GetWherePrimaryKey. The same listParameters is then handed to
    ''' LoadFromSql so the declared parameter gets its value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgs As Integer) As Boolean
        ' The list pairs each ADO parameter object with its value. Here it has a single entry, the
        ' Id_dlgs parameter mapped to the method argument.
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The key is a fresh parameter from the Parameters factory named @Id_dlgs, of type Int,
        ' paired with the caller's integer. For example, Id_dlgs 42 adds the entry (@Id_dlgs
        ' parameter, 42).
        listParameters.Add(_DistribuicaoLucroGeradaSocio.Parameters.Id_dlgs, Id_dlgs)
        ' The declaration text is built from the same list that LoadFromSql receives later, so the
        ' declared names and the supplied values stay in step.
        Dim strParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' wherePrimaryKey is still the empty string at this point, so this line contributes only
        ' "SELECT * FROM [table] WHERE ". The actual condition is added when the string is passed
        ' on below.
        strParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' GetWherePrimaryKey comes from the base class. Its text is appended after the WHERE
        ' keyword built on the line above, which completes the statement.
        wherePrimaryKey = GetWherePrimaryKey()
        ' The command is sent as adCmdText: the declaration, then SELECT ... WHERE, then the key
        ' condition. The Boolean result is whatever LoadFromSql reports.
        Return MyBase.LoadFromSql(strParameters + wherePrimaryKey, listParameters, CommandTypeEnum.adCmdText)
    End Function

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Cache for the COM-facing column-name object. It stays Nothing until ColumnNamesCOM is first
    ''' called, and is then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As DistribuicaoLucroGeradaSocioColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object on first call and returns the same instance on every
    ''' later call. A method is used here rather than the shared constants because COM clients
    ''' cannot reach the ColumnNames constants, which are marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaSocioColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New DistribuicaoLucroGeradaSocioColumnNames()
        End If
        Return _columnNamesCOM
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' The factory builds one ADO parameter per column. Every other part of the file relies on
    ''' these names: the insert builder strips "@" from each name to get the column list, so a
    ''' parameter name must equal its column name prefixed with "@".
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Id_dlgs As UAUADODB.Parameter
            Get
                ' The column is Int with size argument 0. The typed property Id_dlgs uses Integer
                ' to match.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Iddlg_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Iddlg_dlgs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_dlgs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The Empresa column is SmallInt, so the typed property Empresa_dlgs is Short. Both sides
        ''' have to change together if the column type changes.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgs", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The GeraProcesso column is bound as Bit, which matches the Boolean typed property and
        ''' the BooleanAsString conversion in s_GeraProcesso_dlgs.
        ''' </summary>
        Public Shared ReadOnly Property GeraProcesso_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GeraProcesso_dlgs", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Money-like columns use the ADO adDouble type with the trailing arguments 18 and 2, while
        ''' the Perc columns further down pass 18 and 15. Each pair is given to the factory
        ''' unchanged.
        ''' </summary>
        Public Shared ReadOnly Property ValorReceita_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorReceita_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' This percentage column passes 18 and 15 where the value columns pass 18 and 2.
        ''' PercDespesa_dlgs uses the same pair.
        ''' </summary>
        Public Shared ReadOnly Property PercReceita_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercReceita_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValorReceitaLiq_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorReceitaLiq_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDespesa_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDespesa_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PercDespesa_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercDespesa_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDespesaLiq_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDespesaLiq_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt maps to the Byte typed property TipoPgto_dlgs. A value outside 0 to 255 cannot
        ''' be held by that property in the first place.
        ''' </summary>
        Public Shared ReadOnly Property TipoPgto_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_dlgs", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusPgto_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusPgto_dlgs", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' String columns pass their declared width as the third argument. This one is 5, the same
        ''' width as ObraInsumo_dlgs.
        ''' </summary>
        Public Shared ReadOnly Property ObraCreditoTranfBco_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraCreditoTranfBco_dlgs", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' This column is VarChar with width argument 30, the widest string parameter in the set.
        ''' </summary>
        Public Shared ReadOnly Property CapCredito_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCredito_dlgs", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Double parameter with the same 18, 2 arguments as the other value columns. It is bound
        ''' in CreateParameters between CapCredito and ObraInsumo.
        ''' </summary>
        Public Shared ReadOnly Property ValorDespesaSocio_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDespesaSocio_dlgs", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of width 5, matching ObraCreditoTranfBco_dlgs.
        ''' </summary>
        Public Shared ReadOnly Property ObraInsumo_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_dlgs", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of width 10, like InsumoPlanejado_dlgs.
        ''' </summary>
        Public Shared ReadOnly Property ItemProcesso_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_dlgs", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property InsumoPlanejado_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_dlgs", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Int column mapped to the Integer typed property Produto_dlgs. AddNew and GetInfoData
        ''' treat it as nullable.
        ''' </summary>
        Public Shared ReadOnly Property Produto_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_dlgs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_dlgs", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of width 20, shared with Comp_dlgs. Both are bound last among the non-key
        ''' parameters in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property Item_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_dlgs", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Last non-key parameter. CreateParameters appends it just before Id_dlgs, which must stay
        ''' the final parameter for the insert statement.
        ''' </summary>
        Public Shared ReadOnly Property Comp_dlgs As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_dlgs", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible copy of the column names, exposed through instance properties because COM
    ''' clients cannot read the ColumnNames constants. Every string here must match the constant of
    ''' the same name in ColumnNames.
    ''' </summary>
    <ComClass()> Public Class DistribuicaoLucroGeradaSocioColumnNames

        ''' <summary>
        ''' Returns the literal column name, identical to ColumnNames.Id_dlgs. The other properties
        ''' in this class follow the same one-to-one rule.
        ''' </summary>
        Public ReadOnly Property Id_dlgs() As String
            Get
                Return "Id_dlgs"
            End Get
        End Property

        Public ReadOnly Property Iddlg_dlgs() As String
            Get
                Return "Iddlg_dlgs"
            End Get
        End Property

        Public ReadOnly Property CodPes_dlgs() As String
            Get
                Return "CodPes_dlgs"
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgs() As String
            Get
                Return "Empresa_dlgs"
            End Get
        End Property

        Public ReadOnly Property GeraProcesso_dlgs() As String
            Get
                Return "GeraProcesso_dlgs"
            End Get
        End Property

        Public ReadOnly Property ValorReceita_dlgs() As String
            Get
                Return "ValorReceita_dlgs"
            End Get
        End Property

        Public ReadOnly Property PercReceita_dlgs() As String
            Get
                Return "PercReceita_dlgs"
            End Get
        End Property

        Public ReadOnly Property ValorReceitaLiq_dlgs() As String
            Get
                Return "ValorReceitaLiq_dlgs"
            End Get
        End Property

        Public ReadOnly Property ValorDespesa_dlgs() As String
            Get
                Return "ValorDespesa_dlgs"
            End Get
        End Property

        Public ReadOnly Property PercDespesa_dlgs() As String
            Get
                Return "PercDespesa_dlgs"
            End Get
        End Property

        Public ReadOnly Property ValorDespesaLiq_dlgs() As String
            Get
                Return "ValorDespesaLiq_dlgs"
            End Get
        End Property

        Public ReadOnly Property TipoPgto_dlgs() As String
            Get
                Return "TipoPgto_dlgs"
            End Get
        End Property

        Public ReadOnly Property StatusPgto_dlgs() As String
            Get
                Return "StatusPgto_dlgs"
            End Get
        End Property

        Public ReadOnly Property ObraCreditoTranfBco_dlgs() As String
            Get
                Return "ObraCreditoTranfBco_dlgs"
            End Get
        End Property

        Public ReadOnly Property CapCredito_dlgs() As String
            Get
                Return "CapCredito_dlgs"
            End Get
        End Property

        Public ReadOnly Property ValorDespesaSocio_dlgs() As String
            Get
                Return "ValorDespesaSocio_dlgs"
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_dlgs() As String
            Get
                Return "ObraInsumo_dlgs"
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_dlgs() As String
            Get
                Return "ItemProcesso_dlgs"
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_dlgs() As String
            Get
                Return "InsumoPlanejado_dlgs"
            End Get
        End Property

        Public ReadOnly Property Produto_dlgs() As String
            Get
                Return "Produto_dlgs"
            End Get
        End Property

        Public ReadOnly Property Contrato_dlgs() As String
            Get
                Return "Contrato_dlgs"
            End Get
        End Property

        Public ReadOnly Property Item_dlgs() As String
            Get
                Return "Item_dlgs"
            End Get
        End Property

        Public ReadOnly Property Comp_dlgs() As String
            Get
                Return "Comp_dlgs"
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' .NET-side column names, declared as Const so they can be used wherever a constant string is
    ''' needed. Typed properties, null checks, where tear-offs, aggregate tear-offs and join
    ''' tear-offs all key their column access on these values.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' Key and identity column. GetPrimaryKeyFields and GetIdentityField both return this
        ''' constant.
        ''' </summary>
        Public Const Id_dlgs As String = "Id_dlgs"
        Public Const Iddlg_dlgs As String = "Iddlg_dlgs"
        Public Const CodPes_dlgs As String = "CodPes_dlgs"
        Public Const Empresa_dlgs As String = "Empresa_dlgs"
        Public Const GeraProcesso_dlgs As String = "GeraProcesso_dlgs"
        Public Const ValorReceita_dlgs As String = "ValorReceita_dlgs"
        Public Const PercReceita_dlgs As String = "PercReceita_dlgs"
        Public Const ValorReceitaLiq_dlgs As String = "ValorReceitaLiq_dlgs"
        Public Const ValorDespesa_dlgs As String = "ValorDespesa_dlgs"
        Public Const PercDespesa_dlgs As String = "PercDespesa_dlgs"
        Public Const ValorDespesaLiq_dlgs As String = "ValorDespesaLiq_dlgs"
        Public Const TipoPgto_dlgs As String = "TipoPgto_dlgs"
        Public Const StatusPgto_dlgs As String = "StatusPgto_dlgs"
        Public Const ObraCreditoTranfBco_dlgs As String = "ObraCreditoTranfBco_dlgs"
        Public Const CapCredito_dlgs As String = "CapCredito_dlgs"
        Public Const ValorDespesaSocio_dlgs As String = "ValorDespesaSocio_dlgs"
        Public Const ObraInsumo_dlgs As String = "ObraInsumo_dlgs"
        Public Const ItemProcesso_dlgs As String = "ItemProcesso_dlgs"
        Public Const InsumoPlanejado_dlgs As String = "InsumoPlanejado_dlgs"
        Public Const Produto_dlgs As String = "Produto_dlgs"
        Public Const Contrato_dlgs As String = "Contrato_dlgs"
        Public Const Item_dlgs As String = "Item_dlgs"
        Public Const Comp_dlgs As String = "Comp_dlgs"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Private holder with one UAUADODB.Field slot per column, all starting as Nothing. The typed
    ''' properties hand each slot to MyBase.GetField along with the column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Slots are plain references with no logic. Whatever GetField does with them is decided in
        ''' the base class.
        ''' </summary>
        Private _Id_dlgs As UAUADODB.Field
        Private _Iddlg_dlgs As UAUADODB.Field
        Private _CodPes_dlgs As UAUADODB.Field
        Private _Empresa_dlgs As UAUADODB.Field
        Private _GeraProcesso_dlgs As UAUADODB.Field
        Private _ValorReceita_dlgs As UAUADODB.Field
        Private _PercReceita_dlgs As UAUADODB.Field
        Private _ValorReceitaLiq_dlgs As UAUADODB.Field
        Private _ValorDespesa_dlgs As UAUADODB.Field
        Private _PercDespesa_dlgs As UAUADODB.Field
        Private _ValorDespesaLiq_dlgs As UAUADODB.Field
        Private _TipoPgto_dlgs As UAUADODB.Field
        Private _StatusPgto_dlgs As UAUADODB.Field
        Private _ObraCreditoTranfBco_dlgs As UAUADODB.Field
        Private _CapCredito_dlgs As UAUADODB.Field
        Private _ValorDespesaSocio_dlgs As UAUADODB.Field
        Private _ObraInsumo_dlgs As UAUADODB.Field
        Private _ItemProcesso_dlgs As UAUADODB.Field
        Private _InsumoPlanejado_dlgs As UAUADODB.Field
        Private _Produto_dlgs As UAUADODB.Field
        Private _Contrato_dlgs As UAUADODB.Field
        Private _Item_dlgs As UAUADODB.Field
        Private _Comp_dlgs As UAUADODB.Field

        ''' <summary>
        ''' Plain get/set pair. Every property in MyFields follows this same shape for its own slot.
        ''' </summary>
        Public Property Id_dlgs() As UAUADODB.Field
            Get
                Return _Id_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Id_dlgs = value
            End Set
        End Property

        Public Property Iddlg_dlgs() As UAUADODB.Field
            Get
                Return _Iddlg_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Iddlg_dlgs = value
            End Set
        End Property

        Public Property CodPes_dlgs() As UAUADODB.Field
            Get
                Return _CodPes_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodPes_dlgs = value
            End Set
        End Property

        Public Property Empresa_dlgs() As UAUADODB.Field
            Get
                Return _Empresa_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_dlgs = value
            End Set
        End Property

        Public Property GeraProcesso_dlgs() As UAUADODB.Field
            Get
                Return _GeraProcesso_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _GeraProcesso_dlgs = value
            End Set
        End Property

        Public Property ValorReceita_dlgs() As UAUADODB.Field
            Get
                Return _ValorReceita_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorReceita_dlgs = value
            End Set
        End Property

        Public Property PercReceita_dlgs() As UAUADODB.Field
            Get
                Return _PercReceita_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercReceita_dlgs = value
            End Set
        End Property

        Public Property ValorReceitaLiq_dlgs() As UAUADODB.Field
            Get
                Return _ValorReceitaLiq_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorReceitaLiq_dlgs = value
            End Set
        End Property

        Public Property ValorDespesa_dlgs() As UAUADODB.Field
            Get
                Return _ValorDespesa_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorDespesa_dlgs = value
            End Set
        End Property

        Public Property PercDespesa_dlgs() As UAUADODB.Field
            Get
                Return _PercDespesa_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercDespesa_dlgs = value
            End Set
        End Property

        Public Property ValorDespesaLiq_dlgs() As UAUADODB.Field
            Get
                Return _ValorDespesaLiq_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorDespesaLiq_dlgs = value
            End Set
        End Property

        Public Property TipoPgto_dlgs() As UAUADODB.Field
            Get
                Return _TipoPgto_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoPgto_dlgs = value
            End Set
        End Property

        Public Property StatusPgto_dlgs() As UAUADODB.Field
            Get
                Return _StatusPgto_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _StatusPgto_dlgs = value
            End Set
        End Property

        Public Property ObraCreditoTranfBco_dlgs() As UAUADODB.Field
            Get
                Return _ObraCreditoTranfBco_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraCreditoTranfBco_dlgs = value
            End Set
        End Property

        Public Property CapCredito_dlgs() As UAUADODB.Field
            Get
                Return _CapCredito_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCredito_dlgs = value
            End Set
        End Property

        Public Property ValorDespesaSocio_dlgs() As UAUADODB.Field
            Get
                Return _ValorDespesaSocio_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorDespesaSocio_dlgs = value
            End Set
        End Property

        Public Property ObraInsumo_dlgs() As UAUADODB.Field
            Get
                Return _ObraInsumo_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraInsumo_dlgs = value
            End Set
        End Property

        Public Property ItemProcesso_dlgs() As UAUADODB.Field
            Get
                Return _ItemProcesso_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ItemProcesso_dlgs = value
            End Set
        End Property

        Public Property InsumoPlanejado_dlgs() As UAUADODB.Field
            Get
                Return _InsumoPlanejado_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InsumoPlanejado_dlgs = value
            End Set
        End Property

        Public Property Produto_dlgs() As UAUADODB.Field
            Get
                Return _Produto_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Produto_dlgs = value
            End Set
        End Property

        Public Property Contrato_dlgs() As UAUADODB.Field
            Get
                Return _Contrato_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Contrato_dlgs = value
            End Set
        End Property

        Public Property Item_dlgs() As UAUADODB.Field
            Get
                Return _Item_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Item_dlgs = value
            End Set
        End Property

        Public Property Comp_dlgs() As UAUADODB.Field
            Get
                Return _Comp_dlgs
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Comp_dlgs = value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed access to the current row. GetField resolves the Field for the column, and GetInteger
    ''' or SetInteger convert the value. Null handling is left to the base helpers; the s_ twin is
    ''' the one that maps null to an empty string.
    ''' </summary>
    Public Overridable Property Id_dlgs As Integer
        Get
            ' Reading goes through GetField with both the cached slot and the column name. The row
            ' read is whichever one the recordset cursor is on, so moving the cursor with Item,
            ' FindByPrimaryKey or MoveNext changes the result.
            Return MyBase.GetInteger(MyBase.GetField(fields.Id_dlgs, ColumnNames.Id_dlgs))
        End Get
        Set(ByVal Value As Integer)
            ' Writes into the current row only. The value reaches the database when the base class
            ' saves, using the commands built by GetInsertCommand or GetUpdateCommand.
            MyBase.SetInteger(MyBase.GetField(fields.Id_dlgs, ColumnNames.Id_dlgs), Value)
        End Set
    End Property

    Public Overridable Property Iddlg_dlgs As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Iddlg_dlgs, ColumnNames.Iddlg_dlgs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Iddlg_dlgs, ColumnNames.Iddlg_dlgs), Value)
        End Set
    End Property

    Public Overridable Property CodPes_dlgs As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_dlgs, ColumnNames.CodPes_dlgs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_dlgs, ColumnNames.CodPes_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short is used to match the SmallInt parameter. The Get/SetShort helpers are used instead of
    ''' the Integer ones.
    ''' </summary>
    Public Overridable Property Empresa_dlgs As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_dlgs, ColumnNames.Empresa_dlgs))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_dlgs, ColumnNames.Empresa_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean over a Bit column. AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property GeraProcesso_dlgs As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.GeraProcesso_dlgs, ColumnNames.GeraProcesso_dlgs))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.GeraProcesso_dlgs, ColumnNames.GeraProcesso_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double values go through GetDouble or SetDouble. This column and the other Valor and Perc
    ''' columns are copied unconditionally by AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property ValorReceita_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorReceita_dlgs, ColumnNames.ValorReceita_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorReceita_dlgs, ColumnNames.ValorReceita_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also a Double, but its parameter passes 18, 15 rather than 18, 2.
    ''' </summary>
    Public Overridable Property PercReceita_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PercReceita_dlgs, ColumnNames.PercReceita_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PercReceita_dlgs, ColumnNames.PercReceita_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ValorReceitaLiq_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorReceitaLiq_dlgs, ColumnNames.ValorReceitaLiq_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorReceitaLiq_dlgs, ColumnNames.ValorReceitaLiq_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ValorDespesa_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDespesa_dlgs, ColumnNames.ValorDespesa_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDespesa_dlgs, ColumnNames.ValorDespesa_dlgs), Value)
        End Set
    End Property

    Public Overridable Property PercDespesa_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PercDespesa_dlgs, ColumnNames.PercDespesa_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PercDespesa_dlgs, ColumnNames.PercDespesa_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ValorDespesaLiq_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDespesaLiq_dlgs, ColumnNames.ValorDespesaLiq_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDespesaLiq_dlgs, ColumnNames.ValorDespesaLiq_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte over a TinyInt column. StatusPgto_dlgs uses the same pairing.
    ''' </summary>
    Public Overridable Property TipoPgto_dlgs As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoPgto_dlgs, ColumnNames.TipoPgto_dlgs))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoPgto_dlgs, ColumnNames.TipoPgto_dlgs), Value)
        End Set
    End Property

    Public Overridable Property StatusPgto_dlgs As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusPgto_dlgs, ColumnNames.StatusPgto_dlgs))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusPgto_dlgs, ColumnNames.StatusPgto_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use Get/SetString. The parameter width for this column is 5, and the
    ''' properties do no truncation of their own.
    ''' </summary>
    Public Overridable Property ObraCreditoTranfBco_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraCreditoTranfBco_dlgs, ColumnNames.ObraCreditoTranfBco_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraCreditoTranfBco_dlgs, ColumnNames.ObraCreditoTranfBco_dlgs), Value)
        End Set
    End Property

    Public Overridable Property CapCredito_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapCredito_dlgs, ColumnNames.CapCredito_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapCredito_dlgs, ColumnNames.CapCredito_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ValorDespesaSocio_dlgs As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDespesaSocio_dlgs, ColumnNames.ValorDespesaSocio_dlgs))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDespesaSocio_dlgs, ColumnNames.ValorDespesaSocio_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ObraInsumo_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraInsumo_dlgs, ColumnNames.ObraInsumo_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraInsumo_dlgs, ColumnNames.ObraInsumo_dlgs), Value)
        End Set
    End Property

    Public Overridable Property ItemProcesso_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ItemProcesso_dlgs, ColumnNames.ItemProcesso_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ItemProcesso_dlgs, ColumnNames.ItemProcesso_dlgs), Value)
        End Set
    End Property

    Public Overridable Property InsumoPlanejado_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InsumoPlanejado_dlgs, ColumnNames.InsumoPlanejado_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InsumoPlanejado_dlgs, ColumnNames.InsumoPlanejado_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer over an Int column that AddNew and GetInfoData treat as nullable. Callers must check
    ''' IsColumnNull before trusting the value read here.
    ''' </summary>
    Public Overridable Property Produto_dlgs As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Produto_dlgs, ColumnNames.Produto_dlgs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Produto_dlgs, ColumnNames.Produto_dlgs), Value)
        End Set
    End Property

    Public Overridable Property Contrato_dlgs As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_dlgs, ColumnNames.Contrato_dlgs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_dlgs, ColumnNames.Contrato_dlgs), Value)
        End Set
    End Property

    Public Overridable Property Item_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_dlgs, ColumnNames.Item_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_dlgs, ColumnNames.Item_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last typed property in the region, for the final VarChar(20) column.
    ''' </summary>
    Public Overridable Property Comp_dlgs As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Comp_dlgs, ColumnNames.Comp_dlgs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Comp_dlgs, ColumnNames.Comp_dlgs), Value)
        End Set
    End Property

    ''' <summary>
    ''' String-typed twin of Id_dlgs. A null column reads as String.Empty, and assigning an empty
    ''' string writes a null. Any other text is converted by SetIntegerAsString and stored through
    ''' the typed property.
    ''' </summary>
    Public Overridable Property s_Id_dlgs As String
        Get
            ' The null check comes first so the integer getter is never asked to convert a null
            ' column.
            If Me.IsColumnNull(ColumnNames.Id_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_dlgs, ColumnNames.Id_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            ' Under VB string comparison, Nothing equals String.Empty, so assigning Nothing also
            ' stores a null rather than reaching the conversion.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Id_dlgs)
            Else
                ' The conversion result goes through the typed setter, so the value ends up on the
                ' same GetField path as a direct assignment to Id_dlgs.
                Me.Id_dlgs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Iddlg_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Iddlg_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Iddlg_dlgs, ColumnNames.Iddlg_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Iddlg_dlgs)
            Else
                Me.Iddlg_dlgs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPes_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_dlgs, ColumnNames.CodPes_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPes_dlgs)
            Else
                Me.CodPes_dlgs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping, using the Short helpers to match the SmallInt column.
    ''' </summary>
    Public Overridable Property s_Empresa_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_dlgs, ColumnNames.Empresa_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_dlgs)
            Else
                Me.Empresa_dlgs = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Boolean twin uses GetBooleanAsString and SetBooleanAsString. As with the other twins, an
    ''' empty string stores a null.
    ''' </summary>
    Public Overridable Property s_GeraProcesso_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.GeraProcesso_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GeraProcesso_dlgs, ColumnNames.GeraProcesso_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.GeraProcesso_dlgs)
            Else
                Me.GeraProcesso_dlgs = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double twin: null reads as an empty string. Non-empty text is parsed by SetDoubleAsString
    ''' before reaching ValorReceita_dlgs.
    ''' </summary>
    Public Overridable Property s_ValorReceita_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorReceita_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorReceita_dlgs, ColumnNames.ValorReceita_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorReceita_dlgs)
            Else
                Me.ValorReceita_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercReceita_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.PercReceita_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercReceita_dlgs, ColumnNames.PercReceita_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercReceita_dlgs)
            Else
                Me.PercReceita_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorReceitaLiq_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorReceitaLiq_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorReceitaLiq_dlgs, ColumnNames.ValorReceitaLiq_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorReceitaLiq_dlgs)
            Else
                Me.ValorReceitaLiq_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDespesa_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDespesa_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDespesa_dlgs, ColumnNames.ValorDespesa_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDespesa_dlgs)
            Else
                Me.ValorDespesa_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercDespesa_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.PercDespesa_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercDespesa_dlgs, ColumnNames.PercDespesa_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercDespesa_dlgs)
            Else
                Me.PercDespesa_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDespesaLiq_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDespesaLiq_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDespesaLiq_dlgs, ColumnNames.ValorDespesaLiq_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDespesaLiq_dlgs)
            Else
                Me.ValorDespesaLiq_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte twin for the TinyInt column. Parsing is left to SetByteAsString.
    ''' </summary>
    Public Overridable Property s_TipoPgto_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPgto_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPgto_dlgs, ColumnNames.TipoPgto_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoPgto_dlgs)
            Else
                Me.TipoPgto_dlgs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusPgto_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusPgto_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusPgto_dlgs, ColumnNames.StatusPgto_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.StatusPgto_dlgs)
            Else
                Me.StatusPgto_dlgs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column twin. Because an empty string is mapped to null, this property cannot store an
    ''' empty non-null string. Use the typed property for that.
    ''' </summary>
    Public Overridable Property s_ObraCreditoTranfBco_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraCreditoTranfBco_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraCreditoTranfBco_dlgs, ColumnNames.ObraCreditoTranfBco_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraCreditoTranfBco_dlgs)
            Else
                Me.ObraCreditoTranfBco_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCredito_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.CapCredito_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCredito_dlgs, ColumnNames.CapCredito_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CapCredito_dlgs)
            Else
                Me.CapCredito_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDespesaSocio_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDespesaSocio_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDespesaSocio_dlgs, ColumnNames.ValorDespesaSocio_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDespesaSocio_dlgs)
            Else
                Me.ValorDespesaSocio_dlgs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraInsumo_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraInsumo_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraInsumo_dlgs, ColumnNames.ObraInsumo_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraInsumo_dlgs)
            Else
                Me.ObraInsumo_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemProcesso_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.ItemProcesso_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ItemProcesso_dlgs, ColumnNames.ItemProcesso_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ItemProcesso_dlgs)
            Else
                Me.ItemProcesso_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InsumoPlanejado_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.InsumoPlanejado_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPlanejado_dlgs, ColumnNames.InsumoPlanejado_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InsumoPlanejado_dlgs)
            Else
                Me.InsumoPlanejado_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Produto_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Produto_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_dlgs, ColumnNames.Produto_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Produto_dlgs)
            Else
                Me.Produto_dlgs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_dlgs, ColumnNames.Contrato_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contrato_dlgs)
            Else
                Me.Contrato_dlgs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_dlgs, ColumnNames.Item_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Item_dlgs)
            Else
                Me.Item_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last twin in the region, following the same rule: empty string in means null stored, and
    ''' null stored means empty string out.
    ''' </summary>
    Public Overridable Property s_Comp_dlgs As String
        Get
            If Me.IsColumnNull(ColumnNames.Comp_dlgs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_dlgs, ColumnNames.Comp_dlgs))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Comp_dlgs)
            Else
                Me.Comp_dlgs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Where builder for this entity. Each column property returns one WhereParameter, created on
    ''' first read through TearOff and registered on the entity's Query against QuerySource. Later
    ''' reads return that same object until WhereClauseReset clears the cache.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so tear-offs can reach its Query and QuerySource. The entity's Where
        ''' property passes Me here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once and reused. It is stateless apart from the clause
        ''' back-reference, so sharing it costs nothing.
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
        ''' The first read registers a new equality condition through TearOff and caches it. Reading
        ''' Where.Id_dlgs twice yields one condition, while reading Where.TearOff.Id_dlgs twice
        ''' registers two separate conditions on the same column.
        ''' </summary>
        Public ReadOnly Property Id_dlgs() As WhereParameter
            Get
                ' The cache check is what keeps repeated property reads from piling up duplicate
                ' conditions in the query.
                If _Id_dlgs_W Is Nothing Then
                    _Id_dlgs_W = TearOff.Id_dlgs
                End If
                Return _Id_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Iddlg_dlgs() As WhereParameter
            Get
                If _Iddlg_dlgs_W Is Nothing Then
                    _Iddlg_dlgs_W = TearOff.Iddlg_dlgs
                End If
                Return _Iddlg_dlgs_W
            End Get
        End Property

        Public ReadOnly Property CodPes_dlgs() As WhereParameter
            Get
                If _CodPes_dlgs_W Is Nothing Then
                    _CodPes_dlgs_W = TearOff.CodPes_dlgs
                End If
                Return _CodPes_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgs() As WhereParameter
            Get
                If _Empresa_dlgs_W Is Nothing Then
                    _Empresa_dlgs_W = TearOff.Empresa_dlgs
                End If
                Return _Empresa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property GeraProcesso_dlgs() As WhereParameter
            Get
                If _GeraProcesso_dlgs_W Is Nothing Then
                    _GeraProcesso_dlgs_W = TearOff.GeraProcesso_dlgs
                End If
                Return _GeraProcesso_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorReceita_dlgs() As WhereParameter
            Get
                If _ValorReceita_dlgs_W Is Nothing Then
                    _ValorReceita_dlgs_W = TearOff.ValorReceita_dlgs
                End If
                Return _ValorReceita_dlgs_W
            End Get
        End Property

        Public ReadOnly Property PercReceita_dlgs() As WhereParameter
            Get
                If _PercReceita_dlgs_W Is Nothing Then
                    _PercReceita_dlgs_W = TearOff.PercReceita_dlgs
                End If
                Return _PercReceita_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorReceitaLiq_dlgs() As WhereParameter
            Get
                If _ValorReceitaLiq_dlgs_W Is Nothing Then
                    _ValorReceitaLiq_dlgs_W = TearOff.ValorReceitaLiq_dlgs
                End If
                Return _ValorReceitaLiq_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesa_dlgs() As WhereParameter
            Get
                If _ValorDespesa_dlgs_W Is Nothing Then
                    _ValorDespesa_dlgs_W = TearOff.ValorDespesa_dlgs
                End If
                Return _ValorDespesa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property PercDespesa_dlgs() As WhereParameter
            Get
                If _PercDespesa_dlgs_W Is Nothing Then
                    _PercDespesa_dlgs_W = TearOff.PercDespesa_dlgs
                End If
                Return _PercDespesa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesaLiq_dlgs() As WhereParameter
            Get
                If _ValorDespesaLiq_dlgs_W Is Nothing Then
                    _ValorDespesaLiq_dlgs_W = TearOff.ValorDespesaLiq_dlgs
                End If
                Return _ValorDespesaLiq_dlgs_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_dlgs() As WhereParameter
            Get
                If _TipoPgto_dlgs_W Is Nothing Then
                    _TipoPgto_dlgs_W = TearOff.TipoPgto_dlgs
                End If
                Return _TipoPgto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property StatusPgto_dlgs() As WhereParameter
            Get
                If _StatusPgto_dlgs_W Is Nothing Then
                    _StatusPgto_dlgs_W = TearOff.StatusPgto_dlgs
                End If
                Return _StatusPgto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ObraCreditoTranfBco_dlgs() As WhereParameter
            Get
                If _ObraCreditoTranfBco_dlgs_W Is Nothing Then
                    _ObraCreditoTranfBco_dlgs_W = TearOff.ObraCreditoTranfBco_dlgs
                End If
                Return _ObraCreditoTranfBco_dlgs_W
            End Get
        End Property

        Public ReadOnly Property CapCredito_dlgs() As WhereParameter
            Get
                If _CapCredito_dlgs_W Is Nothing Then
                    _CapCredito_dlgs_W = TearOff.CapCredito_dlgs
                End If
                Return _CapCredito_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesaSocio_dlgs() As WhereParameter
            Get
                If _ValorDespesaSocio_dlgs_W Is Nothing Then
                    _ValorDespesaSocio_dlgs_W = TearOff.ValorDespesaSocio_dlgs
                End If
                Return _ValorDespesaSocio_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_dlgs() As WhereParameter
            Get
                If _ObraInsumo_dlgs_W Is Nothing Then
                    _ObraInsumo_dlgs_W = TearOff.ObraInsumo_dlgs
                End If
                Return _ObraInsumo_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_dlgs() As WhereParameter
            Get
                If _ItemProcesso_dlgs_W Is Nothing Then
                    _ItemProcesso_dlgs_W = TearOff.ItemProcesso_dlgs
                End If
                Return _ItemProcesso_dlgs_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_dlgs() As WhereParameter
            Get
                If _InsumoPlanejado_dlgs_W Is Nothing Then
                    _InsumoPlanejado_dlgs_W = TearOff.InsumoPlanejado_dlgs
                End If
                Return _InsumoPlanejado_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Produto_dlgs() As WhereParameter
            Get
                If _Produto_dlgs_W Is Nothing Then
                    _Produto_dlgs_W = TearOff.Produto_dlgs
                End If
                Return _Produto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Contrato_dlgs() As WhereParameter
            Get
                If _Contrato_dlgs_W Is Nothing Then
                    _Contrato_dlgs_W = TearOff.Contrato_dlgs
                End If
                Return _Contrato_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Item_dlgs() As WhereParameter
            Get
                If _Item_dlgs_W Is Nothing Then
                    _Item_dlgs_W = TearOff.Item_dlgs
                End If
                Return _Item_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Comp_dlgs() As WhereParameter
            Get
                If _Comp_dlgs_W Is Nothing Then
                    _Comp_dlgs_W = TearOff.Comp_dlgs
                End If
                Return _Comp_dlgs_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached column parameter, then flushes the query's where list. Both steps
        ''' are needed: clearing only the cache would leave old conditions in the query, and
        ''' flushing only would leave properties returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' After these assignments each column property goes back through TearOff on its next
            ' read.
            _Id_dlgs_W = Nothing
            _Iddlg_dlgs_W = Nothing
            _CodPes_dlgs_W = Nothing
            _Empresa_dlgs_W = Nothing
            _GeraProcesso_dlgs_W = Nothing
            _ValorReceita_dlgs_W = Nothing
            _PercReceita_dlgs_W = Nothing
            _ValorReceitaLiq_dlgs_W = Nothing
            _ValorDespesa_dlgs_W = Nothing
            _PercDespesa_dlgs_W = Nothing
            _ValorDespesaLiq_dlgs_W = Nothing
            _TipoPgto_dlgs_W = Nothing
            _StatusPgto_dlgs_W = Nothing
            _ObraCreditoTranfBco_dlgs_W = Nothing
            _CapCredito_dlgs_W = Nothing
            _ValorDespesaSocio_dlgs_W = Nothing
            _ObraInsumo_dlgs_W = Nothing
            _ItemProcesso_dlgs_W = Nothing
            _InsumoPlanejado_dlgs_W = Nothing
            _Produto_dlgs_W = Nothing
            _Contrato_dlgs_W = Nothing
            _Item_dlgs_W = Nothing
            _Comp_dlgs_W = Nothing
            ' Flushing happens on the shared Query object, so it affects every where condition
            ' registered for this entity, including ones added directly through TearOff.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache fields, all starting as Nothing. Only WhereClauseReset and the column
        ''' getters touch them.
        ''' </summary>
        Private _Id_dlgs_W As WhereParameter = Nothing
        Private _Iddlg_dlgs_W As WhereParameter = Nothing
        Private _CodPes_dlgs_W As WhereParameter = Nothing
        Private _Empresa_dlgs_W As WhereParameter = Nothing
        Private _GeraProcesso_dlgs_W As WhereParameter = Nothing
        Private _ValorReceita_dlgs_W As WhereParameter = Nothing
        Private _PercReceita_dlgs_W As WhereParameter = Nothing
        Private _ValorReceitaLiq_dlgs_W As WhereParameter = Nothing
        Private _ValorDespesa_dlgs_W As WhereParameter = Nothing
        Private _PercDespesa_dlgs_W As WhereParameter = Nothing
        Private _ValorDespesaLiq_dlgs_W As WhereParameter = Nothing
        Private _TipoPgto_dlgs_W As WhereParameter = Nothing
        Private _StatusPgto_dlgs_W As WhereParameter = Nothing
        Private _ObraCreditoTranfBco_dlgs_W As WhereParameter = Nothing
        Private _CapCredito_dlgs_W As WhereParameter = Nothing
        Private _ValorDespesaSocio_dlgs_W As WhereParameter = Nothing
        Private _ObraInsumo_dlgs_W As WhereParameter = Nothing
        Private _ItemProcesso_dlgs_W As WhereParameter = Nothing
        Private _InsumoPlanejado_dlgs_W As WhereParameter = Nothing
        Private _Produto_dlgs_W As WhereParameter = Nothing
        Private _Contrato_dlgs_W As WhereParameter = Nothing
        Private _Item_dlgs_W As WhereParameter = Nothing
        Private _Comp_dlgs_W As WhereParameter = Nothing

        ''' <summary>
        ''' Back-reference used by TearOffWhereParameter through the _clause field to reach the
        ''' entity's Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Builds and registers a brand-new WhereParameter on every property read, with no caching.
        ''' That allows several conditions on one column, for example two reads of ValorReceita_dlgs
        ''' to express a range.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read constructs a WhereParameter from the column name, a freshly built ADO
            ''' parameter and the Equal operand, then registers it.
            ''' </summary>
            Public ReadOnly Property Id_dlgs() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the parameter from the Parameters
                    ' factory. The two must agree, since the parameter name is the column name
                    ' with "@".
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Id_dlgs, Parameters.Id_dlgs, WhereParameter.Operand.Equal)
                    ' Registration is keyed by QuerySource, so the condition applies to this
                    ' entity's table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Iddlg_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Iddlg_dlgs, Parameters.Iddlg_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodPes_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.CodPes_dlgs, Parameters.CodPes_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgs, Parameters.Empresa_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property GeraProcesso_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.GeraProcesso_dlgs, Parameters.GeraProcesso_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceita_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorReceita_dlgs, Parameters.ValorReceita_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercReceita_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.PercReceita_dlgs, Parameters.PercReceita_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceitaLiq_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorReceitaLiq_dlgs, Parameters.ValorReceitaLiq_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesa_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorDespesa_dlgs, Parameters.ValorDespesa_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercDespesa_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.PercDespesa_dlgs, Parameters.PercDespesa_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaLiq_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorDespesaLiq_dlgs, Parameters.ValorDespesaLiq_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoPgto_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_dlgs, Parameters.TipoPgto_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property StatusPgto_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.StatusPgto_dlgs, Parameters.StatusPgto_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraCreditoTranfBco_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ObraCreditoTranfBco_dlgs, Parameters.ObraCreditoTranfBco_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CapCredito_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.CapCredito_dlgs, Parameters.CapCredito_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaSocio_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorDespesaSocio_dlgs, Parameters.ValorDespesaSocio_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ObraInsumo_dlgs, Parameters.ObraInsumo_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_dlgs, Parameters.ItemProcesso_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_dlgs, Parameters.InsumoPlanejado_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Produto_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Produto_dlgs, Parameters.Produto_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Contrato_dlgs, Parameters.Contrato_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Item_dlgs, Parameters.Item_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Comp_dlgs() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Comp_dlgs, Parameters.Comp_dlgs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder, shaped like WhereClause. Column properties cache one AggregateParameter
    ''' each, created through TearOff and added to the entity's Query. AggregateClauseReset drops
    ''' the cache and flushes the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and reused, just like the where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' First read creates and registers one AggregateParameter. Later reads return the cached
        ''' one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Id_dlgs() As AggregateParameter
            Get
                If _Id_dlgs_W Is Nothing Then
                    _Id_dlgs_W = TearOff.Id_dlgs
                End If
                Return _Id_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Iddlg_dlgs() As AggregateParameter
            Get
                If _Iddlg_dlgs_W Is Nothing Then
                    _Iddlg_dlgs_W = TearOff.Iddlg_dlgs
                End If
                Return _Iddlg_dlgs_W
            End Get
        End Property

        Public ReadOnly Property CodPes_dlgs() As AggregateParameter
            Get
                If _CodPes_dlgs_W Is Nothing Then
                    _CodPes_dlgs_W = TearOff.CodPes_dlgs
                End If
                Return _CodPes_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgs() As AggregateParameter
            Get
                If _Empresa_dlgs_W Is Nothing Then
                    _Empresa_dlgs_W = TearOff.Empresa_dlgs
                End If
                Return _Empresa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property GeraProcesso_dlgs() As AggregateParameter
            Get
                If _GeraProcesso_dlgs_W Is Nothing Then
                    _GeraProcesso_dlgs_W = TearOff.GeraProcesso_dlgs
                End If
                Return _GeraProcesso_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorReceita_dlgs() As AggregateParameter
            Get
                If _ValorReceita_dlgs_W Is Nothing Then
                    _ValorReceita_dlgs_W = TearOff.ValorReceita_dlgs
                End If
                Return _ValorReceita_dlgs_W
            End Get
        End Property

        Public ReadOnly Property PercReceita_dlgs() As AggregateParameter
            Get
                If _PercReceita_dlgs_W Is Nothing Then
                    _PercReceita_dlgs_W = TearOff.PercReceita_dlgs
                End If
                Return _PercReceita_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorReceitaLiq_dlgs() As AggregateParameter
            Get
                If _ValorReceitaLiq_dlgs_W Is Nothing Then
                    _ValorReceitaLiq_dlgs_W = TearOff.ValorReceitaLiq_dlgs
                End If
                Return _ValorReceitaLiq_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesa_dlgs() As AggregateParameter
            Get
                If _ValorDespesa_dlgs_W Is Nothing Then
                    _ValorDespesa_dlgs_W = TearOff.ValorDespesa_dlgs
                End If
                Return _ValorDespesa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property PercDespesa_dlgs() As AggregateParameter
            Get
                If _PercDespesa_dlgs_W Is Nothing Then
                    _PercDespesa_dlgs_W = TearOff.PercDespesa_dlgs
                End If
                Return _PercDespesa_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesaLiq_dlgs() As AggregateParameter
            Get
                If _ValorDespesaLiq_dlgs_W Is Nothing Then
                    _ValorDespesaLiq_dlgs_W = TearOff.ValorDespesaLiq_dlgs
                End If
                Return _ValorDespesaLiq_dlgs_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_dlgs() As AggregateParameter
            Get
                If _TipoPgto_dlgs_W Is Nothing Then
                    _TipoPgto_dlgs_W = TearOff.TipoPgto_dlgs
                End If
                Return _TipoPgto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property StatusPgto_dlgs() As AggregateParameter
            Get
                If _StatusPgto_dlgs_W Is Nothing Then
                    _StatusPgto_dlgs_W = TearOff.StatusPgto_dlgs
                End If
                Return _StatusPgto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ObraCreditoTranfBco_dlgs() As AggregateParameter
            Get
                If _ObraCreditoTranfBco_dlgs_W Is Nothing Then
                    _ObraCreditoTranfBco_dlgs_W = TearOff.ObraCreditoTranfBco_dlgs
                End If
                Return _ObraCreditoTranfBco_dlgs_W
            End Get
        End Property

        Public ReadOnly Property CapCredito_dlgs() As AggregateParameter
            Get
                If _CapCredito_dlgs_W Is Nothing Then
                    _CapCredito_dlgs_W = TearOff.CapCredito_dlgs
                End If
                Return _CapCredito_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ValorDespesaSocio_dlgs() As AggregateParameter
            Get
                If _ValorDespesaSocio_dlgs_W Is Nothing Then
                    _ValorDespesaSocio_dlgs_W = TearOff.ValorDespesaSocio_dlgs
                End If
                Return _ValorDespesaSocio_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_dlgs() As AggregateParameter
            Get
                If _ObraInsumo_dlgs_W Is Nothing Then
                    _ObraInsumo_dlgs_W = TearOff.ObraInsumo_dlgs
                End If
                Return _ObraInsumo_dlgs_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_dlgs() As AggregateParameter
            Get
                If _ItemProcesso_dlgs_W Is Nothing Then
                    _ItemProcesso_dlgs_W = TearOff.ItemProcesso_dlgs
                End If
                Return _ItemProcesso_dlgs_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_dlgs() As AggregateParameter
            Get
                If _InsumoPlanejado_dlgs_W Is Nothing Then
                    _InsumoPlanejado_dlgs_W = TearOff.InsumoPlanejado_dlgs
                End If
                Return _InsumoPlanejado_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Produto_dlgs() As AggregateParameter
            Get
                If _Produto_dlgs_W Is Nothing Then
                    _Produto_dlgs_W = TearOff.Produto_dlgs
                End If
                Return _Produto_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Contrato_dlgs() As AggregateParameter
            Get
                If _Contrato_dlgs_W Is Nothing Then
                    _Contrato_dlgs_W = TearOff.Contrato_dlgs
                End If
                Return _Contrato_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Item_dlgs() As AggregateParameter
            Get
                If _Item_dlgs_W Is Nothing Then
                    _Item_dlgs_W = TearOff.Item_dlgs
                End If
                Return _Item_dlgs_W
            End Get
        End Property

        Public ReadOnly Property Comp_dlgs() As AggregateParameter
            Get
                If _Comp_dlgs_W Is Nothing Then
                    _Comp_dlgs_W = TearOff.Comp_dlgs
                End If
                Return _Comp_dlgs_W
            End Get
        End Property


        ''' <summary>
        ''' Same two-step reset as WhereClauseReset: clear the cached parameters, then flush the
        ''' query's aggregate parameters so old and new never mix.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_dlgs_W = Nothing
            _Iddlg_dlgs_W = Nothing
            _CodPes_dlgs_W = Nothing
            _Empresa_dlgs_W = Nothing
            _GeraProcesso_dlgs_W = Nothing
            _ValorReceita_dlgs_W = Nothing
            _PercReceita_dlgs_W = Nothing
            _ValorReceitaLiq_dlgs_W = Nothing
            _ValorDespesa_dlgs_W = Nothing
            _PercDespesa_dlgs_W = Nothing
            _ValorDespesaLiq_dlgs_W = Nothing
            _TipoPgto_dlgs_W = Nothing
            _StatusPgto_dlgs_W = Nothing
            _ObraCreditoTranfBco_dlgs_W = Nothing
            _CapCredito_dlgs_W = Nothing
            _ValorDespesaSocio_dlgs_W = Nothing
            _ObraInsumo_dlgs_W = Nothing
            _ItemProcesso_dlgs_W = Nothing
            _InsumoPlanejado_dlgs_W = Nothing
            _Produto_dlgs_W = Nothing
            _Contrato_dlgs_W = Nothing
            _Item_dlgs_W = Nothing
            _Comp_dlgs_W = Nothing
            ' The flush targets the aggregate list only. Where conditions registered on the same
            ' Query are left in place.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache fields for aggregate parameters. They reuse the _W suffix of the where clause but
        ''' hold AggregateParameter objects.
        ''' </summary>
        Private _Id_dlgs_W As AggregateParameter = Nothing
        Private _Iddlg_dlgs_W As AggregateParameter = Nothing
        Private _CodPes_dlgs_W As AggregateParameter = Nothing
        Private _Empresa_dlgs_W As AggregateParameter = Nothing
        Private _GeraProcesso_dlgs_W As AggregateParameter = Nothing
        Private _ValorReceita_dlgs_W As AggregateParameter = Nothing
        Private _PercReceita_dlgs_W As AggregateParameter = Nothing
        Private _ValorReceitaLiq_dlgs_W As AggregateParameter = Nothing
        Private _ValorDespesa_dlgs_W As AggregateParameter = Nothing
        Private _PercDespesa_dlgs_W As AggregateParameter = Nothing
        Private _ValorDespesaLiq_dlgs_W As AggregateParameter = Nothing
        Private _TipoPgto_dlgs_W As AggregateParameter = Nothing
        Private _StatusPgto_dlgs_W As AggregateParameter = Nothing
        Private _ObraCreditoTranfBco_dlgs_W As AggregateParameter = Nothing
        Private _CapCredito_dlgs_W As AggregateParameter = Nothing
        Private _ValorDespesaSocio_dlgs_W As AggregateParameter = Nothing
        Private _ObraInsumo_dlgs_W As AggregateParameter = Nothing
        Private _ItemProcesso_dlgs_W As AggregateParameter = Nothing
        Private _InsumoPlanejado_dlgs_W As AggregateParameter = Nothing
        Private _Produto_dlgs_W As AggregateParameter = Nothing
        Private _Contrato_dlgs_W As AggregateParameter = Nothing
        Private _Item_dlgs_W As AggregateParameter = Nothing
        Private _Comp_dlgs_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Creates a new AggregateParameter on every read and adds it to the query without a table
        ''' name. Unlike the where tear-off, no operand is supplied.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read registers another aggregate on Id_dlgs, so repeated reads through TearOff
            ''' add repeated aggregates.
            ''' </summary>
            Public ReadOnly Property Id_dlgs() As AggregateParameter
                Get
                    ' The constructor receives only the column name and the factory parameter.
                    ' Registration happens on the next line through AddAggregateParameter.
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgs, Parameters.Id_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Iddlg_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Iddlg_dlgs, Parameters.Iddlg_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodPes_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_dlgs, Parameters.CodPes_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgs, Parameters.Empresa_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property GeraProcesso_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.GeraProcesso_dlgs, Parameters.GeraProcesso_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceita_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorReceita_dlgs, Parameters.ValorReceita_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercReceita_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PercReceita_dlgs, Parameters.PercReceita_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceitaLiq_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorReceitaLiq_dlgs, Parameters.ValorReceitaLiq_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesa_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorDespesa_dlgs, Parameters.ValorDespesa_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercDespesa_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PercDespesa_dlgs, Parameters.PercDespesa_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaLiq_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorDespesaLiq_dlgs, Parameters.ValorDespesaLiq_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoPgto_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_dlgs, Parameters.TipoPgto_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property StatusPgto_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.StatusPgto_dlgs, Parameters.StatusPgto_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraCreditoTranfBco_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ObraCreditoTranfBco_dlgs, Parameters.ObraCreditoTranfBco_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CapCredito_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CapCredito_dlgs, Parameters.CapCredito_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaSocio_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorDespesaSocio_dlgs, Parameters.ValorDespesaSocio_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ObraInsumo_dlgs, Parameters.ObraInsumo_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_dlgs, Parameters.ItemProcesso_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_dlgs, Parameters.InsumoPlanejado_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Produto_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Produto_dlgs, Parameters.Produto_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_dlgs, Parameters.Contrato_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Item_dlgs, Parameters.Item_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Comp_dlgs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Comp_dlgs, Parameters.Comp_dlgs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' Wrapper over one JoinParameter that exposes this table's columns as join conditions. Column
    ''' properties cache the JoinCondition obtained through TearOff. JoinsProxy builds a new wrapper
    ''' on each lookup, so that cache lasts only as long as the wrapper, while the conditions
    ''' themselves live in the shared JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off wraps the JoinParameter directly, not this JoinClause, which is why its
        ''' lookups see conditions added by any wrapper of the same join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to the join parameter as a result column from the joined
        ''' table. No name checking is done here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns added through AddResultColumn. Join conditions are left in
        ''' place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of the join, including those created through the column
        ''' properties. The cached JoinCondition fields of this wrapper are also set back to
        ''' Nothing, so its column properties use TearOff again. TearOff reads look in the
        ''' JoinParameter and add fresh ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Id_dlgs_J = Nothing
            _Iddlg_dlgs_J = Nothing
            _CodPes_dlgs_J = Nothing
            _Empresa_dlgs_J = Nothing
            _GeraProcesso_dlgs_J = Nothing
            _ValorReceita_dlgs_J = Nothing
            _PercReceita_dlgs_J = Nothing
            _ValorReceitaLiq_dlgs_J = Nothing
            _ValorDespesa_dlgs_J = Nothing
            _PercDespesa_dlgs_J = Nothing
            _ValorDespesaLiq_dlgs_J = Nothing
            _TipoPgto_dlgs_J = Nothing
            _StatusPgto_dlgs_J = Nothing
            _ObraCreditoTranfBco_dlgs_J = Nothing
            _CapCredito_dlgs_J = Nothing
            _ValorDespesaSocio_dlgs_J = Nothing
            _ObraInsumo_dlgs_J = Nothing
            _ItemProcesso_dlgs_J = Nothing
            _InsumoPlanejado_dlgs_J = Nothing
            _Produto_dlgs_J = Nothing
            _Contrato_dlgs_J = Nothing
            _Item_dlgs_J = Nothing
            _Comp_dlgs_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by the from-side column text. Without a
        ''' FromJoinClause the key is the parameter name without "@". With one, the key is bracketed
        ''' and alias-qualified. An existing condition under that key is returned as is, so Operand
        ''' only affects newly created conditions.
        ''' </summary>
        Overloads Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim fromColumnName As String
            ' No source clause means the column is taken to be on the base table and is left
            ' unqualified. For example, @CodPes_dlgs becomes CodPes_dlgs.
            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is P, @CodPes_dlgs becomes [P].[CodPes_dlgs].
                ' That text is both the dictionary key and the column reference stored in the
                ' condition.
                fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim cond As JoinCondition
            ' Looking up the key first means calling this twice with the same column and alias
            ' returns the first condition instead of adding a second one.
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                cond = Me._joinparameter.JoinConditions(fromColumnName)
            Else
                ' The last constructor argument is Nothing here, whereas the column tear-offs pass
                ' the table name. The remaining arguments match those the tear-offs use.
                cond = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
            End If
            Return cond
        End Function

        ''' <summary>
        ''' First read fetches or creates the condition through TearOff and caches it on this
        ''' wrapper. A new wrapper from JoinsProxy starts with an empty cache, but its TearOff finds
        ''' the same condition in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Id_dlgs() As JoinCondition
            Get
                If _Id_dlgs_J Is Nothing Then
                    _Id_dlgs_J = TearOff.Id_dlgs
                End If
                Return _Id_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Iddlg_dlgs() As JoinCondition
            Get
                If _Iddlg_dlgs_J Is Nothing Then
                    _Iddlg_dlgs_J = TearOff.Iddlg_dlgs
                End If
                Return _Iddlg_dlgs_J
            End Get
        End Property

        Public ReadOnly Property CodPes_dlgs() As JoinCondition
            Get
                If _CodPes_dlgs_J Is Nothing Then
                    _CodPes_dlgs_J = TearOff.CodPes_dlgs
                End If
                Return _CodPes_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgs() As JoinCondition
            Get
                If _Empresa_dlgs_J Is Nothing Then
                    _Empresa_dlgs_J = TearOff.Empresa_dlgs
                End If
                Return _Empresa_dlgs_J
            End Get
        End Property

        Public ReadOnly Property GeraProcesso_dlgs() As JoinCondition
            Get
                If _GeraProcesso_dlgs_J Is Nothing Then
                    _GeraProcesso_dlgs_J = TearOff.GeraProcesso_dlgs
                End If
                Return _GeraProcesso_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ValorReceita_dlgs() As JoinCondition
            Get
                If _ValorReceita_dlgs_J Is Nothing Then
                    _ValorReceita_dlgs_J = TearOff.ValorReceita_dlgs
                End If
                Return _ValorReceita_dlgs_J
            End Get
        End Property

        Public ReadOnly Property PercReceita_dlgs() As JoinCondition
            Get
                If _PercReceita_dlgs_J Is Nothing Then
                    _PercReceita_dlgs_J = TearOff.PercReceita_dlgs
                End If
                Return _PercReceita_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ValorReceitaLiq_dlgs() As JoinCondition
            Get
                If _ValorReceitaLiq_dlgs_J Is Nothing Then
                    _ValorReceitaLiq_dlgs_J = TearOff.ValorReceitaLiq_dlgs
                End If
                Return _ValorReceitaLiq_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ValorDespesa_dlgs() As JoinCondition
            Get
                If _ValorDespesa_dlgs_J Is Nothing Then
                    _ValorDespesa_dlgs_J = TearOff.ValorDespesa_dlgs
                End If
                Return _ValorDespesa_dlgs_J
            End Get
        End Property

        Public ReadOnly Property PercDespesa_dlgs() As JoinCondition
            Get
                If _PercDespesa_dlgs_J Is Nothing Then
                    _PercDespesa_dlgs_J = TearOff.PercDespesa_dlgs
                End If
                Return _PercDespesa_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ValorDespesaLiq_dlgs() As JoinCondition
            Get
                If _ValorDespesaLiq_dlgs_J Is Nothing Then
                    _ValorDespesaLiq_dlgs_J = TearOff.ValorDespesaLiq_dlgs
                End If
                Return _ValorDespesaLiq_dlgs_J
            End Get
        End Property

        Public ReadOnly Property TipoPgto_dlgs() As JoinCondition
            Get
                If _TipoPgto_dlgs_J Is Nothing Then
                    _TipoPgto_dlgs_J = TearOff.TipoPgto_dlgs
                End If
                Return _TipoPgto_dlgs_J
            End Get
        End Property

        Public ReadOnly Property StatusPgto_dlgs() As JoinCondition
            Get
                If _StatusPgto_dlgs_J Is Nothing Then
                    _StatusPgto_dlgs_J = TearOff.StatusPgto_dlgs
                End If
                Return _StatusPgto_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ObraCreditoTranfBco_dlgs() As JoinCondition
            Get
                If _ObraCreditoTranfBco_dlgs_J Is Nothing Then
                    _ObraCreditoTranfBco_dlgs_J = TearOff.ObraCreditoTranfBco_dlgs
                End If
                Return _ObraCreditoTranfBco_dlgs_J
            End Get
        End Property

        Public ReadOnly Property CapCredito_dlgs() As JoinCondition
            Get
                If _CapCredito_dlgs_J Is Nothing Then
                    _CapCredito_dlgs_J = TearOff.CapCredito_dlgs
                End If
                Return _CapCredito_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ValorDespesaSocio_dlgs() As JoinCondition
            Get
                If _ValorDespesaSocio_dlgs_J Is Nothing Then
                    _ValorDespesaSocio_dlgs_J = TearOff.ValorDespesaSocio_dlgs
                End If
                Return _ValorDespesaSocio_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_dlgs() As JoinCondition
            Get
                If _ObraInsumo_dlgs_J Is Nothing Then
                    _ObraInsumo_dlgs_J = TearOff.ObraInsumo_dlgs
                End If
                Return _ObraInsumo_dlgs_J
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_dlgs() As JoinCondition
            Get
                If _ItemProcesso_dlgs_J Is Nothing Then
                    _ItemProcesso_dlgs_J = TearOff.ItemProcesso_dlgs
                End If
                Return _ItemProcesso_dlgs_J
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_dlgs() As JoinCondition
            Get
                If _InsumoPlanejado_dlgs_J Is Nothing Then
                    _InsumoPlanejado_dlgs_J = TearOff.InsumoPlanejado_dlgs
                End If
                Return _InsumoPlanejado_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Produto_dlgs() As JoinCondition
            Get
                If _Produto_dlgs_J Is Nothing Then
                    _Produto_dlgs_J = TearOff.Produto_dlgs
                End If
                Return _Produto_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Contrato_dlgs() As JoinCondition
            Get
                If _Contrato_dlgs_J Is Nothing Then
                    _Contrato_dlgs_J = TearOff.Contrato_dlgs
                End If
                Return _Contrato_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Item_dlgs() As JoinCondition
            Get
                If _Item_dlgs_J Is Nothing Then
                    _Item_dlgs_J = TearOff.Item_dlgs
                End If
                Return _Item_dlgs_J
            End Get
        End Property

        Public ReadOnly Property Comp_dlgs() As JoinCondition
            Get
                If _Comp_dlgs_J Is Nothing Then
                    _Comp_dlgs_J = TearOff.Comp_dlgs
                End If
                Return _Comp_dlgs_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper cache of join conditions. ClearJoinConditions is the only place that resets
        ''' them.
        ''' </summary>
        Private _Id_dlgs_J As JoinCondition = Nothing
        Private _Iddlg_dlgs_J As JoinCondition = Nothing
        Private _CodPes_dlgs_J As JoinCondition = Nothing
        Private _Empresa_dlgs_J As JoinCondition = Nothing
        Private _GeraProcesso_dlgs_J As JoinCondition = Nothing
        Private _ValorReceita_dlgs_J As JoinCondition = Nothing
        Private _PercReceita_dlgs_J As JoinCondition = Nothing
        Private _ValorReceitaLiq_dlgs_J As JoinCondition = Nothing
        Private _ValorDespesa_dlgs_J As JoinCondition = Nothing
        Private _PercDespesa_dlgs_J As JoinCondition = Nothing
        Private _ValorDespesaLiq_dlgs_J As JoinCondition = Nothing
        Private _TipoPgto_dlgs_J As JoinCondition = Nothing
        Private _StatusPgto_dlgs_J As JoinCondition = Nothing
        Private _ObraCreditoTranfBco_dlgs_J As JoinCondition = Nothing
        Private _CapCredito_dlgs_J As JoinCondition = Nothing
        Private _ValorDespesaSocio_dlgs_J As JoinCondition = Nothing
        Private _ObraInsumo_dlgs_J As JoinCondition = Nothing
        Private _ItemProcesso_dlgs_J As JoinCondition = Nothing
        Private _InsumoPlanejado_dlgs_J As JoinCondition = Nothing
        Private _Produto_dlgs_J As JoinCondition = Nothing
        Private _Contrato_dlgs_J As JoinCondition = Nothing
        Private _Item_dlgs_J As JoinCondition = Nothing
        Private _Comp_dlgs_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared join description this wrapper reads and writes. Conditions and result columns
        ''' live here, not in the wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Gets or creates one JoinCondition per column, keyed by the bare column name in the
        ''' JoinParameter's JoinConditions dictionary. Each created condition uses Equal and carries
        ''' this table's name as its final argument.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading Id_dlgs returns the condition stored under "Id_dlgs" if one exists.
            ''' Otherwise it builds one and adds it through AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property Id_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    ' The dictionary lookup uses the unqualified column name, unlike
                    ' AddJoinCondition with a source clause, which keys on the alias-qualified
                    ' text.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Id_dlgs)
                    Else
                        ' The table name string is repeated literally in every tear-off property
                        ' of this class, so it has to match the value assigned to QuerySource in
                        ' the constructor.
                        param = New JoinCondition(ColumnNames.Id_dlgs, Parameters.Id_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Iddlg_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Iddlg_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Iddlg_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Iddlg_dlgs, Parameters.Iddlg_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodPes_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.CodPes_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.CodPes_dlgs, Parameters.CodPes_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Empresa_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Empresa_dlgs, Parameters.Empresa_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property GeraProcesso_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.GeraProcesso_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.GeraProcesso_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.GeraProcesso_dlgs, Parameters.GeraProcesso_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceita_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorReceita_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ValorReceita_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ValorReceita_dlgs, Parameters.ValorReceita_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercReceita_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PercReceita_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.PercReceita_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.PercReceita_dlgs, Parameters.PercReceita_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorReceitaLiq_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorReceitaLiq_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ValorReceitaLiq_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ValorReceitaLiq_dlgs, Parameters.ValorReceitaLiq_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesa_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDespesa_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ValorDespesa_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ValorDespesa_dlgs, Parameters.ValorDespesa_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property PercDespesa_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PercDespesa_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.PercDespesa_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.PercDespesa_dlgs, Parameters.PercDespesa_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaLiq_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDespesaLiq_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ValorDespesaLiq_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ValorDespesaLiq_dlgs, Parameters.ValorDespesaLiq_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property TipoPgto_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPgto_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.TipoPgto_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.TipoPgto_dlgs, Parameters.TipoPgto_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property StatusPgto_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusPgto_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.StatusPgto_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.StatusPgto_dlgs, Parameters.StatusPgto_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraCreditoTranfBco_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraCreditoTranfBco_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ObraCreditoTranfBco_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ObraCreditoTranfBco_dlgs, Parameters.ObraCreditoTranfBco_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property CapCredito_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapCredito_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.CapCredito_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.CapCredito_dlgs, Parameters.CapCredito_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValorDespesaSocio_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDespesaSocio_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ValorDespesaSocio_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ValorDespesaSocio_dlgs, Parameters.ValorDespesaSocio_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraInsumo_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ObraInsumo_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ObraInsumo_dlgs, Parameters.ObraInsumo_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemProcesso_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.ItemProcesso_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.ItemProcesso_dlgs, Parameters.ItemProcesso_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPlanejado_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.InsumoPlanejado_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.InsumoPlanejado_dlgs, Parameters.InsumoPlanejado_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Produto_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Produto_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Produto_dlgs, Parameters.Produto_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Contrato_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Contrato_dlgs, Parameters.Contrato_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Item_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Item_dlgs, Parameters.Item_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property

            Public ReadOnly Property Comp_dlgs() As JoinCondition
                Get
                    Dim param As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_dlgs) Then
                        param = Me._clause.JoinConditions(ColumnNames.Comp_dlgs)
                    Else
                        param = New JoinCondition(ColumnNames.Comp_dlgs, Parameters.Comp_dlgs, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocio")
                        Me._clause.AddJoinCondition(param)
                    End If
                    Return param
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class
#End Region

#Region "Where Parameters"
    ''' <summary>
    ''' Holds the entity's WhereClause once created. Being Nothing until first use means entities
    ''' that never filter never allocate one.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Returns the same WhereClause on every read, so where parameters cached in it persist across
    ''' calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Parameters"

    ''' <summary>
    ''' Holds the AggregateClause once created, following the same lazy pattern as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Creates the clause on first read with Me as its entity and returns that instance on every
    ''' later read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Builds the INSERT for the current row. Columns and ? placeholders are produced from the
    ''' command's own parameter list, leaving out the identity, and a trailing SELECT assigns
    ''' SCOPE_IDENTITY() to the last placeholder. Positional ? binding follows parameter order, so
    ''' Id_dlgs being appended last by CreateParameters is what ties that final placeholder to the
    ''' identity output.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strColumns As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' After this call the command holds 23 parameters: the 22 data columns in CreateParameters
        ' order, then Id_dlgs.
        CreateParameters(cmd)

        ' The loop runs over the command's parameters in append order, so the column list and the
        ' placeholder list come out in the same order as the bound values.
        For Each cmdParam As UAUADODB.Parameter In cmd.Parameters
            ' The identity column is left out of the column list, because SQL Server assigns it.
            ' Its parameter stays in the command as the output for SCOPE_IDENTITY.
            If (cmdParam.Name <> Parameters.Id_dlgs.Name) Then
                strColumns.Append("[")
                strColumns.Append(cmdParam.Name.Replace("@", ""))
                strColumns.Append("],")
                ' One placeholder per column. With all 22 data columns the list is 22 entries of
                ' "?," before trimming.
                strValues.Append("?,")
            End If
        Next

        Dim identityParameter As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' The lookup by the factory's name @Id_dlgs returns the parameter object already inside
        ' cmd. Its Direction is then set to output.
        identityParameter = cmd.Parameters(Parameters.Id_dlgs.Name)
        ' As an output parameter, Id_dlgs receives the value selected into the final ? rather than
        ' sending one.
        identityParameter.Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both lists. For example,
        ' "[a],[b]," becomes "[a],[b]". The fourth format argument is the literal "?", the
        ' placeholder bound to the last parameter, Id_dlgs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                                New Object() {Me.QuerySource, _
                                                 strColumns.ToString(0, strColumns.Length - 1), _
                                                 strValues.ToString(0, strValues.Length - 1), _
                                                 "?"})

        Return cmd
    End Function


    ''' <summary>
    ''' The update command binds the same 23 parameters in the same order as the insert. The SQL
    ''' text comes from GetSQLUpdate in the base class, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' GetSQLUpdate is given the full collection, Id_dlgs included, so the key is available to
        ' it alongside the 22 data columns.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    ''' <summary>
    ''' The delete command carries only the key parameter. Its text is a parameter declaration
    ''' followed by a DELETE restricted by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strWhere As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only Id_dlgs is appended, since the WHERE condition refers to the key alone.
        cmd.Parameters.Append(Parameters.Id_dlgs)

        ' The declaration text is generated from the command's parameters, so it names exactly the
        ' parameters appended above.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The base class's key condition is appended after WHERE, the same source LoadByPrimaryKey
        ' uses, so loading and deleting by key target the same rows.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function


    ''' <summary>
    ''' Appends one factory parameter per column in a fixed order that both the insert and update
    ''' builders depend on. New columns must go before Id_dlgs, which has to stay last so the
    ''' insert's trailing SELECT placeholder binds to it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Data columns come in the same order as the ColumnNames constants, starting from the
        ' second column.
        cmd.Parameters.Append(Parameters.Iddlg_dlgs)
        cmd.Parameters.Append(Parameters.CodPes_dlgs)
        cmd.Parameters.Append(Parameters.Empresa_dlgs)
        cmd.Parameters.Append(Parameters.GeraProcesso_dlgs)
        cmd.Parameters.Append(Parameters.ValorReceita_dlgs)
        cmd.Parameters.Append(Parameters.PercReceita_dlgs)
        cmd.Parameters.Append(Parameters.ValorReceitaLiq_dlgs)
        cmd.Parameters.Append(Parameters.ValorDespesa_dlgs)
        cmd.Parameters.Append(Parameters.PercDespesa_dlgs)
        cmd.Parameters.Append(Parameters.ValorDespesaLiq_dlgs)
        cmd.Parameters.Append(Parameters.TipoPgto_dlgs)
        cmd.Parameters.Append(Parameters.StatusPgto_dlgs)
        cmd.Parameters.Append(Parameters.ObraCreditoTranfBco_dlgs)
        cmd.Parameters.Append(Parameters.CapCredito_dlgs)
        cmd.Parameters.Append(Parameters.ValorDespesaSocio_dlgs)
        cmd.Parameters.Append(Parameters.ObraInsumo_dlgs)
        cmd.Parameters.Append(Parameters.ItemProcesso_dlgs)
        cmd.Parameters.Append(Parameters.InsumoPlanejado_dlgs)
        cmd.Parameters.Append(Parameters.Produto_dlgs)
        cmd.Parameters.Append(Parameters.Contrato_dlgs)
        cmd.Parameters.Append(Parameters.Item_dlgs)
        cmd.Parameters.Append(Parameters.Comp_dlgs)
        ' Appended last on purpose: GetInsertCommand's final ? placeholder binds to whichever
        ' parameter is last.
        cmd.Parameters.Append(Parameters.Id_dlgs)

    End Sub
#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' The key has exactly one column. The base class uses this array wherever it needs the key
    ''' columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Id_dlgs}
    End Function

    ''' <summary>
    ''' The identity column is the same as the key column, which is why the insert leaves it out of
    ''' the column list and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Id_dlgs
    End Function

#End Region

#Region "Recompute Row"
    ''' <summary>
    ''' Moves to the row at zero-based Index by rewinding and stepping forward. Index 3 rewinds
    ''' and steps three times, landing on the fourth row. Index 0 or any negative value leaves
    ''' the cursor on the first row. Index equal to or above RowCount steps RowCount - 1 times,
    ''' which moves to the last row. Each call restarts from the first row, so the cost grows
    ''' with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            ' Stepping RowCount - 1 times from the first row leaves the cursor on the last
            ' row.
            ' No row is current after this branch.
            Me.Rewind()
            ' When RowCount is 0, Index 0 already takes this branch, and the loop 0 To -2 runs no
            ' times, so only the Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 lands on the first row, and negative values are treated the same way.
            Me.Rewind()
        Else
            ' Index 1 rewinds and then runs the loop 0 To 0 once, leaving the cursor on the second
            ' row.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Join to other BusinessEntities"
    ''' <summary>
    ''' Creates the proxy on first use and registers it with the Query once. Later reads return the
    ''' same list, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins is called only here, so the Query sees exactly the proxy instance
                ' cached in _joins.
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' List of join parameters whose indexer wraps an entry in this table's JoinClause, giving
    ''' typed column access to conditions on that join.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing rather than throwing, so callers must check the result
        ''' before using it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' Each successful lookup builds a new JoinClause around the stored
                    ' JoinParameter. Changes made through it land in that shared parameter, but
                    ' its cached column conditions do not carry over to the next lookup.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#End Region

#Region "Utility Methods"
    ''' <summary>
    ''' Runs before AddNew, Insert and Alter. Any exception from the not-null check is rethrown
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo)

        Try
            ' ValidaDadosNotNull is the only check called here.
            ValidaDadosNotNull(objDistribuicaoLucroGeradaSocioInfo)

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception and keeps its original stack trace,
            ' unlike Throw ex.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Id_dlgs As Integer)

    End Sub


    ''' <summary>
    ''' Collects messages in msgError and throws ExceptionValoresInvalidos with it as the second
    ''' argument when msgError is not empty. The handler rethrows with a bare Throw.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo)
        Dim msgError As String = ""

        Try
            ' The exception is raised only when msgError holds text. An empty msgError lets the
            ' method return normally.
            If msgError <> "" Then
                Throw New ExceptionValoresInvalidos("", msgError)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Upserts an info object into the loaded rows. When rows are loaded it looks the key up,
    ''' overwrites the matching row, or appends a new one if none matches. When nothing is loaded it
    ''' always appends. Id_dlgs is never copied into the row here; it is only used by the lookup.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo)

        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioInfo)

            ' RowCount 0 skips the lookup entirely, because there is nothing to search.
            If Me.RowCount <> 0 Then
                ' The whole info object is passed to the lookup. If a row matches, it becomes
                ' current and the assignments below overwrite its values.
                Me.FindByPrimaryKey(objDistribuicaoLucroGeradaSocioInfo)
                ' EOF after the lookup is taken to mean no match. For example, with three rows
                ' loaded and no matching key, a fourth row is added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded the new row is added directly.
                MyBase.AddNew()
            End If

            ' Twelve columns are treated as nullable: a null in the info object is copied as a
            ' column null rather than a converted value. GetInfoData uses the same twelve columns
            ' when copying back.
            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Iddlg_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Iddlg_dlgs)
            Else
                Me.Iddlg_dlgs = objDistribuicaoLucroGeradaSocioInfo.Iddlg_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().CodPes_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().CodPes_dlgs)
            Else
                Me.CodPes_dlgs = objDistribuicaoLucroGeradaSocioInfo.CodPes_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Empresa_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Empresa_dlgs)
            Else
                Me.Empresa_dlgs = objDistribuicaoLucroGeradaSocioInfo.Empresa_dlgs
            End If

            ' These ten columns are copied without a null check. Whatever the info object returns
            ' for them is written to the row.
            Me.GeraProcesso_dlgs = objDistribuicaoLucroGeradaSocioInfo.GeraProcesso_dlgs
            Me.ValorReceita_dlgs = objDistribuicaoLucroGeradaSocioInfo.ValorReceita_dlgs
            Me.PercReceita_dlgs = objDistribuicaoLucroGeradaSocioInfo.PercReceita_dlgs
            Me.ValorReceitaLiq_dlgs = objDistribuicaoLucroGeradaSocioInfo.ValorReceitaLiq_dlgs
            Me.ValorDespesa_dlgs = objDistribuicaoLucroGeradaSocioInfo.ValorDespesa_dlgs
            Me.PercDespesa_dlgs = objDistribuicaoLucroGeradaSocioInfo.PercDespesa_dlgs
            Me.ValorDespesaLiq_dlgs = objDistribuicaoLucroGeradaSocioInfo.ValorDespesaLiq_dlgs
            Me.TipoPgto_dlgs = objDistribuicaoLucroGeradaSocioInfo.TipoPgto_dlgs
            Me.StatusPgto_dlgs = objDistribuicaoLucroGeradaSocioInfo.StatusPgto_dlgs

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ObraCreditoTranfBco_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ObraCreditoTranfBco_dlgs)
            Else
                Me.ObraCreditoTranfBco_dlgs = objDistribuicaoLucroGeradaSocioInfo.ObraCreditoTranfBco_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().CapCredito_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().CapCredito_dlgs)
            Else
                Me.CapCredito_dlgs = objDistribuicaoLucroGeradaSocioInfo.CapCredito_dlgs
            End If

            ' Also copied without a null check, like the Valor and Perc columns above.
            Me.ValorDespesaSocio_dlgs = objDistribuicaoLucroGeradaSocioInfo.ValorDespesaSocio_dlgs

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ObraInsumo_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ObraInsumo_dlgs)
            Else
                Me.ObraInsumo_dlgs = objDistribuicaoLucroGeradaSocioInfo.ObraInsumo_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ItemProcesso_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().ItemProcesso_dlgs)
            Else
                Me.ItemProcesso_dlgs = objDistribuicaoLucroGeradaSocioInfo.ItemProcesso_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().InsumoPlanejado_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().InsumoPlanejado_dlgs)
            Else
                Me.InsumoPlanejado_dlgs = objDistribuicaoLucroGeradaSocioInfo.InsumoPlanejado_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Produto_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Produto_dlgs)
            Else
                Me.Produto_dlgs = objDistribuicaoLucroGeradaSocioInfo.Produto_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Contrato_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Contrato_dlgs)
            Else
                Me.Contrato_dlgs = objDistribuicaoLucroGeradaSocioInfo.Contrato_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Item_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Item_dlgs)
            Else
                Me.Item_dlgs = objDistribuicaoLucroGeradaSocioInfo.Item_dlgs
            End If

            If objDistribuicaoLucroGeradaSocioInfo.IsColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Comp_dlgs) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaSocioInfo.ColumnNames().Comp_dlgs)
            Else
                Me.Comp_dlgs = objDistribuicaoLucroGeradaSocioInfo.Comp_dlgs
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, lets the base class insert the info object, then returns the Id_dlgs value held
    ''' by the info object at that point. GetInsertCommand is the command that selects
    ''' SCOPE_IDENTITY() into the Id_dlgs output parameter.
    ''' </summary>
    Public Function Insert(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo) As Integer

        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioInfo)

            ' The base class handles the actual insert for the info object. This method adds only
            ' validation before it and the return of Id_dlgs after it.
            MyBase.Insert(objDistribuicaoLucroGeradaSocioInfo)
            ' The returned key is read from the info object after the insert returns, not from
            ' this entity's current row.
            Return objDistribuicaoLucroGeradaSocioInfo.Id_dlgs

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Alter"
    ''' <summary>
    ''' Validation runs first. The base class then applies the info object's values through the
    ''' update path, whose parameters come from GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo)

        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioInfo)

            MyBase.Alter(objDistribuicaoLucroGeradaSocioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Key-only overload. It builds an info object with just Id_dlgs set and hands it to the info
    ''' overload, so both entry points share the same delete path.
    ''' </summary>
    Public Sub Delete(ByVal Id_dlgs As Integer)

        Try
            ValidaDELETE(Id_dlgs)
            ' Only Id_dlgs is set on this object, since the delete command and the in-memory
            ' lookup use nothing else.
            Dim objDistribuicaoLucroGeradaSocioInfo As New DistribuicaoLucroGeradaSocioInfo()

            objDistribuicaoLucroGeradaSocioInfo.Id_dlgs = Id_dlgs
            Delete(objDistribuicaoLucroGeradaSocioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes in the database through the base class, then removes the matching loaded row, if
    ''' any, from the in-memory recordset so the two stay in step. The cursor position and filter
    ''' are saved and restored around that removal.
    ''' </summary>
    Public Sub Delete(ByVal objDistribuicaoLucroGeradaSocioInfo As DistribuicaoLucroGeradaSocioInfo)

        Dim objDistribuicaoLucroGeradaSocio As New DistribuicaoLucroGeradaSocio()
        Try
            ValidaDELETE(objDistribuicaoLucroGeradaSocioInfo.Id_dlgs)

            ' The database delete runs before any in-memory change. If it throws, the loaded rows
            ' are left untouched.
            MyBase.Delete(objDistribuicaoLucroGeradaSocioInfo)

            ' With no rows loaded there is nothing to mirror, so the position save/restore is
            ' skipped too.
            If Me.RowCount <> 0 Then
                ' The lookup below moves the cursor and may change the view, so position and
                ' filter are saved first and restored afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objChave As New DistribuicaoLucroGeradaSocioInfo
                objChave.Id_dlgs = objDistribuicaoLucroGeradaSocioInfo.Id_dlgs
                ' The lookup uses a fresh info object carrying only the key, so the other values
                ' in the caller's object play no part in finding the row.
                Me.FindByPrimaryKey(objChave)

                ' EOF means the key is not among the loaded rows, and nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    ' The row is deleted from the view and then the deletion is accepted for that
                    ' row alone. The row is not deleted a second time on the next save, because
                    ' the database delete already happened above.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved earlier, whether or not a row was
                ' removed.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at EOF or BOF
    ''' nothing is copied, and the caller gets an info object with no values set.
    ''' </summary>
    Public Function GetInfoData() As DistribuicaoLucroGeradaSocioInfo

        ' A new info object is created on every call, so the caller owns it and later cursor moves
        ' do not change it.
        Dim objInfo As DistribuicaoLucroGeradaSocioInfo = New DistribuicaoLucroGeradaSocioInfo()
        ' Both EOF and BOF are checked because either leaves no current row to read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key is copied without a null check, as it is the identity column.
            objInfo.Id_dlgs = Me.Id_dlgs

            ' Nullable columns are copied only when not null, which avoids reading a null column
            ' through a typed getter. The twelve columns checked here are the same twelve AddNew
            ' treats as nullable.
            If Not MyBase.IsColumnNull(ColumnNames.Iddlg_dlgs) Then
                objInfo.Iddlg_dlgs = Me.Iddlg_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.CodPes_dlgs) Then
                objInfo.CodPes_dlgs = Me.CodPes_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Empresa_dlgs) Then
                objInfo.Empresa_dlgs = Me.Empresa_dlgs
            End If

            ' These ten columns are read through their typed getters without a null check,
            ' mirroring the unconditional assignments in AddNew.
            objInfo.GeraProcesso_dlgs = Me.GeraProcesso_dlgs
            objInfo.ValorReceita_dlgs = Me.ValorReceita_dlgs
            objInfo.PercReceita_dlgs = Me.PercReceita_dlgs
            objInfo.ValorReceitaLiq_dlgs = Me.ValorReceitaLiq_dlgs
            objInfo.ValorDespesa_dlgs = Me.ValorDespesa_dlgs
            objInfo.PercDespesa_dlgs = Me.PercDespesa_dlgs
            objInfo.ValorDespesaLiq_dlgs = Me.ValorDespesaLiq_dlgs
            objInfo.TipoPgto_dlgs = Me.TipoPgto_dlgs
            objInfo.StatusPgto_dlgs = Me.StatusPgto_dlgs

            If Not MyBase.IsColumnNull(ColumnNames.ObraCreditoTranfBco_dlgs) Then
                objInfo.ObraCreditoTranfBco_dlgs = Me.ObraCreditoTranfBco_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.CapCredito_dlgs) Then
                objInfo.CapCredito_dlgs = Me.CapCredito_dlgs
            End If

            ' Copied without a null check, matching the unconditional assignment of the same
            ' column in AddNew.
            objInfo.ValorDespesaSocio_dlgs = Me.ValorDespesaSocio_dlgs

            If Not MyBase.IsColumnNull(ColumnNames.ObraInsumo_dlgs) Then
                objInfo.ObraInsumo_dlgs = Me.ObraInsumo_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.ItemProcesso_dlgs) Then
                objInfo.ItemProcesso_dlgs = Me.ItemProcesso_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.InsumoPlanejado_dlgs) Then
                objInfo.InsumoPlanejado_dlgs = Me.InsumoPlanejado_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Produto_dlgs) Then
                objInfo.Produto_dlgs = Me.Produto_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Contrato_dlgs) Then
                objInfo.Contrato_dlgs = Me.Contrato_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Item_dlgs) Then
                objInfo.Item_dlgs = Me.Item_dlgs
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Comp_dlgs) Then
                objInfo.Comp_dlgs = Me.Comp_dlgs
            End If

        End If

        ' The object is returned even when nothing was copied, so callers cannot tell an empty
        ' view from a row by a Nothing result.
        Return objInfo
    End Function


#End Region

End Class
