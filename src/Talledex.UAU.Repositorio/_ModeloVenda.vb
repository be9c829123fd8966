' Maps rows of the ModeloVenda table onto an entity object built on SqlClientEntity. The
' constructor fixes the table name in QuerySource, and the two load methods build SQL text from it
' and pass that text, with a parameter list, to the base LoadFromSql. Each typed property then
' reads or writes one column by name: it looks the column up with the base GetField, then calls
' the base Get or Set method for its type. The properties only hand column names to base methods,
' so the base class decides which row they affect after LoadAll, LoadByPrimaryKey or AddNew. The
' class is MustInherit and Partial, so it is used through a derived type.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ModeloVenda
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one member per column. Every property passes its member together with the identical
    ''' column name as a string literal to GetField. Renaming a column therefore means changing the
    ''' MyFields member and the literal in both the getter and the setter.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Stays Nothing until the first call to ColumnNamesCOM creates it. After that, every call
    ''' returns this same instance.
    ''' </summary>
    Private _columnNamesCOM As ModeloVendaColumnNames


#Region "Automatic funcs do not touch"

    ''' <summary>
    ''' Both load methods build their SQL from QuerySource, so it is set here before either of them
    ''' can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ModeloVenda"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew and adds no behavior of its own. Because it is Overrides
    ''' and not NotOverridable, derived types can override it again.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with plain command text. With QuerySource set to "ModeloVenda",
    ''' the command is "SELECT * FROM ModeloVenda", without brackets around the table name, unlike
    ''' LoadByPrimaryKey. The Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The query takes no parameters, so Nothing is passed as the parameter list instead of an
        ' empty dictionary.
        Dim Parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads by key. The final SQL is three parts joined in order: the parameter declarations
    ''' produced by CriaDeclaracaoParametros, then "SELECT * FROM [ModeloVenda] WHERE ", then the
    ''' condition text returned by GetWherePrimaryKey. The same parms dictionary goes both into the
    ''' declaration text and into LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Mven As Int32) As Boolean

        ' A single ListDictionary entry is enough here, because the key is the one column
        ' Num_Mven.
        Dim parms As New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' Stores the value under the key Parameters.Num_Mven. CriaDeclaracaoParametros and
        ' LoadFromSql both read this dictionary, so adding or renaming a parameter changes both
        ' the declaration text and the values bound at execution.
        parms.Add(Parameters.Num_Mven, Num_Mven)
        Dim sqlInstrucao As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' wherePrimaryKey is still the empty string at this point, so this text ends in "WHERE ".
        ' The key condition reaches the SQL only through the concatenation in the LoadFromSql call
        ' below. For example, with QuerySource "ModeloVenda", the text built so far is the
        ' declarations followed by "SELECT * FROM [ModeloVenda] WHERE ".
        sqlInstrucao = sqlInstrucao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' Must run before the return statement, which is where the condition text is appended
        ' after "WHERE ".
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        ' The command type is adCmdText, so the provider treats the whole string, declarations
        ' included, as one text batch.
        Return MyBase.LoadFromSql(sqlInstrucao + wherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region	


    ''' <summary>
    ''' Creates the ModeloVendaColumnNames object lazily, once per entity instance. Repeated calls
    ''' therefore return the same object, not a new one each time.
    ''' </summary>
    Public Function ColumnNamesCOM() As ModeloVendaColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ModeloVendaColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Read through GetInteger as Int32. The LoadByPrimaryKey argument of the same name is the
    ''' value stored under Parameters.Num_Mven.
    ''' </summary>
    Public Overridable Property Num_Mven() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Mven, "Num_Mven"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Mven, "Num_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. Any handling of database nulls happens
    ''' inside those base methods, not in this class.
    ''' </summary>
    Public Overridable Property Descricao_Mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_Mven, "Descricao_Mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_Mven, "Descricao_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte properties such as this one accept 0 to 255. A wider value assigned from Visual Basic
    ''' is converted before SetByte is called. With Option Strict Off, assigning 300 raises
    ''' OverflowException at that conversion; with Option Strict On, it does not compile without an
    ''' explicit conversion.
    ''' </summary>
    Public Overridable Property GerarResiduo_MVen() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.GerarResiduo_MVen, "GerarResiduo_MVen"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.GerarResiduo_MVen, "GerarResiduo_MVen"), Value)
        End Set
    End Property

    Public Overridable Property ReajusteAnual_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ReajusteAnual_Mven, "ReajusteAnual_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ReajusteAnual_Mven, "ReajusteAnual_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtr_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoAtr_Mven, "CorrecaoAtr_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrecaoAtr_Mven, "CorrecaoAtr_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short properties accept -32768 to 32767, and the same conversion rule applies. For example,
    ''' assigning 40000 from an Integer fails before SetShort runs.
    ''' </summary>
    Public Overridable Property RetroagirIdx_Mven() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.RetroagirIdx_Mven, "RetroagirIdx_Mven"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.RetroagirIdx_Mven, "RetroagirIdx_Mven"), Value)
        End Set
    End Property

    Public Overridable Property JurContrato_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.JurContrato_Mven, "JurContrato_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.JurContrato_Mven, "JurContrato_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoProRata_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoProRata_Mven, "CorrecaoProRata_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrecaoProRata_Mven, "CorrecaoProRata_Mven"), Value)
        End Set
    End Property

    Public Overridable Property Adiantamento_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Adiantamento_Mven, "Adiantamento_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Adiantamento_Mven, "Adiantamento_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns go through GetDouble and SetDouble as binary floating point. For example, 0.1
    ''' + 0.2 does not compare equal to 0.3, so equality tests on these values need a tolerance.
    ''' </summary>
    Public Overridable Property Multa_Mven() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Multa_Mven, "Multa_Mven"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Multa_Mven, "Multa_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Double pattern as Multa_Mven; only the MyFields member and the column name
    ''' differ.
    ''' </summary>
    Public Overridable Property Juros_Mven() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Juros_Mven, "Juros_Mven"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Juros_Mven, "Juros_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_Mven() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_Mven, "CarenciaAtraso_Mven"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CarenciaAtraso_Mven, "CarenciaAtraso_Mven"), Value)
        End Set
    End Property

    Public Overridable Property PlanoIndexador_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PlanoIndexador_Mven, "PlanoIndexador_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PlanoIndexador_Mven, "PlanoIndexador_Mven"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Mven, "UsrCad_Mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Mven, "UsrCad_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime values pass unchanged to SetDateTime; this class does no time-zone or range
    ''' conversion.
    ''' </summary>
    Public Overridable Property DataCad_Mven() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Mven, "DataCad_Mven"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Mven, "DataCad_Mven"), Value)
        End Set
    End Property

    Public Overridable Property Atinat_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Atinat_Mven, "Atinat_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Atinat_Mven, "Atinat_Mven"), Value)
        End Set
    End Property

    Public Overridable Property AniversarioContr_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AniversarioContr_Mven, "AniversarioContr_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AniversarioContr_Mven, "AniversarioContr_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CobrarTaxaBol_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarTaxaBol_Mven, "CobrarTaxaBol_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarTaxaBol_Mven, "CobrarTaxaBol_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This String property and CapProvisaoLongo_Mven below follow the same pattern, each with its
    ''' own column name.
    ''' </summary>
    Public Overridable Property CapProvisaoCurto_Mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoCurto_Mven, "CapProvisaoCurto_Mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapProvisaoCurto_Mven, "CapProvisaoCurto_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CapProvisaoLongo_Mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapProvisaoLongo_Mven, "CapProvisaoLongo_Mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapProvisaoLongo_Mven, "CapProvisaoLongo_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CarenciaAtrasoCorrecao_Mven() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_Mven, "CarenciaAtrasoCorrecao_Mven"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_Mven, "CarenciaAtrasoCorrecao_Mven"), Value)
        End Set
    End Property

    Public Overridable Property AntecipaCorrecao_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AntecipaCorrecao_Mven, "AntecipaCorrecao_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AntecipaCorrecao_Mven, "AntecipaCorrecao_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CobrarJurosRecPosChave_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_Mven, "CobrarJurosRecPosChave_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_Mven, "CobrarJurosRecPosChave_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean properties use GetBoolean and SetBoolean. Many other yes-or-no-looking columns in
    ''' this class are typed Byte, so callers must use the declared type of each property, not
    ''' assume True/False everywhere.
    ''' </summary>
    Public Overridable Property MultaFracionada_Mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MultaFracionada_Mven, "MultaFracionada_Mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.MultaFracionada_Mven, "MultaFracionada_Mven"), Value)
        End Set
    End Property

    Public Overridable Property AntecipaJurosLinear_mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_mven, "AntecipaJurosLinear_mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_mven, "AntecipaJurosLinear_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, read and written the same way as RetroagirIdx_Mven and CarenciaAtraso_Mven.
    ''' </summary>
    Public Overridable Property PeriodoMesReajuste_Mven() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.PeriodoMesReajuste_Mven, "PeriodoMesReajuste_Mven"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.PeriodoMesReajuste_Mven, "PeriodoMesReajuste_Mven"), Value)
        End Set
    End Property

    Public Overridable Property ZerarCorrecaoNegativa_Mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ZerarCorrecaoNegativa_Mven, "ZerarCorrecaoNegativa_Mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ZerarCorrecaoNegativa_Mven, "ZerarCorrecaoNegativa_Mven"), Value)
        End Set
    End Property

    Public Overridable Property JuroAtrasoMensal_mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.JuroAtrasoMensal_mven, "JuroAtrasoMensal_mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.JuroAtrasoMensal_mven, "JuroAtrasoMensal_mven"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoCrescente_Mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CorrecaoCrescente_Mven, "CorrecaoCrescente_Mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CorrecaoCrescente_Mven, "CorrecaoCrescente_Mven"), Value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtrasoPerson_mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CorrecaoAtrasoPerson_mven, "CorrecaoAtrasoPerson_mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CorrecaoAtrasoPerson_mven, "CorrecaoAtrasoPerson_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, so it accepts the whole range 0 to 255; this class enforces no narrower range.
    ''' </summary>
    Public Overridable Property DiaRepasse_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.DiaRepasse_Mven, "DiaRepasse_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.DiaRepasse_Mven, "DiaRepasse_Mven"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_mven, "Anexos_mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_mven, "Anexos_mven"), Value)
        End Set
    End Property

    Public Overridable Property PendAprov_mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.PendAprov_mven, "PendAprov_mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.PendAprov_mven, "PendAprov_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, not Boolean, even though JuroAtrasoMensal_mven above is Boolean; the two are read with
    ''' different base methods.
    ''' </summary>
    Public Overridable Property JurosAnual_Mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.JurosAnual_Mven, "JurosAnual_Mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.JurosAnual_Mven, "JurosAnual_Mven"), Value)
        End Set
    End Property

    Public Overridable Property PeriodoMesJuros_Mven() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.PeriodoMesJuros_Mven, "PeriodoMesJuros_Mven"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.PeriodoMesJuros_Mven, "PeriodoMesJuros_Mven"), Value)
        End Set
    End Property

    Public Overridable Property BuscaDtContrDataBaseResiduo_mven() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BuscaDtContrDataBaseResiduo_mven, "BuscaDtContrDataBaseResiduo_mven"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.BuscaDtContrDataBaseResiduo_mven, "BuscaDtContrDataBaseResiduo_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second DateTime column after DataCad_Mven, handled the same way.
    ''' </summary>
    Public Overridable Property DataBaseResiduo_mven() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataBaseResiduo_mven, "DataBaseResiduo_mven"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataBaseResiduo_mven, "DataBaseResiduo_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Besides Num_Mven, this is the only Int32 property, read through GetInteger and written
    ''' through SetInteger.
    ''' </summary>
    Public Overridable Property QtdDifMesesDataBaseResiduo_mven() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.QtdDifMesesDataBaseResiduo_mven, "QtdDifMesesDataBaseResiduo_mven"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.QtdDifMesesDataBaseResiduo_mven, "QtdDifMesesDataBaseResiduo_mven"), Value)
        End Set
    End Property

    Public Overridable Property AnteciparCorrecaoProxPer_Mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_Mven, "AnteciparCorrecaoProxPer_Mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AnteciparCorrecaoProxPer_Mven, "AnteciparCorrecaoProxPer_Mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The four HistLanc properties from here on are String columns with the same getter and setter
    ''' shape, differing only in column name.
    ''' </summary>
    Public Overridable Property HistLancVenda_mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancVenda_mven, "HistLancVenda_mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancVenda_mven, "HistLancVenda_mven"), Value)
        End Set
    End Property

    Public Overridable Property HistLancRecebidas_mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancRecebidas_mven, "HistLancRecebidas_mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancRecebidas_mven, "HistLancRecebidas_mven"), Value)
        End Set
    End Property

    Public Overridable Property HistLancProvJurosCorre_mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancProvJurosCorre_mven, "HistLancProvJurosCorre_mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancProvJurosCorre_mven, "HistLancProvJurosCorre_mven"), Value)
        End Set
    End Property

    Public Overridable Property HistLancImposto_mven() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancImposto_mven, "HistLancImposto_mven"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancImposto_mven, "HistLancImposto_mven"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last mapped column. A new column needs a matching MyFields member and a property built on
    ''' the same GetField, then Get or Set, pattern.
    ''' </summary>
    Public Overridable Property CobrarHonorario_Mven() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CobrarHonorario_Mven, "CobrarHonorario_Mven"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CobrarHonorario_Mven, "CobrarHonorario_Mven"), Value)
        End Set
    End Property

End Class
