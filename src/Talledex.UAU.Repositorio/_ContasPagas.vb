' Maps the ContasPagas table onto a row-based entity built on SqlClientEntity. The constructor
' fixes the table name in QuerySource, and the two load methods build SELECT text from it. They
' pass that text, with a parameter dictionary, to the base LoadFromSql. After a load, each typed
' property reads or writes one column of the current row through the base Get or Set helper for
' its type, using a column entry from the private fields object. The seven values taken by
' LoadByPrimaryKey share name and type with the first seven properties. The class is MustInherit,
' so it is only used through a derived class.
Imports System.Collections.Specialized

Partial Public MustInherit Class _ContasPagas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource is set here before any load can run, because LoadAll and LoadByPrimaryKey both
    ''' read it to name the table. A derived class that assigns a different value after this
    ''' constructor changes the table used by both queries.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ContasPagas"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. A further override in a derived class keeps the base
    ''' behaviour only if it also calls MyBase.AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports. With QuerySource at its constructor value the
    ''' statement is SELECT * FROM ContasPagas, with no filter, so the whole table is requested.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' An unfiltered query has no values to bind, so Nothing is passed rather than an empty
        ' dictionary.
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' Each argument is stored under the key held by the matching _ContasPagas.Parameters member.
    ''' ListDictionary throws ArgumentException on a duplicate key, so those seven members must all
    ''' differ for this method to get past the Add calls.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(BancoProc_Pag As Short, Cap_Pag As String, Empresa_pag As Short, NumChq_Pag As String, NumParc_Pag As Short, NumProc_Pag As Integer, ObraProc_Pag As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' Still the empty string when the SELECT text is built two statements below; it receives
        ' the key condition only afterwards.
        Dim where As String = ""

        parameters.Add(_ContasPagas.Parameters.BancoProc_Pag, BancoProc_Pag)
        parameters.Add(_ContasPagas.Parameters.Cap_Pag, Cap_Pag)
        parameters.Add(_ContasPagas.Parameters.Empresa_pag, Empresa_pag)
        parameters.Add(_ContasPagas.Parameters.NumChq_Pag, NumChq_Pag)
        parameters.Add(_ContasPagas.Parameters.NumParc_Pag, NumParc_Pag)
        parameters.Add(_ContasPagas.Parameters.NumProc_Pag, NumProc_Pag)
        parameters.Add(_ContasPagas.Parameters.ObraProc_Pag, ObraProc_Pag)

        ' The text from CriaDeclaracaoParametros is built from the same dictionary that is later
        ' handed to LoadFromSql. It is put in front of the SELECT so that both go out as one
        ' command text.
        Dim sqlProc As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' Because where is still empty here, the result ends in "WHERE " with nothing after it,
        ' for example the declaration text followed by SELECT * FROM [ContasPagas] WHERE . The
        ' brackets let QuerySource hold a name with spaces or a reserved word.
        sqlProc = sqlProc & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey
        ' The combined declaration, SELECT and key condition are sent together with the
        ' seven-entry dictionary; the Boolean is passed straight back to the caller.
        Return MyBase.LoadFromSql(sqlProc & where, parameters)

    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private lr As ContasPagasColumnNames
    ''' <summary>
    ''' Creates the ContasPagasColumnNames object on the first call and returns that same instance
    ''' on every later call on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContasPagasColumnNames
        If lr Is Nothing Then lr = New ContasPagasColumnNames
        Return lr
    End Function

    ''' <summary>
    ''' Every property below follows one pattern: get and set call the base helper for the
    ''' property's type with the column entry from Me.Fields. Because Visual Basic names are
    ''' case-insensitive, Me.Fields is the private fields member declared near the end of the class.
    ''' This one is Integer, matching the NumProc_Pag parameter of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumProc_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.NumProc_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.NumProc_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Key value held as Short, so only -32768 through 32767 can pass through this property; the
    ''' same limit applies to NumParc_Pag and BancoProc_Pag.
    ''' </summary>
    Public Overridable Property Empresa_pag As Short
        Get
            Return MyBase.GetShort(Me.Fields.Empresa_pag)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(Me.Fields.Empresa_pag, Value)
        End Set
    End Property


    Public Overridable Property NumParc_Pag As Short
        Get
            Return MyBase.GetShort(Me.Fields.NumParc_Pag)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(Me.Fields.NumParc_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' String key value; ObraProc_Pag, NumChq_Pag and Cap_Pag are the text parts of the seven-value
    ''' key.
    ''' </summary>
    Public Overridable Property ObraProc_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ObraProc_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ObraProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property BancoProc_Pag As Short
        Get
            Return MyBase.GetShort(Me.Fields.BancoProc_Pag)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(Me.Fields.BancoProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property NumChq_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.NumChq_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.NumChq_Pag, Value)
        End Set
    End Property


    Public Overridable Property Cap_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.Cap_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.Cap_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' From here down no property corresponds to a LoadByPrimaryKey argument, so these columns
    ''' never take part in that lookup.
    ''' </summary>
    Public Overridable Property CodForn_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.CodForn_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.CodForn_Pag, Value)
        End Set
    End Property


    Public Overridable Property Conta_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.Conta_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.Conta_Pag, Value)
        End Set
    End Property


    Public Overridable Property User_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.User_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.User_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Returns a DateTime structure, which has no null state of its own. How a NULL column is
    ''' reported is decided by GetDateTime, and the same holds for every DateTime property below.
    ''' </summary>
    Public Overridable Property DataProc_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DataProc_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DataProc_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte properties such as this one can carry only 0 through 255.
    ''' </summary>
    Public Overridable Property TipoProc_Pag As Byte
        Get
            Return MyBase.GetByte(Me.Fields.TipoProc_Pag)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.Fields.TipoProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property DataEmissao_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DataEmissao_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DataEmissao_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Double is binary floating point, so a value such as 0.1 is held approximately. Totals built
    ''' from this and the other Double properties can differ in the last digits from exact decimal
    ''' sums.
    ''' </summary>
    Public Overridable Property ValorProc_Pag As Double
        Get
            Return MyBase.GetDouble(Me.Fields.ValorProc_Pag)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.Fields.ValorProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property ProvisaoProc_Pag As Byte
        Get
            Return MyBase.GetByte(Me.Fields.ProvisaoProc_Pag)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.Fields.ProvisaoProc_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Also a Double, read through GetDouble, with the same approximation as ValorProc_Pag.
    ''' </summary>
    Public Overridable Property DocFiscal_Pag As Double
        Get
            Return MyBase.GetDouble(Me.Fields.DocFiscal_Pag)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.Fields.DocFiscal_Pag, Value)
        End Set
    End Property


    Public Overridable Property Status_Pag As Byte
        Get
            Return MyBase.GetByte(Me.Fields.Status_Pag)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.Fields.Status_Pag, Value)
        End Set
    End Property


    Public Overridable Property PrioProc_Pag As Byte
        Get
            Return MyBase.GetByte(Me.Fields.PrioProc_Pag)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.Fields.PrioProc_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Separate column from DataConfDt_Pag, which shares its suffix; setting one leaves the other
    ''' unchanged, and the same goes for the Vl and Qdade pairs.
    ''' </summary>
    Public Overridable Property UsrConfDt_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.UsrConfDt_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.UsrConfDt_Pag, Value)
        End Set
    End Property


    Public Overridable Property UsrConfVl_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.UsrConfVl_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.UsrConfVl_Pag, Value)
        End Set
    End Property


    Public Overridable Property UsrConfQdade_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.UsrConfQdade_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.UsrConfQdade_Pag, Value)
        End Set
    End Property


    Public Overridable Property ConfProc_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ConfProc_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ConfProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property TipoChq_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.TipoChq_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.TipoChq_Pag, Value)
        End Set
    End Property


    Public Overridable Property ChqNome_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ChqNome_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ChqNome_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' AcrescParc_Pag and DescParc_Pag are independent Double columns; neither setter touches
    ''' ValorProc_Pag or the other.
    ''' </summary>
    Public Overridable Property AcrescParc_Pag As Double
        Get
            Return MyBase.GetDouble(Me.Fields.AcrescParc_Pag)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.Fields.AcrescParc_Pag, Value)
        End Set
    End Property


    Public Overridable Property DescParc_Pag As Double
        Get
            Return MyBase.GetDouble(Me.Fields.DescParc_Pag)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(Me.Fields.DescParc_Pag, Value)
        End Set
    End Property


    Public Overridable Property IntExt_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.IntExt_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.IntExt_Pag, Value)
        End Set
    End Property


    Public Overridable Property ObrFiscal_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ObrFiscal_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ObrFiscal_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Paired by suffix with UsrConfDt_Pag; the two must be assigned separately.
    ''' </summary>
    Public Overridable Property DataConfDt_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DataConfDt_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DataConfDt_Pag, Value)
        End Set
    End Property


    Public Overridable Property DataConfVl_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DataConfVl_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DataConfVl_Pag, Value)
        End Set
    End Property


    Public Overridable Property DataConfQdade_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DataConfQdade_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DataConfQdade_Pag, Value)
        End Set
    End Property


    Public Overridable Property ObsPag_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ObsPag_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ObsPag_Pag, Value)
        End Set
    End Property


    Public Overridable Property ObsEntreg_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.ObsEntreg_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.ObsEntreg_Pag, Value)
        End Set
    End Property


    Public Overridable Property DtDocFisc_Pag As DateTime
        Get
            Return MyBase.GetDateTime(Me.Fields.DtDocFisc_Pag)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.Fields.DtDocFisc_Pag, Value)
        End Set
    End Property


    Public Overridable Property NumFiscal_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.NumFiscal_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.NumFiscal_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Integer column, so values run from -2147483648 through 2147483647.
    ''' </summary>
    Public Overridable Property NumCot_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.NumCot_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.NumCot_Pag, Value)
        End Set
    End Property


    Public Overridable Property EndEntr_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.EndEntr_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.EndEntr_Pag, Value)
        End Set
    End Property


    Public Overridable Property Endpag_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.Endpag_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.Endpag_Pag, Value)
        End Set
    End Property


    Public Overridable Property CodMed_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.CodMed_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.CodMed_Pag, Value)
        End Set
    End Property


    Public Overridable Property Contrato_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.Contrato_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.Contrato_Pag, Value)
        End Set
    End Property


    Public Overridable Property EmpPaga_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.EmpPaga_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.EmpPaga_Pag, Value)
        End Set
    End Property


    Public Overridable Property EmpFatura_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.EmpFatura_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.EmpFatura_Pag, Value)
        End Set
    End Property


    Public Overridable Property OrdemCompra_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.OrdemCompra_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.OrdemCompra_Pag, Value)
        End Set
    End Property


    Public Overridable Property CategProc_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.CategProc_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.CategProc_Pag, Value)
        End Set
    End Property


    Public Overridable Property HistLanc_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.HistLanc_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.HistLanc_Pag, Value)
        End Set
    End Property


    Public Overridable Property CategMovFin_Pag As String
        Get
            Return MyBase.GetString(Me.Fields.CategMovFin_Pag)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.Fields.CategMovFin_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' The lowercase _pag ending matches Empresa_pag; the column is picked by the Fields entry, not
    ''' by the spelling of the property name.
    ''' </summary>
    Public Overridable Property Anexos_pag As Byte
        Get
            Return MyBase.GetByte(Me.Fields.Anexos_pag)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.Fields.Anexos_pag, Value)
        End Set
    End Property


    Public Overridable Property NumEnt_Pag As Integer
        Get
            Return MyBase.GetInteger(Me.Fields.NumEnt_Pag)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.Fields.NumEnt_Pag, Value)
        End Set
    End Property


    ''' <summary>
    ''' Created as the object is constructed, so the properties can use it as soon as the
    ''' constructor has run; every property depends on it for its column entry.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The where, aggregate and join holders start as Nothing.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

End Class
