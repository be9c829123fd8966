' Maps rows of the ItensNotaFiscalProduto table onto typed properties of an entity built on
' SqlClientEntity. The constructor puts the table name in QuerySource. LoadAll and
' LoadByPrimaryKey build SQL text from that name and pass it, with a parameter dictionary, to the
' base LoadFromSql. Each column property passes a slot from the private MyFields instance and the
' column's literal name to the base GetField, then converts through the base typed getter or
' setter that matches the column's .NET type. The class is MustInherit, and LoadByPrimaryKey and
' every column property are Overridable, so a derived class supplies the concrete type and can
' replace any of them.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits SqlClientEntity

    ''' <summary>
    ''' One instance per entity, holding a Field slot for every column. Each property passes its own
    ''' slot to GetField together with the column name, so the slot and the literal string must name
    ''' the same column.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is set before any load can run, so LoadAll and LoadByPrimaryKey always find a
    ''' table name. A derived constructor body runs after this one and may still change it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensNotaFiscalProduto"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. It gives derived classes an override point without changing
    ''' behaviour here.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every column of every row. parametros stays Nothing because the statement has no
    ''' placeholders. adCmdText tells the base to run the string as command text. The table name is
    ''' not bracketed here, unlike in LoadByPrimaryKey. The method returns whatever Boolean
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The three arguments are the key values of one row. With 1, 250 and 3, the dictionary holds
    ''' those values under the Parameters keys, and the base builds the declarations and the key
    ''' filter around them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_infp As Short, ByVal NumNf_infp As Integer, ByVal Num_infp As Short) As Boolean
        Dim parametros As New ListDictionary()
        Dim condicao As String = ""
        ' Entries go in as Empresa, Num, NumNf, not in signature order. ListDictionary enumerates
        ' in insertion order, so any text built by walking it follows this order.
        parametros.Add(Parameters.Empresa_infp, Empresa_infp)
        parametros.Add(Parameters.Num_infp, Num_infp)
        parametros.Add(Parameters.NumNf_infp, NumNf_infp)
        ' Text built from the dictionary by UAUADODBUtil.CriaDeclaracaoParametros starts the
        ' statement, and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' condicao is still empty at this point, so this line adds only the bracketed table name
        ' and the WHERE keyword. The filter text is added in the final concatenation.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
        ' The filter comes from the base GetWherePrimaryKey, so the key column list lives there
        ' rather than in this method; this method supplies only the values.
        condicao = MyBase.GetWherePrimaryKey()
        ' The final text is the declarations, then SELECT … WHERE, then the key filter. It runs as
        ' adCmdText with the same dictionary, and the Boolean result is passed straight back.
        Return MyBase.LoadFromSql(sql & condicao, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' columnNames is a Static local in an instance method, so Visual Basic keeps one per entity
    ''' instance. The first call creates it, and later calls on the same entity return that same
    ''' object.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensNotaFiscalProdutoColumnNames
        Static columnNames As ItensNotaFiscalProdutoColumnNames
        If columnNames Is Nothing Then
            columnNames = New ItensNotaFiscalProdutoColumnNames()
        End If
        Return columnNames
    End Function

    ''' <summary>
    ''' First part of the key: a Short in .NET, read with GetShort and written with SetShort. The
    ''' string argument repeats the column name, so renaming the column means changing both this
    ''' string and the MyFields member.
    ''' </summary>
    Public Overridable Property Empresa_infp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_infp, "Empresa_infp"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_infp, "Empresa_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Second key argument of LoadByPrimaryKey. It is declared Integer while the other two key
    ''' parts are Short, so values beyond Short range fit only here.
    ''' </summary>
    Public Overridable Property NumNf_infp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_infp, "NumNf_infp"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumNf_infp, "NumNf_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short key part that, together with Empresa_infp and NumNf_infp, matches what
    ''' LoadByPrimaryKey receives. The setter only writes through SetShort and triggers no reload.
    ''' </summary>
    Public Overridable Property Num_infp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_infp, "Num_infp"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_infp, "Num_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' First String column. GetString and SetString do the conversion, so any null or length
    ''' handling belongs to the base class, not to this property.
    ''' </summary>
    Public Overridable Property NumProd_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumProd_infp, "NumProd_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.NumProd_infp, "NumProd_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column read and written exactly like NumProd_infp; no trimming or length check
    ''' happens in this class.
    ''' </summary>
    Public Overridable Property DescrProd_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrProd_infp, "DescrProd_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrProd_infp, "DescrProd_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose value passes to SetString unchanged.
    ''' </summary>
    Public Overridable Property Unid_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Unid_infp, "Unid_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Unid_infp, "Unid_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of the Double columns. Every Double property below uses the same GetDouble/SetDouble
    ''' pair, so they all share the base's conversion rules.
    ''' </summary>
    Public Overridable Property Qtde_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_infp, "Qtde_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_infp, "Qtde_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Nothing here multiplies it by Qtde_infp or applies PorcDescProd_infp to it.
    ''' </summary>
    Public Overridable Property ValUnit_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValUnit_infp, "ValUnit_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValUnit_infp, "ValUnit_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double like the columns around it. This class applies no range check, so a
    ''' setter call with 150 or -5 reaches SetDouble as given.
    ''' </summary>
    Public Overridable Property PorcDescProd_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcDescProd_infp, "PorcDescProd_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcDescProd_infp, "PorcDescProd_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Kept independently of Qtde_infp, ValUnit_infp and PorcDescProd_infp: the setter stores what
    ''' it is given. Callers that change those columns must set this one themselves if it has to
    ''' agree with them.
    ''' </summary>
    Public Overridable Property ValTotProd_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTotProd_infp, "ValTotProd_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTotProd_infp, "ValTotProd_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read and written with no conversion beyond GetDouble/SetDouble.
    ''' </summary>
    Public Overridable Property PorcIPI_Infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcIPI_Infp, "PorcIPI_Infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcIPI_Infp, "PorcIPI_Infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column that this class does not derive from PorcIPI_Infp or ValBaseIPI_infp.
    ''' </summary>
    Public Overridable Property ValIpi_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIpi_infp, "ValIpi_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIpi_infp, "ValIpi_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The only Byte column, so it uses GetByte/SetByte. Assigning a value outside 0 to 255 fails
    ''' at the call site when Visual Basic converts it to Byte.
    ''' </summary>
    Public Overridable Property IpiIncideICMS_infp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IpiIncideICMS_infp, "IpiIncideICMS_infp"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IpiIncideICMS_infp, "IpiIncideICMS_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column that this class keeps independent of PorcReduc_Infp.
    ''' </summary>
    Public Overridable Property PorcICMS_Infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_Infp, "PorcICMS_Infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_Infp, "PorcICMS_Infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column; reading it never touches ValBaseIcms_Infp.
    ''' </summary>
    Public Overridable Property PorcReduc_Infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcReduc_Infp, "PorcReduc_Infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcReduc_Infp, "PorcReduc_Infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column stored as supplied; this class does not apply PorcReduc_Infp to it.
    ''' </summary>
    Public Overridable Property ValBaseIcms_Infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcms_Infp, "ValBaseIcms_Infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcms_Infp, "ValBaseIcms_Infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column; no rounding happens before SetDouble.
    ''' </summary>
    Public Overridable Property ValIcmsProd_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIcmsProd_infp, "ValIcmsProd_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIcmsProd_infp, "ValIcmsProd_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column. Like every property here it is Overridable, so a derived class can wrap the
    ''' raw base access.
    ''' </summary>
    Public Overridable Property St_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.St_infp, "St_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.St_infp, "St_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column using the same GetString/SetString pair as the other text columns.
    ''' </summary>
    Public Overridable Property ClassFisc_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ClassFisc_infp, "ClassFisc_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ClassFisc_infp, "ClassFisc_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. ValOutras_infp and ValIsenta_infp are separate fields, and no sum is kept
    ''' between them here.
    ''' </summary>
    Public Overridable Property ValOutras_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutras_infp, "ValOutras_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutras_infp, "ValOutras_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read through GetDouble, like ValOutras_infp.
    ''' </summary>
    Public Overridable Property ValIsenta_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIsenta_infp, "ValIsenta_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIsenta_infp, "ValIsenta_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose content is whatever text is stored; no format validation happens here.
    ''' </summary>
    Public Overridable Property NCM_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NCM_infp, "NCM_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.NCM_infp, "NCM_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column stored without checks.
    ''' </summary>
    Public Overridable Property ExTIPI_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ExTIPI_infp, "ExTIPI_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ExTIPI_infp, "ExTIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column; the setter passes the text on untouched.
    ''' </summary>
    Public Overridable Property CFOP_infp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CFOP_infp, "CFOP_infp"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CFOP_infp, "CFOP_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with no derivation from other columns in this class.
    ''' </summary>
    Public Overridable Property IVA_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.IVA_infp, "IVA_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.IVA_infp, "IVA_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The only Boolean column, read with GetBoolean and written with SetBoolean.
    ''' </summary>
    Public Overridable Property DebitaIPI_infp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DebitaIPI_infp, "DebitaIPI_infp"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.DebitaIPI_infp, "DebitaIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column in the IPI group; nothing in this class applies it to another value.
    ''' </summary>
    Public Overridable Property PorcReducIPI_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcReducIPI_infp, "PorcReducIPI_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcReducIPI_infp, "PorcReducIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column for the IPI group; it is not computed from ValTotProd_infp in this class.
    ''' </summary>
    Public Overridable Property ValBaseIPI_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIPI_infp, "ValBaseIPI_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseIPI_infp, "ValBaseIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Together with ValIsentaIPI_infp it mirrors the ValOutras_infp/ValIsenta_infp
    ''' pair kept for ICMS.
    ''' </summary>
    Public Overridable Property ValOutrasIPI_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasIPI_infp, "ValOutrasIPI_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasIPI_infp, "ValOutrasIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read and written through the same base pair as ValOutrasIPI_infp.
    ''' </summary>
    Public Overridable Property ValIsentaIPI_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaIPI_infp, "ValIsentaIPI_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIsentaIPI_infp, "ValIsentaIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Frete and Seguro each have four split columns further down (Base, ICMS,
    ''' Outras, Isenta); DespAcess has two.
    ''' </summary>
    Public Overridable Property ValFrete_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValFrete_infp, "ValFrete_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValFrete_infp, "ValFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose four split columns come after the Frete split.
    ''' </summary>
    Public Overridable Property ValSeguro_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValSeguro_infp, "ValSeguro_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValSeguro_infp, "ValSeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Only two split columns follow for it, ValBaseICMSDespAcess_infp and
    ''' ValICMSDespAcess_infp, unlike the four each for Frete and Seguro.
    ''' </summary>
    Public Overridable Property ValDespAcess_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDespAcess_infp, "ValDespAcess_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDespAcess_infp, "ValDespAcess_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with no split columns of its own.
    ''' </summary>
    Public Overridable Property ValDesconto_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_infp, "ValDesconto_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_infp, "ValDesconto_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of four Double columns for Frete. Nothing here checks that they add up to
    ''' ValFrete_infp.
    ''' </summary>
    Public Overridable Property ValBaseICMSFrete_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSFrete_infp, "ValBaseICMSFrete_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSFrete_infp, "ValBaseICMSFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column set independently of ValBaseICMSFrete_infp.
    ''' </summary>
    Public Overridable Property ValICMSFrete_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSFrete_infp, "ValICMSFrete_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValICMSFrete_infp, "ValICMSFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column in the Frete split.
    ''' </summary>
    Public Overridable Property ValOutrasFrete_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasFrete_infp, "ValOutrasFrete_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasFrete_infp, "ValOutrasFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last column of the Frete split, stored as given.
    ''' </summary>
    Public Overridable Property ValIsentaFrete_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaFrete_infp, "ValIsentaFrete_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIsentaFrete_infp, "ValIsentaFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of four Double columns for Seguro, in the same order as the Frete group.
    ''' </summary>
    Public Overridable Property ValBaseICMSSeguro_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSSeguro_infp, "ValBaseICMSSeguro_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSSeguro_infp, "ValBaseICMSSeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column that this class does not derive from ValBaseICMSSeguro_infp.
    ''' </summary>
    Public Overridable Property ValICMSSeguro_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSSeguro_infp, "ValICMSSeguro_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValICMSSeguro_infp, "ValICMSSeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column in the Seguro split.
    ''' </summary>
    Public Overridable Property ValOutrasSeguro_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasSeguro_infp, "ValOutrasSeguro_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasSeguro_infp, "ValOutrasSeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Closes the Seguro split; stored as given.
    ''' </summary>
    Public Overridable Property ValIsentaSeguro_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIsentaSeguro_infp, "ValIsentaSeguro_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIsentaSeguro_infp, "ValIsentaSeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' One of only two split columns for DespAcess; there is no Outras or Isenta column for it.
    ''' </summary>
    Public Overridable Property ValBaseICMSDespAcess_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMSDespAcess_infp, "ValBaseICMSDespAcess_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMSDespAcess_infp, "ValBaseICMSDespAcess_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last column property. Like the others, it passes its MyFields slot and its name to GetField.
    ''' </summary>
    Public Overridable Property ValICMSDespAcess_infp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValICMSDespAcess_infp, "ValICMSDespAcess_infp"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValICMSDespAcess_infp, "ValICMSDespAcess_infp"), value)
        End Set
    End Property

#Region "Where Clause"
    Partial Public Class WhereClause

	End Class

#End Region

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

	End Class

#End Region

    Partial Private Class MyFields
        ''' <summary>
        ''' MyFields holds one UAUADODB.Field reference per column, each starting as Nothing. Only
        ''' the outer class's properties use these slots, handing each one to GetField.
        ''' </summary>
        Private _Empresa_infp As UAUADODB.Field

        ''' <summary>
        ''' The setter exists so the slot can be filled. If GetField takes this argument ByRef,
        ''' Visual Basic copies the result back through this setter after the call.
        ''' </summary>
        Public Property Empresa_infp() As UAUADODB.Field
            Get
                Return _Empresa_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the Integer key column.
        ''' </summary>
        Private _NumNf_infp As UAUADODB.Field

        Public Property NumNf_infp() As UAUADODB.Field
            Get
                Return _NumNf_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumNf_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the third key column; its name must stay identical to the outer property that
        ''' reads it.
        ''' </summary>
        Private _Num_infp As UAUADODB.Field

        Public Property Num_infp() As UAUADODB.Field
            Get
                Return _Num_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_infp = value
            End Set
        End Property
        Private _NumProd_infp As UAUADODB.Field

        Public Property NumProd_infp() As UAUADODB.Field
            Get
                Return _NumProd_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProd_infp = value
            End Set
        End Property
        Private _DescrProd_infp As UAUADODB.Field

        Public Property DescrProd_infp() As UAUADODB.Field
            Get
                Return _DescrProd_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DescrProd_infp = value
            End Set
        End Property
        Private _Unid_infp As UAUADODB.Field

        Public Property Unid_infp() As UAUADODB.Field
            Get
                Return _Unid_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Unid_infp = value
            End Set
        End Property
        Private _Qtde_infp As UAUADODB.Field

        Public Property Qtde_infp() As UAUADODB.Field
            Get
                Return _Qtde_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_infp = value
            End Set
        End Property
        Private _ValUnit_infp As UAUADODB.Field

        Public Property ValUnit_infp() As UAUADODB.Field
            Get
                Return _ValUnit_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValUnit_infp = value
            End Set
        End Property
        Private _PorcDescProd_infp As UAUADODB.Field

        Public Property PorcDescProd_infp() As UAUADODB.Field
            Get
                Return _PorcDescProd_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcDescProd_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for ValTotProd_infp, which the outer class stores without deriving it.
        ''' </summary>
        Private _ValTotProd_infp As UAUADODB.Field

        Public Property ValTotProd_infp() As UAUADODB.Field
            Get
                Return _ValTotProd_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValTotProd_infp = value
            End Set
        End Property
        Private _PorcIPI_Infp As UAUADODB.Field

        Public Property PorcIPI_Infp() As UAUADODB.Field
            Get
                Return _PorcIPI_Infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcIPI_Infp = value
            End Set
        End Property
        Private _ValIpi_infp As UAUADODB.Field

        Public Property ValIpi_infp() As UAUADODB.Field
            Get
                Return _ValIpi_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIpi_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the only Byte column.
        ''' </summary>
        Private _IpiIncideICMS_infp As UAUADODB.Field

        Public Property IpiIncideICMS_infp() As UAUADODB.Field
            Get
                Return _IpiIncideICMS_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IpiIncideICMS_infp = value
            End Set
        End Property
        Private _PorcICMS_Infp As UAUADODB.Field

        Public Property PorcICMS_Infp() As UAUADODB.Field
            Get
                Return _PorcICMS_Infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcICMS_Infp = value
            End Set
        End Property
        Private _PorcReduc_Infp As UAUADODB.Field

        Public Property PorcReduc_Infp() As UAUADODB.Field
            Get
                Return _PorcReduc_Infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcReduc_Infp = value
            End Set
        End Property
        Private _ValBaseIcms_Infp As UAUADODB.Field

        Public Property ValBaseIcms_Infp() As UAUADODB.Field
            Get
                Return _ValBaseIcms_Infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseIcms_Infp = value
            End Set
        End Property
        Private _ValIcmsProd_infp As UAUADODB.Field

        Public Property ValIcmsProd_infp() As UAUADODB.Field
            Get
                Return _ValIcmsProd_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIcmsProd_infp = value
            End Set
        End Property
        Private _St_infp As UAUADODB.Field

        Public Property St_infp() As UAUADODB.Field
            Get
                Return _St_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _St_infp = value
            End Set
        End Property
        Private _ClassFisc_infp As UAUADODB.Field

        Public Property ClassFisc_infp() As UAUADODB.Field
            Get
                Return _ClassFisc_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ClassFisc_infp = value
            End Set
        End Property
        Private _ValOutras_infp As UAUADODB.Field

        Public Property ValOutras_infp() As UAUADODB.Field
            Get
                Return _ValOutras_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValOutras_infp = value
            End Set
        End Property
        Private _ValIsenta_infp As UAUADODB.Field

        Public Property ValIsenta_infp() As UAUADODB.Field
            Get
                Return _ValIsenta_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIsenta_infp = value
            End Set
        End Property
        Private _NCM_infp As UAUADODB.Field

        Public Property NCM_infp() As UAUADODB.Field
            Get
                Return _NCM_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NCM_infp = value
            End Set
        End Property
        Private _ExTIPI_infp As UAUADODB.Field

        Public Property ExTIPI_infp() As UAUADODB.Field
            Get
                Return _ExTIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ExTIPI_infp = value
            End Set
        End Property
        Private _CFOP_infp As UAUADODB.Field

        Public Property CFOP_infp() As UAUADODB.Field
            Get
                Return _CFOP_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CFOP_infp = value
            End Set
        End Property
        Private _IVA_infp As UAUADODB.Field

        Public Property IVA_infp() As UAUADODB.Field
            Get
                Return _IVA_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IVA_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the only Boolean column.
        ''' </summary>
        Private _DebitaIPI_infp As UAUADODB.Field

        Public Property DebitaIPI_infp() As UAUADODB.Field
            Get
                Return _DebitaIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DebitaIPI_infp = value
            End Set
        End Property
        Private _PorcReducIPI_infp As UAUADODB.Field

        Public Property PorcReducIPI_infp() As UAUADODB.Field
            Get
                Return _PorcReducIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcReducIPI_infp = value
            End Set
        End Property
        Private _ValBaseIPI_infp As UAUADODB.Field

        Public Property ValBaseIPI_infp() As UAUADODB.Field
            Get
                Return _ValBaseIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseIPI_infp = value
            End Set
        End Property
        Private _ValOutrasIPI_infp As UAUADODB.Field

        Public Property ValOutrasIPI_infp() As UAUADODB.Field
            Get
                Return _ValOutrasIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValOutrasIPI_infp = value
            End Set
        End Property
        Private _ValIsentaIPI_infp As UAUADODB.Field

        Public Property ValIsentaIPI_infp() As UAUADODB.Field
            Get
                Return _ValIsentaIPI_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIsentaIPI_infp = value
            End Set
        End Property
        Private _ValFrete_infp As UAUADODB.Field

        Public Property ValFrete_infp() As UAUADODB.Field
            Get
                Return _ValFrete_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValFrete_infp = value
            End Set
        End Property
        Private _ValSeguro_infp As UAUADODB.Field

        Public Property ValSeguro_infp() As UAUADODB.Field
            Get
                Return _ValSeguro_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSeguro_infp = value
            End Set
        End Property
        Private _ValDespAcess_infp As UAUADODB.Field

        Public Property ValDespAcess_infp() As UAUADODB.Field
            Get
                Return _ValDespAcess_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDespAcess_infp = value
            End Set
        End Property
        Private _ValDesconto_infp As UAUADODB.Field

        Public Property ValDesconto_infp() As UAUADODB.Field
            Get
                Return _ValDesconto_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDesconto_infp = value
            End Set
        End Property
        Private _ValBaseICMSFrete_infp As UAUADODB.Field

        Public Property ValBaseICMSFrete_infp() As UAUADODB.Field
            Get
                Return _ValBaseICMSFrete_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseICMSFrete_infp = value
            End Set
        End Property
        Private _ValICMSFrete_infp As UAUADODB.Field

        Public Property ValICMSFrete_infp() As UAUADODB.Field
            Get
                Return _ValICMSFrete_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValICMSFrete_infp = value
            End Set
        End Property
        Private _ValOutrasFrete_infp As UAUADODB.Field

        Public Property ValOutrasFrete_infp() As UAUADODB.Field
            Get
                Return _ValOutrasFrete_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValOutrasFrete_infp = value
            End Set
        End Property
        Private _ValIsentaFrete_infp As UAUADODB.Field

        Public Property ValIsentaFrete_infp() As UAUADODB.Field
            Get
                Return _ValIsentaFrete_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIsentaFrete_infp = value
            End Set
        End Property
        Private _ValBaseICMSSeguro_infp As UAUADODB.Field

        Public Property ValBaseICMSSeguro_infp() As UAUADODB.Field
            Get
                Return _ValBaseICMSSeguro_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseICMSSeguro_infp = value
            End Set
        End Property
        Private _ValICMSSeguro_infp As UAUADODB.Field

        Public Property ValICMSSeguro_infp() As UAUADODB.Field
            Get
                Return _ValICMSSeguro_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValICMSSeguro_infp = value
            End Set
        End Property
        Private _ValOutrasSeguro_infp As UAUADODB.Field

        Public Property ValOutrasSeguro_infp() As UAUADODB.Field
            Get
                Return _ValOutrasSeguro_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValOutrasSeguro_infp = value
            End Set
        End Property
        Private _ValIsentaSeguro_infp As UAUADODB.Field

        Public Property ValIsentaSeguro_infp() As UAUADODB.Field
            Get
                Return _ValIsentaSeguro_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValIsentaSeguro_infp = value
            End Set
        End Property
        Private _ValBaseICMSDespAcess_infp As UAUADODB.Field

        Public Property ValBaseICMSDespAcess_infp() As UAUADODB.Field
            Get
                Return _ValBaseICMSDespAcess_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValBaseICMSDespAcess_infp = value
            End Set
        End Property
        ''' <summary>
        ''' Last slot. A new column needs a slot here and a property in the outer class that passes
        ''' this slot and the column name to GetField.
        ''' </summary>
        Private _ValICMSDespAcess_infp As UAUADODB.Field

        Public Property ValICMSDespAcess_infp() As UAUADODB.Field
            Get
                Return _ValICMSDespAcess_infp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValICMSDespAcess_infp = value
            End Set
        End Property
    End Class ' End of Class

End Class  ' End of Class
