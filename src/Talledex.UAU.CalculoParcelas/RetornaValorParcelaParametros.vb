' Holds one set of typed values in a single DataRow, with each property reading or writing one
' column of it. The first instance builds a shared DataTable that fixes every column name and
' type, and each instance then takes its own detached row from that table with NewRow.
' InicializarValores seeds a few columns with DBNull, -1 or 0, and every other column stays DBNull
' until a setter writes it, so values must be set before they are read. Nullable columns are
' tested with IsColunmNull and cleared with SetColumnNull. The Campo functions hand out column
' names for code that works on Row() directly, and the history column name is reported only after
' a positive NumHistorico_ven has been set.
Option Explicit On
Option Infer Off
Option Strict On

Public Class RetornaValorParcelaParametros
    ''' <summary>
    ''' Per-instance row that every property reads and writes. It comes from Tabela.NewRow and is
    ''' never added to the table, so it stays detached and each instance's values are independent of
    ''' every other instance.
    ''' </summary>
    Private RowInterna As DataRow
    ''' <summary>
    ''' Shared by all instances and used only as a schema. Rows are taken from it with NewRow but
    ''' this class never adds them back, so the table holds no rows.
    ''' </summary>
    Private Shared Tabela As DataTable

    Sub New()
        ' The table is built on the first construction only. Every later instance reuses the same
        ' columns, so a change in CriarTabela affects all rows made afterwards.
        If Tabela Is Nothing Then
            CriarTabela()
        End If
        ' The history column counts as unused until NumHistorico_ven is given a positive value, so
        ' CampoHistorico returns String.Empty for a new instance.
        UsaCampoHistorico = False

        ' NewRow fills each column with its default value, which is DBNull because no DefaultValue
        ' is set. Any getter whose column is not written later throws InvalidCastException when
        ' its Cxxx conversion meets DBNull.
        RowInterna = Tabela.NewRow()
        ' Must run after NewRow, because it writes into RowInterna.
        InicializarValores()
    End Sub
    ''' <summary>
    ''' Returns the same row object, not a copy, so edits made through the returned row show up in
    ''' the properties and the other way round.
    ''' </summary>
    Public Function Row() As DataRow
        Return RowInterna
    End Function

    ''' <summary>
    ''' Assigns the shared Tabela even though it is an instance method. Each property needs a
    ''' matching column here, or the row indexer throws ArgumentException for the unknown name. The
    ''' column types set what the setters store and what the getters convert back.
    ''' </summary>
    Private Sub CriarTabela()
        Tabela = New DataTable

        Tabela.Columns.Add("DtParc_Prc", GetType(DateTime))
        Tabela.Columns.Add("JurosParc_Prc", GetType(Double))
        Tabela.Columns.Add("PorcSegJuros_prc", GetType(Double))
        Tabela.Columns.Add("IdxReaj_Prc", GetType(String))
        Tabela.Columns.Add("Tipo_idx", GetType(String))
        Tabela.Columns.Add("TotParc_Prc", GetType(Double))
        Tabela.Columns.Add("RetroagirIdx_Ven", GetType(Int32))
        Tabela.Columns.Add("AmortParc_Prc", GetType(Int32))
        Tabela.Columns.Add("JurContrato_Ven", GetType(Byte))
        Tabela.Columns.Add("Multa_Ven", GetType(Double))
        Tabela.Columns.Add("Juros_Ven", GetType(Double))
        Tabela.Columns.Add("DtIdxParc_Prc", GetType(DateTime))
        Tabela.Columns.Add("Data_Prc", GetType(DateTime))
        Tabela.Columns.Add("DtJurParc_Prc", GetType(DateTime))
        Tabela.Columns.Add("DataSegJuros_prc", GetType(DateTime))
        ' Marks the columns that InicializarValores sets to DBNull and that callers are expected
        ' to test with IsColunmNull before reading.
        Tabela.Columns("DataSegJuros_prc").AllowDBNull = True
        Tabela.Columns.Add("Cod_tv", GetType(String))
        Tabela.Columns.Add("freq_tv", GetType(Byte))
        Tabela.Columns.Add("TipoInt_tv", GetType(String))
        Tabela.Columns.Add("Interv_tv", GetType(Byte))
        Tabela.Columns.Add("dia_tv", GetType(Byte))
        Tabela.Columns.Add("TipoCont_tv", GetType(String))
        Tabela.Columns("TipoCont_tv").AllowDBNull = True
        Tabela.Columns.Add("inicio_tv", GetType(Byte))
        Tabela.Columns.Add("util_tv", GetType(Byte))
        Tabela.Columns.Add("AntProrr_tv", GetType(Byte))
        Tabela.Columns.Add("Tipo_Prc", GetType(String))
        Tabela.Columns.Add("GerarResiduo_Ven", GetType(Byte))
        Tabela.Columns.Add("ValorResiduo_Prc", GetType(Boolean))
        Tabela.Columns.Add("DataBaseResiduo_Ven", GetType(DateTime))
        Tabela.Columns.Add("CarenciaAtraso_Ven", GetType(Int32))
        Tabela.Columns.Add("GrupoIdx_Prc", GetType(Int32))
        Tabela.Columns.Add("ReajusteAnual_Ven", GetType(Byte))
        Tabela.Columns.Add("BegEndParc_Prc", GetType(Byte))
        Tabela.Columns.Add("CorrecaoAtr_Ven", GetType(Byte))
        Tabela.Columns.Add("CorrecaoProRata_Ven", GetType(Byte))
        Tabela.Columns.Add("AniversarioContr_Ven", GetType(Byte))
        Tabela.Columns.Add("DtJurosComJuros_prc", GetType(Boolean))
        Tabela.Columns.Add("AntecipaCorrecao_Ven", GetType(Byte))
        Tabela.Columns.Add("CobrarJurosRecPosChave_Ven", GetType(Byte))
        Tabela.Columns.Add("ZerarCorrecaoNegativa_ven", GetType(Boolean))
        Tabela.Columns.Add("CarenciaAtrasoCorrecao_Ven", GetType(Int32))
        Tabela.Columns.Add("CarenciaAtraso_prc", GetType(Int32))
        Tabela.Columns.Add("PeriodoMesReajuste_ven", GetType(Int32))
        Tabela.Columns("PeriodoMesReajuste_ven").AllowDBNull = True
        Tabela.Columns.Add("ValidaFeriado_Obr", GetType(Byte))
        Tabela.Columns.Add("MultaFracionada_Ven", GetType(Boolean))
        Tabela.Columns.Add("AntecipaJurosLinear_ven", GetType(Boolean))
        Tabela.Columns.Add("CobrarMulta_prc", GetType(Byte))
        Tabela.Columns.Add("CobrarCorrecao_prc", GetType(Byte))
        Tabela.Columns.Add("CobrarJurosAtr_prc", GetType(Byte))
        Tabela.Columns.Add("CorrecaoAtrasoPerson_ven", GetType(Boolean))
        Tabela.Columns.Add("CobrarJurosProRata_prc", GetType(Boolean))
        Tabela.Columns.Add("CobrarJurosProRataPrimeiroMes_prc", GetType(Boolean))
        Tabela.Columns.Add("CarenciaAtrasoCorrecao_prc", GetType(Int32))
        Tabela.Columns.Add("CorrecaoCrescente_ven", GetType(Boolean))
        Tabela.Columns.Add("PeriodoMesJuros_ven", GetType(Int32))
        Tabela.Columns("PeriodoMesJuros_ven").AllowDBNull = True
        Tabela.Columns.Add("JurosAnual_ven", GetType(Byte))
        Tabela.Columns("JurosAnual_ven").AllowDBNull = True
        Tabela.Columns.Add("AnteciparCorrecaoProxPer_ven", GetType(Boolean))
        Tabela.Columns.Add("NumParc_prc", GetType(Int32))
        Tabela.Columns.Add("NumParcGer_prc", GetType(Int32))
        Tabela.Columns.Add("CapCorrecao_Prc", GetType(String))
        Tabela.Columns.Add("CapJuros_Prc", GetType(String))
        Tabela.Columns.Add("Cap_prc", GetType(String))
        Tabela.Columns.Add("ValDescontoCusta_Prc", GetType(Double))
        Tabela.Columns.Add("ValorTaxaBol_Prc", GetType(Double))
        Tabela.Columns.Add("ValDescontoImposto_Prc", GetType(Double))
        Tabela.Columns.Add("JuroAtrasoMensal_ven", GetType(Double))

        ' These names come from the Campo functions, so the table, the properties and any caller
        ' indexing Row() all use the same string. Changing a function's return value renames the
        ' column everywhere.
        Tabela.Columns.Add(CampoEmpresa, GetType(Int32))
        Tabela.Columns.Add(CampoObra, GetType(String))
        Tabela.Columns.Add(CampoValor, GetType(Double))
        Tabela.Columns.Add(CampoVenda, GetType(Int32))
        Tabela.Columns.Add(CampoHistoricoNome, GetType(Int32))

        ' The history column starts as DBNull and remains so until NumHistorico_ven is assigned.
        Tabela.Columns(CampoHistoricoNome).AllowDBNull = True
    End Sub

    ''' <summary>
    ''' The Campo functions expose column names so callers can read or write Row() by name without
    ''' repeating the literal.
    ''' </summary>
    Public Function CampoValor() As String
        Return "Valor_prc"
    End Function
    Public Function CampoEmpresa() As String
        Return "Empresa_ven"
    End Function
    Public Function CampoObra() As String
        Return "Obra_Ven"
    End Function
    Public Function CampoVenda() As String
        Return "Num_ven"
    End Function
    Private Function CampoHistoricoNome() As String
        Return "NumHistorico_ven"
    End Function
    ''' <summary>
    ''' Reports the history column name only while UsaCampoHistorico is set. For example, after
    ''' NumHistorico_ven = 7 this returns NumHistorico_ven. After NumHistorico_ven = 0, or after
    ''' SetColumnNull on that column, it returns String.Empty.
    ''' </summary>
    Public Function CampoHistorico() As String
        If UsaCampoHistorico Then Return CampoHistoricoNome() Else Return String.Empty
    End Function
    ''' <summary>
    ''' Gives starting values to a few columns and leaves all others as DBNull. The three Cap
    ''' columns are String columns, so the -1 written to them is stored as the text -1 and is what
    ''' their getters return until they are set.
    ''' </summary>
    Private Sub InicializarValores()
        RowInterna("TipoCont_tv") = DBNull.Value
        RowInterna("PeriodoMesReajuste_ven") = DBNull.Value
        RowInterna("DataSegJuros_prc") = DBNull.Value
        RowInterna("JurosAnual_ven") = DBNull.Value
        RowInterna("PeriodoMesJuros_ven") = DBNull.Value
        RowInterna(CampoHistoricoNome) = DBNull.Value

        'Caps
        RowInterna("CapCorrecao_Prc") = -1
        RowInterna("CapJuros_Prc") = -1
        RowInterna("Cap_prc") = -1

        ' Zero lets CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc be read without first being
        ' set. Their _Ven counterparts get no value here and stay DBNull.
        RowInterna("CarenciaAtraso_prc") = 0
        RowInterna("CarenciaAtrasoCorrecao_prc") = 0

    End Sub

    ''' <summary>
    ''' Takes a column name, not a property name, although here the two match. An unknown name makes
    ''' the row indexer throw. Use it before reading a nullable column, since every getter throws on
    ''' DBNull.
    ''' </summary>
    Public Function IsColunmNull(ByVal nomePropriedadeClasse As String) As Boolean
        Return IsDBNull(RowInterna(nomePropriedadeClasse))
    End Function
    ''' <summary>
    ''' Besides writing DBNull, clearing the history column also resets UsaCampoHistorico, so
    ''' CampoHistorico stops reporting that column. The check uses VB string equality, which is
    ''' case-sensitive under the default Option Compare Binary, so only the exact name resets the
    ''' flag.
    ''' </summary>
    Public Sub SetColumnNull(ByVal nomePropriedadeClasse As String)
        If nomePropriedadeClasse = CampoHistoricoNome() Then
            UsaCampoHistorico = False
        End If
        RowInterna(nomePropriedadeClasse) = DBNull.Value
    End Sub

    ''' <summary>
    ''' The Byte properties from here on store the value as given and read it back with CByte. None
    ''' of them is seeded by InicializarValores, so each getter throws until its setter has run.
    ''' </summary>
    Public Property CobrarJurosAtr_prc() As Byte
        Get
            Return CByte(RowInterna("CobrarJurosAtr_prc"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CobrarJurosAtr_prc") = Value
        End Set
    End Property
    ''' <summary>
    ''' The Boolean properties read back with CBool and, like the Byte ones, throw
    ''' InvalidCastException while their column is still DBNull.
    ''' </summary>
    Public Property MultaFracionada_Ven() As Boolean
        Get
            Return CBool(RowInterna("MultaFracionada_Ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("MultaFracionada_Ven") = Value
        End Set
    End Property
    Public Property AntecipaJurosLinear_ven() As Boolean
        Get
            Return CBool(RowInterna("AntecipaJurosLinear_ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("AntecipaJurosLinear_ven") = Value
        End Set
    End Property
    Public Property CobrarMulta_prc() As Byte
        Get
            Return CByte(RowInterna("CobrarMulta_prc"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CobrarMulta_prc") = Value
        End Set
    End Property
    Public Property ZerarCorrecaoNegativa_ven() As Boolean
        Get
            Return CBool(RowInterna("ZerarCorrecaoNegativa_ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("ZerarCorrecaoNegativa_ven") = Value
        End Set
    End Property
    Public Property CorrecaoAtrasoPerson_ven() As Boolean
        Get
            Return CBool(RowInterna("CorrecaoAtrasoPerson_ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("CorrecaoAtrasoPerson_ven") = Value
        End Set
    End Property
    Public Property AnteciparCorrecaoProxPer_ven() As Boolean
        Get
            Return CBool(RowInterna("AnteciparCorrecaoProxPer_ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("AnteciparCorrecaoProxPer_ven") = Value
        End Set
    End Property
    Public Property CobrarJurosProRata_prc() As Boolean
        Get
            Return CBool(RowInterna("CobrarJurosProRata_prc"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("CobrarJurosProRata_prc") = Value
        End Set
    End Property
    Public Property CobrarJurosProRataPrimeiroMes_prc() As Boolean
        Get
            Return CBool(RowInterna("CobrarJurosProRataPrimeiroMes_prc"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("CobrarJurosProRataPrimeiroMes_prc") = Value
        End Set
    End Property

    Public Property DtJurosComJuros_prc() As Boolean
        Get
            Return CBool(RowInterna("DtJurosComJuros_prc"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("DtJurosComJuros_prc") = Value
        End Set
    End Property
    Public Property CorrecaoCrescente_ven() As Boolean
        Get
            Return CBool(RowInterna("CorrecaoCrescente_ven"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("CorrecaoCrescente_ven") = Value
        End Set
    End Property
    Public Property CobrarCorrecao_prc() As Byte
        Get
            Return CByte(RowInterna("CobrarCorrecao_prc"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CobrarCorrecao_prc") = Value
        End Set
    End Property
    Public Property ValorResiduo_Prc() As Boolean
        Get
            Return CBool(RowInterna("ValorResiduo_Prc"))
        End Get
        Set(ByVal Value As Boolean)
            RowInterna("ValorResiduo_Prc") = Value
        End Set
    End Property
    Public Property BegEndParc_Prc() As Byte
        Get
            Return CByte(RowInterna("BegEndParc_Prc"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("BegEndParc_Prc") = Value
        End Set
    End Property
    Public Property CorrecaoProRata_Ven() As Byte
        Get
            Return CByte(RowInterna("CorrecaoProRata_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CorrecaoProRata_Ven") = Value
        End Set
    End Property
    Public Property AniversarioContr_Ven() As Byte
        Get
            Return CByte(RowInterna("AniversarioContr_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("AniversarioContr_Ven") = Value
        End Set
    End Property
    Public Property JurContrato_Ven() As Byte
        Get
            Return CByte(RowInterna("JurContrato_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("JurContrato_Ven") = Value
        End Set
    End Property
    Public Property freq_tv() As Byte
        Get
            Return CByte(RowInterna("freq_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("freq_tv") = Value
        End Set
    End Property

    ''' <summary>
    ''' JurosAnual_ven starts as DBNull, so check IsColunmNull before reading it. Assigning a value
    ''' makes it non-null, and only SetColumnNull makes it null again.
    ''' </summary>
    Public Property JurosAnual_ven() As Byte
        Get
            Return CByte(RowInterna("JurosAnual_ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("JurosAnual_ven") = Value
        End Set
    End Property


    Public Property Interv_tv() As Byte
        Get
            Return CByte(RowInterna("Interv_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("Interv_tv") = Value
        End Set
    End Property
    Public Property dia_tv() As Byte
        Get
            Return CByte(RowInterna("dia_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("dia_tv") = Value
        End Set
    End Property
    Public Property AntecipaCorrecao_Ven() As Byte
        Get
            Return CByte(RowInterna("AntecipaCorrecao_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("AntecipaCorrecao_Ven") = Value
        End Set
    End Property
    Public Property inicio_tv() As Byte
        Get
            Return CByte(RowInterna("inicio_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("inicio_tv") = Value
        End Set
    End Property
    Public Property util_tv() As Byte
        Get
            Return CByte(RowInterna("util_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("util_tv") = Value
        End Set
    End Property

    Public Property AntProrr_tv() As Byte
        Get
            Return CByte(RowInterna("AntProrr_tv"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("AntProrr_tv") = Value
        End Set
    End Property


    Public Property CobrarJurosRecPosChave_Ven() As Byte
        Get
            Return CByte(RowInterna("CobrarJurosRecPosChave_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CobrarJurosRecPosChave_Ven") = Value
        End Set
    End Property

    Public Property GerarResiduo_Ven() As Byte
        Get
            Return CByte(RowInterna("GerarResiduo_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("GerarResiduo_Ven") = Value
        End Set
    End Property
    Public Property ReajusteAnual_Ven() As Byte
        Get
            Return CByte(RowInterna("ReajusteAnual_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("ReajusteAnual_Ven") = Value
        End Set
    End Property

    Public Property CorrecaoAtr_Ven() As Byte
        Get
            Return CByte(RowInterna("CorrecaoAtr_Ven"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("CorrecaoAtr_Ven") = Value
        End Set
    End Property
    Public Property ValidaFeriado_Obr() As Byte
        Get
            Return CByte(RowInterna("ValidaFeriado_Obr"))
        End Get
        Set(ByVal Value As Byte)
            RowInterna("ValidaFeriado_Obr") = Value
        End Set
    End Property
    ''' <summary>
    ''' DataSegJuros_prc starts as DBNull, so CDate in the getter throws until a date is assigned.
    ''' Test it with IsColunmNull first.
    ''' </summary>
    Public Property DataSegJuros_prc() As DateTime
        Get
            Return CDate(RowInterna("DataSegJuros_prc"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("DataSegJuros_prc") = Value
        End Set
    End Property
    ''' <summary>
    ''' The DateTime properties read back with CDate. The setters store the full DateTime, including
    ''' any time part.
    ''' </summary>
    Public Property DtJurParc_Prc() As DateTime
        Get
            Return CDate(RowInterna("DtJurParc_Prc"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("DtJurParc_Prc") = Value
        End Set
    End Property
    Public Property Data_Prc() As DateTime
        Get
            Return CDate(RowInterna("Data_Prc"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("Data_Prc") = Value
        End Set
    End Property
    Public Property DtParc_Prc() As DateTime
        Get
            Return CDate(RowInterna("DtParc_Prc"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("DtParc_Prc") = Value
        End Set
    End Property
    Public Property DtIdxParc_Prc() As DateTime
        Get
            Return CDate(RowInterna("DtIdxParc_Prc"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("DtIdxParc_Prc") = Value
        End Set
    End Property
    Public Property DataBaseResiduo_Ven() As DateTime
        Get
            Return CDate(RowInterna("DataBaseResiduo_Ven"))
        End Get
        Set(ByVal Value As DateTime)
            RowInterna("DataBaseResiduo_Ven") = Value
        End Set
    End Property
    ''' <summary>
    ''' The Double properties read back with CDbl and have no initial value, so each must be set
    ''' before it is read.
    ''' </summary>
    Public Property Juros_Ven() As Double
        Get
            Return CDbl(RowInterna("Juros_Ven"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("Juros_Ven") = Value
        End Set
    End Property

    Public Property TotParc_Prc() As Double
        Get
            Return CDbl(RowInterna("TotParc_Prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("TotParc_Prc") = Value
        End Set
    End Property
    Public Property ValDescontoCusta_Prc() As Double
        Get
            Return CDbl(RowInterna("ValDescontoCusta_Prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("ValDescontoCusta_Prc") = Value
        End Set
    End Property


    Public Property PorcSegJuros_prc() As Double
        Get
            Return CDbl(RowInterna("PorcSegJuros_prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("PorcSegJuros_prc") = Value
        End Set
    End Property
    Public Property JurosParc_Prc() As Double
        Get
            Return CDbl(RowInterna("JurosParc_Prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("JurosParc_Prc") = Value
        End Set
    End Property
    Public Property ValDescontoImposto_Prc() As Double
        Get
            Return CDbl(RowInterna("ValDescontoImposto_Prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("ValDescontoImposto_Prc") = Value
        End Set
    End Property
    Public Property JuroAtrasoMensal_ven() As Double
        Get
            Return CDbl(RowInterna("JuroAtrasoMensal_ven"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("JuroAtrasoMensal_ven") = Value
        End Set
    End Property


    Public Property ValorTaxaBol_Prc() As Double
        Get
            Return CDbl(RowInterna("ValorTaxaBol_Prc"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("ValorTaxaBol_Prc") = Value
        End Set
    End Property


    Public Property Multa_Ven() As Double
        Get
            Return CDbl(RowInterna("Multa_Ven"))
        End Get
        Set(ByVal Value As Double)
            RowInterna("Multa_Ven") = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses CampoValor rather than a literal, so the property always follows the column name
    ''' defined there.
    ''' </summary>
    Public Property Valor_prc() As Double
        Get
            Return CDbl(RowInterna(CampoValor))
        End Get
        Set(ByVal Value As Double)
            RowInterna(CampoValor) = Value
        End Set
    End Property
    ''' <summary>
    ''' PeriodoMesJuros_ven starts as DBNull. CInt throws until it is set, so callers test it with
    ''' IsColunmNull.
    ''' </summary>
    Public Property PeriodoMesJuros_ven() As Int32
        Get
            Return CInt(RowInterna("PeriodoMesJuros_ven"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("PeriodoMesJuros_ven") = Value
        End Set
    End Property
    Public Property Empresa_Ven() As Int32
        Get
            Return CInt(RowInterna(CampoEmpresa))
        End Get
        Set(ByVal Value As Int32)
            RowInterna(CampoEmpresa) = Value
        End Set
    End Property
    ''' <summary>
    ''' PeriodoMesReajuste_ven also starts as DBNull and has the same read-after-check rule as
    ''' PeriodoMesJuros_ven.
    ''' </summary>
    Public Property PeriodoMesReajuste_ven() As Int32
        Get
            Return CInt(RowInterna("PeriodoMesReajuste_ven"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("PeriodoMesReajuste_ven") = Value
        End Set
    End Property
    ''' <summary>
    ''' This is a separate column from CarenciaAtrasoCorrecao_prc. It has no initial value, so
    ''' reading it before it is set throws, while the _prc one returns 0.
    ''' </summary>
    Public Property CarenciaAtrasoCorrecao_Ven() As Int32
        Get
            Return CInt(RowInterna("CarenciaAtrasoCorrecao_Ven"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("CarenciaAtrasoCorrecao_Ven") = Value
        End Set
    End Property

    Public Property GrupoIdx_Prc() As Int32
        Get
            Return CInt(RowInterna("GrupoIdx_Prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("GrupoIdx_Prc") = Value
        End Set
    End Property
    Public Property CarenciaAtraso_Ven() As Int32
        Get
            Return CInt(RowInterna("CarenciaAtraso_Ven"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("CarenciaAtraso_Ven") = Value
        End Set
    End Property

    ''' <summary>
    ''' Seeded with 0 by InicializarValores, so it reads as 0 until it is set.
    ''' </summary>
    Public Property CarenciaAtrasoCorrecao_prc() As Int32
        Get
            Return CInt(RowInterna("CarenciaAtrasoCorrecao_prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("CarenciaAtrasoCorrecao_prc") = Value
        End Set
    End Property

    Public Property NumParcGer_prc() As Int32
        Get
            Return CInt(RowInterna("NumParcGer_prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("NumParcGer_prc") = Value
        End Set
    End Property
    Public Property NumParc_prc() As Int32
        Get
            Return CInt(RowInterna("NumParc_prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("NumParc_prc") = Value
        End Set
    End Property
    Public Property RetroagirIdx_Ven() As Int32
        Get
            Return CInt(RowInterna("RetroagirIdx_Ven"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("RetroagirIdx_Ven") = Value
        End Set
    End Property
    Public Property AmortParc_Prc() As Int32
        Get
            Return CInt(RowInterna("AmortParc_Prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("AmortParc_Prc") = Value
        End Set
    End Property

    Public Property CarenciaAtraso_prc() As Int32
        Get
            Return CInt(RowInterna("CarenciaAtraso_prc"))
        End Get
        Set(ByVal Value As Int32)
            RowInterna("CarenciaAtraso_prc") = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses CampoVenda, so the column name is defined only in that function.
    ''' </summary>
    Public Property Num_ven() As Int32
        Get
            Return CInt(RowInterna(CampoVenda))
        End Get
        Set(ByVal Value As Int32)
            RowInterna(CampoVenda) = Value
        End Set
    End Property
    ''' <summary>
    ''' Decides whether CampoHistorico returns the history column name. The constructor clears it,
    ''' the NumHistorico_ven setter recomputes it, and SetColumnNull on that column clears it again.
    ''' </summary>
    Private UsaCampoHistorico As Boolean
    ''' <summary>
    ''' The column starts as DBNull, so this getter throws until a value is assigned.
    ''' </summary>
    Public Property NumHistorico_ven() As Int32
        Get
            Return CInt(RowInterna(CampoHistoricoNome))
        End Get
        Set(ByVal Value As Int32)
            ' The flag depends only on the value's sign. For example, 12 turns it on. 0 or -3 turn
            ' it off, yet the number is still stored, so IsColunmNull reports the column as not
            ' null while CampoHistorico returns String.Empty.
            UsaCampoHistorico = (Value > 0)
            RowInterna(CampoHistoricoNome) = Value
        End Set
    End Property
    ''' <summary>
    ''' The String properties convert with CType or CStr, and both throw InvalidCastException on
    ''' DBNull. A column that was never set cannot be read as an empty string.
    ''' </summary>
    Public Property Cod_tv() As String
        Get
            Return CType(RowInterna("Cod_tv"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("Cod_tv") = Value
        End Set
    End Property
    Public Property Tipo_idx() As String
        Get
            Return CStr(RowInterna("Tipo_idx"))
        End Get
        Set(ByVal Value As String)
            RowInterna("Tipo_idx") = Value
        End Set
    End Property
    Public Property TipoInt_tv() As String
        Get
            Return CType(RowInterna("TipoInt_tv"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("TipoInt_tv") = Value
        End Set
    End Property
    ''' <summary>
    ''' TipoCont_tv is set to DBNull by InicializarValores, so this getter throws until a value is
    ''' assigned. Check IsColunmNull first.
    ''' </summary>
    Public Property TipoCont_tv() As String
        Get
            Return CType(RowInterna("TipoCont_tv"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("TipoCont_tv") = Value
        End Set
    End Property
    ''' <summary>
    ''' The Cap columns start as the text -1 from InicializarValores, so they can be read without
    ''' being set.
    ''' </summary>
    Public Property CapCorrecao_Prc() As String
        Get
            Return CType(RowInterna("CapCorrecao_Prc"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("CapCorrecao_Prc") = Value
        End Set
    End Property
    Public Property CapJuros_Prc() As String
        Get
            Return CType(RowInterna("CapJuros_Prc"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("CapJuros_Prc") = Value
        End Set
    End Property
    Public Property Cap_prc() As String
        Get
            Return CType(RowInterna("Cap_prc"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("Cap_prc") = Value
        End Set
    End Property
    Public Property IdxReaj_Prc() As String
        Get
            Return CStr(RowInterna("IdxReaj_Prc"))
        End Get
        Set(ByVal Value As String)
            RowInterna("IdxReaj_Prc") = Value
        End Set
    End Property
    Public Property Tipo_Prc() As String
        Get
            Return CType(RowInterna("Tipo_Prc"), String)
        End Get
        Set(ByVal Value As String)
            RowInterna("Tipo_Prc") = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes through CampoObra, so the column name is defined only in that function.
    ''' </summary>
    Public Property Obra_Ven() As String
        Get
            Return CType(RowInterna(CampoObra), String)
        End Get
        Set(ByVal Value As String)
            RowInterna(CampoObra) = Value
        End Set
    End Property

End Class
