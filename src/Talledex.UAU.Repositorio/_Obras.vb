' Maps the Obras table onto a SqlClientEntity: the constructor points QuerySource at the table,
' the two load methods build SQL text and pass it with a parameter list to the base LoadFromSql,
' and the properties read and write columns through the base class's typed getters and setters.
' LoadAll selects every row with no parameters. LoadByPrimaryKey puts parameter declarations
' generated from its two key values in front of the SELECT and appends the key predicate supplied
' by the base class. Each property locates its column by passing both a MyFields member and the
' literal column name to GetField. The class is MustInherit and Partial, so it is used through a
' derived class.
#Region "Imports statements"

Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity, created with the object, so it is already set when any
    ''' property accessor runs; every property passes one of its members as the first argument to
    ''' GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Setting QuerySource here fixes the table both load methods read from; a derived class that
    ''' assigns a different QuerySource after this runs changes the table in LoadAll and
    ''' LoadByPrimaryKey alike.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Obras"
    End Sub

    ''' <summary>
    ''' Delegates to the base class unchanged; because it is Overrides and not NotOverridable, a
    ''' derived class can still override it again.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Left as Nothing because the query has no placeholders, so there is nothing to declare or
        ' bind.
        Dim paramList As ListDictionary = Nothing

        ' Table name comes from QuerySource without brackets; the Boolean returned is whatever
        ' LoadFromSql reports for the query.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Looks up a single row by its two-part key. The order of work matters: parameters are
    ''' collected first, their declarations are generated from that collection, then the SELECT text
    ''' follows, and the key predicate from the base class is added last.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal cod_obr As String, ByVal Empresa_obr As Short) As Boolean

        ' ListDictionary keeps entries in insertion order, so Cod_obr is enumerated before
        ' Empresa_obr when the declarations are generated; Add throws ArgumentException if the
        ' same key is added twice.
        Dim paramList As ListDictionary = New ListDictionary()
        Dim w As String = String.Empty	
        paramList.Add(Parameters.Cod_obr, cod_obr)
        ' Empresa_obr is a Short, so callers can only supply values from -32768 to 32767; a wider
        ' Integer must be narrowed before the call.
        paramList.Add(Parameters.Empresa_obr, Empresa_obr)

        ' Builds the parameter declaration text from the entries just added, which is why both Add
        ' calls must come before this line.
        Dim sqlEntry As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' Here the table name is wrapped in square brackets; the text ends with WHERE so the key
        ' predicate can be joined on directly at the Return.
        sqlEntry = sqlEntry & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w
        ' The predicate text comes from the base class, which decides which columns form the
        ' primary key.
        w = MyBase.GetWherePrimaryKey()
        ' Final command is the declarations, the SELECT prefix and the key predicate in that
        ' order, run with the same paramList whose entries produced the declarations.
        Return MyBase.LoadFromSql(sqlEntry & w, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Holds the ObrasColumnNames object handed out by ColumnNamesCOM; it stays Nothing until that
    ''' method is first called.
    ''' </summary>
    Private afs As ObrasColumnNames

    ''' <summary>
    ''' Creates the ObrasColumnNames object on the first call and returns that same instance on
    ''' every later call on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObrasColumnNames
        If Me.afs Is Nothing Then
            Me.afs = New ObrasColumnNames()
        End If
        Return Me.afs
    End Function

#Region "Properties"

    ''' <summary>
    ''' Every property follows this pattern: GetField is given the MyFields member and the exact
    ''' column name, and its result goes to the base Get or Set method that matches the property
    ''' type (GetString and SetString here).
    ''' </summary>
    Public Overridable Property Cod_obr As String
        Get
            ' The string returned is whatever GetString yields for the resolved field; this
            ' accessor adds no trimming or default of its own.
            Return MyBase.GetString(MyBase.GetField(fields.Cod_obr, "Cod_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_obr, "Cod_obr"), Value)
        End Set
    End Property

    Public Overridable Property Fisc_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Fisc_obr, "Fisc_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Fisc_obr, "Fisc_obr"), Value)
        End Set
    End Property

    Public Overridable Property Descr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_obr, "Descr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_obr, "Descr_obr"), Value)
        End Set
    End Property

    Public Overridable Property Ender_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Ender_obr, "Ender_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Ender_obr, "Ender_obr"), Value)
        End Set
    End Property

    Public Overridable Property Setor_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Setor_obr, "Setor_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Setor_obr, "Setor_obr"), Value)
        End Set
    End Property

    Public Overridable Property Cid_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cid_obr, "Cid_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cid_obr, "Cid_obr"), Value)
        End Set
    End Property

    Public Overridable Property Uf_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Uf_obr, "Uf_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Uf_obr, "Uf_obr"), Value)
        End Set
    End Property

    Public Overridable Property Cep_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cep_obr, "Cep_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cep_obr, "Cep_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so assigning Nothing to this property in VB passes
    ''' DateTime.MinValue to SetDateTime rather than an empty value; the same holds for Dtfim_obr,
    ''' DataCad_obr, DataAlt_obr and MesReplanejar_obr.
    ''' </summary>
    Public Overridable Property Dtini_obr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtini_obr, "Dtini_obr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtini_obr, "Dtini_obr"), Value)
        End Set
    End Property

    Public Overridable Property Dtfim_obr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtfim_obr, "Dtfim_obr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtfim_obr, "Dtfim_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255. A value such as 300 cannot become a Byte: VB rejects the narrowing at
    ''' compile time or throws OverflowException when converting at run time, before SetByte is
    ''' reached. TipoObra_obr, TipoOC_obr, Anexos_obr and the other Byte properties behave the same
    ''' way.
    ''' </summary>
    Public Overridable Property Status_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_obr, "Status_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_obr, "Status_obr"), Value)
        End Set
    End Property

    Public Overridable Property Fone_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Fone_obr, "Fone_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Fone_obr, "Fone_obr"), Value)
        End Set
    End Property

    Public Overridable Property Fax_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Fax_obr, "Fax_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Fax_obr, "Fax_obr"), Value)
        End Set
    End Property

    Public Overridable Property CodGrupo_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrupo_obr, "CodGrupo_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrupo_obr, "CodGrupo_obr"), Value)
        End Set
    End Property

    Public Overridable Property TipoObra_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoObra_obr, "TipoObra_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoObra_obr, "TipoObra_obr"), Value)
        End Set
    End Property

    Public Overridable Property FiscRec_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FiscRec_obr, "FiscRec_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FiscRec_obr, "FiscRec_obr"), Value)
        End Set
    End Property

    Public Overridable Property EnderEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.EnderEntr_obr, "EnderEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.EnderEntr_obr, "EnderEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property SetorEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.SetorEntr_obr, "SetorEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.SetorEntr_obr, "SetorEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property CidEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CidEntr_obr, "CidEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CidEntr_obr, "CidEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property UfEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UfEntr_obr, "UfEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UfEntr_obr, "UfEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property CepEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CepEntr_obr, "CepEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CepEntr_obr, "CepEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property TipoOC_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoOC_obr, "TipoOC_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoOC_obr, "TipoOC_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer is 32-bit, so values from -2147483648 to 2147483647 reach SetInteger unchanged;
    ''' EmpFatura_obr, NumCid_obr and NumCidEntr_obr use the same accessor pair.
    ''' </summary>
    Public Overridable Property EmpPaga_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.EmpPaga_obr, "EmpPaga_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.EmpPaga_obr, "EmpPaga_obr"), Value)
        End Set
    End Property

    Public Overridable Property EmpFatura_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.EmpFatura_obr, "EmpFatura_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.EmpFatura_obr, "EmpFatura_obr"), Value)
        End Set
    End Property

    Public Overridable Property CodObrNet_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodObrNet_obr, "CodObrNet_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodObrNet_obr, "CodObrNet_obr"), Value)
        End Set
    End Property

    Public Overridable Property CodCentroCustoNet_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCentroCustoNet_obr, "CodCentroCustoNet_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCentroCustoNet_obr, "CodCentroCustoNet_obr"), Value)
        End Set
    End Property

    Public Overridable Property CodEnderEntregaNet_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEnderEntregaNet_obr, "CodEnderEntregaNet_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEnderEntregaNet_obr, "CodEnderEntregaNet_obr"), Value)
        End Set
    End Property

    Public Overridable Property CodRegiaoNet_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodRegiaoNet_obr, "CodRegiaoNet_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodRegiaoNet_obr, "CodRegiaoNet_obr"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_obr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_obr, "DataCad_obr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_obr, "DataCad_obr"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_obr, "UsrCad_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_obr, "UsrCad_obr"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_obr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_obr, "DataAlt_obr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_obr, "DataAlt_obr"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_obr, "UsrAlt_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_obr, "UsrAlt_obr"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_obr, "Anexos_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_obr, "Anexos_obr"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CarenciaAtraso_obr, "CarenciaAtraso_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CarenciaAtraso_obr, "CarenciaAtraso_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double, a binary floating-point type, so a decimal fraction may not round-trip
    ''' exactly; for example 0.1 + 0.2 read back is not exactly 0.3. Juros_obr behaves the same way.
    ''' </summary>
    Public Overridable Property Multa_obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Multa_obr, "Multa_obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Multa_obr, "Multa_obr"), Value)
        End Set
    End Property

    Public Overridable Property Juros_obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Juros_obr, "Juros_obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Juros_obr, "Juros_obr"), Value)
        End Set
    End Property

    Public Overridable Property JurosContrato_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.JurosContrato_obr, "JurosContrato_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.JurosContrato_obr, "JurosContrato_obr"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtr_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoAtr_obr, "CorrecaoAtr_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrecaoAtr_obr, "CorrecaoAtr_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column literal keeps the capital O of the property name, so "TipoUtilFis_Obr" is what
    ''' GetField receives; TipoUtilFin_Obr below follows the same spelling.
    ''' </summary>
    Public Overridable Property TipoUtilFis_Obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoUtilFis_Obr, "TipoUtilFis_Obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoUtilFis_Obr, "TipoUtilFis_Obr"), Value)
        End Set
    End Property

    Public Overridable Property TipoUtilFin_Obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoUtilFin_Obr, "TipoUtilFin_Obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoUtilFin_Obr, "TipoUtilFin_Obr"), Value)
        End Set
    End Property

    Public Overridable Property FoneEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FoneEntr_obr, "FoneEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FoneEntr_obr, "FoneEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property FaxEntr_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FaxEntr_obr, "FaxEntr_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FaxEntr_obr, "FaxEntr_obr"), Value)
        End Set
    End Property

    Public Overridable Property MesReplanejar_obr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesReplanejar_obr, "MesReplanejar_obr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MesReplanejar_obr, "MesReplanejar_obr"), Value)
        End Set
    End Property

    Public Overridable Property ContaPlc_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaPlc_obr, "ContaPlc_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaPlc_obr, "ContaPlc_obr"), Value)
        End Set
    End Property

    Public Overridable Property ContaBanco_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_obr, "ContaBanco_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBanco_obr, "ContaBanco_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only Short property; its range of -32768 to 32767 is narrower than the Integer
    ''' properties, so a value such as 40000 fails conversion before SetShort is called.
    ''' </summary>
    Public Overridable Property NumeroBanco_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_obr, "NumeroBanco_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_obr, "NumeroBanco_obr"), Value)
        End Set
    End Property

    Public Overridable Property Carteira_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Carteira_obr, "Carteira_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Carteira_obr, "Carteira_obr"), Value)
        End Set
    End Property

    Public Overridable Property LotacaoFolha_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.LotacaoFolha_obr, "LotacaoFolha_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.LotacaoFolha_obr, "LotacaoFolha_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' As with every String property, the value goes to SetString without length or format checks
    ''' in this class; any limits come from the base class or the database.
    ''' </summary>
    Public Overridable Property CEI_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CEI_obr, "CEI_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CEI_obr, "CEI_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumCid_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_obr, "NumCid_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCid_obr, "NumCid_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the mapped columns. It uses the same GetInteger and SetInteger pair as NumCid_obr,
    ''' but with its own MyFields member and column name, so the two values never share a field.
    ''' </summary>
    Public Overridable Property NumCidEntr_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCidEntr_obr, "NumCidEntr_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCidEntr_obr, "NumCidEntr_obr"), Value)
        End Set
    End Property

#End Region  
End Class
