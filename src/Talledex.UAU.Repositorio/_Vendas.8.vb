' Supplies fixed metadata for a sales entity built on SqlClientEntity, in two nested classes.
' Parameters has shared read-only properties that each return a UAUADODB.Parameter for one named
' stored-procedure argument. VendasColumnNames has instance properties that return column names as
' plain strings. Every parameter getter passes an '@'-prefixed name, a type and size values that
' mirror its summary to UAUADODBUtil.CriaADODBAParameter. No fields are declared, so the members
' share no state and need no call order, and each parameter name here is a VendasColumnNames
' string with '@' in front.
Partial Public MustInherit Class _Vendas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters

        '''<summary>
        '''Parametro da procedure do SqlServer: @HistLancJurosCorrecao_ven
        '''DBTypeName: varchar
        '''ColumnSize: 500
        '''</summary>
        Public Shared ReadOnly Property HistLancJurosCorrecao_ven() As UAUADODB.Parameter
            Get
                ' No field holds a result, so every read of this property calls
                ' CriaADODBAParameter again. Size 500 matches the varchar ColumnSize in the
                ' summary, so the name, type and length passed here must change together with the
                ' procedure's argument.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@HistLancJurosCorrecao_ven", _
                 System.Data.SqlDbType.VarChar, _
                 500)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ZerarCorrecaoNegativa_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property ZerarCorrecaoNegativa_ven() As UAUADODB.Parameter
            Get
                ' Bit parameters pass a size of 0, the same value the summary gives as ColumnSize.
                ' The type here comes from System.Data.SqlDbType, while the decimal parameters
                ' further down pass a UAUADODB.DataTypeEnum value, so CriaADODBAParameter is
                ' reached through more than one signature.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ZerarCorrecaoNegativa_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @JuroAtrasoMensal_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property JuroAtrasoMensal_ven() As UAUADODB.Parameter
            Get
                ' Only the name string sets this apart from the other bit parameters. A typo in it
                ' still compiles, so check it against the summary text and the matching string in
                ' VendasColumnNames.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@JuroAtrasoMensal_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @CorrecaoCrescente_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property CorrecaoCrescente_ven() As UAUADODB.Parameter
            Get
                ' No value is assigned here, so the returned parameter carries only the name, the
                ' Bit type and size 0 given in this call.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@CorrecaoCrescente_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @SPEDPisCofins_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property SPEDPisCofins_ven() As UAUADODB.Parameter
            Get
                ' The '@' prefix is written into the literal by hand. The matching
                ' VendasColumnNames property returns the same text without it, so
                ' '@SPEDPisCofins_ven' pairs with 'SPEDPisCofins_ven'.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@SPEDPisCofins_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @CorrecaoAtrasoPerson_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property CorrecaoAtrasoPerson_ven() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@CorrecaoAtrasoPerson_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ContratoCEF_ven
        '''DBTypeName: varchar
        '''ColumnSize: 20
        '''</summary>
        Public Shared ReadOnly Property ContratoCEF_ven() As UAUADODB.Parameter
            Get
                ' The varchar sizes differ by parameter: 20 here, 30 for the CapProvisao...Baixa
                ' pair and 500 for the two history-text parameters. Each follows the ColumnSize in
                ' its summary, so if the procedure argument is widened, this 20 has to be raised
                ' with it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ContratoCEF_ven", _
                 System.Data.SqlDbType.VarChar, _
                 20)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @Atividade_ven
        '''DBTypeName: tinyint
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property Atividade_ven() As UAUADODB.Parameter
            Get
                ' TinyInt passes size 0, as do SmallInt and Int below. Fixed-width integer types
                ' carry their width in the type itself, so only varchar needs a real length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@Atividade_ven", _
                 System.Data.SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ValProvisaoCurtoBaixa_ven
        '''DBTypeName: decimal
        '''ColumnSize: 18
        '''</summary>
        Public Shared ReadOnly Property ValProvisaoCurtoBaixa_ven() As UAUADODB.Parameter
            Get
                ' Decimal-summary parameters take a different form from the text and integer ones:
                ' they pass UAUADODB.DataTypeEnum.adDouble plus two numbers, 18 and 6. The 18
                ' matches the summary's ColumnSize, and the 6 goes unchanged to
                ' CriaADODBAParameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ValProvisaoCurtoBaixa_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 18, _
                 6)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ValProvisaoLongoBaixa_ven
        '''DBTypeName: decimal
        '''ColumnSize: 18
        '''</summary>
        Public Shared ReadOnly Property ValProvisaoLongoBaixa_ven() As UAUADODB.Parameter
            Get
                ' Uses the same 18 and 6 pair as ValProvisaoCurtoBaixa_ven. The four ValProvisao
                ' parameters in this class differ only in their name string.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ValProvisaoLongoBaixa_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 18, _
                 6)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ValProvisaoCurtoCessao_ven
        '''DBTypeName: decimal
        '''ColumnSize: 18
        '''</summary>
        Public Shared ReadOnly Property ValProvisaoCurtoCessao_ven() As UAUADODB.Parameter
            Get
                ' Reading this property twice calls the factory twice. Code that needs one
                ' parameter object for a command must keep the returned reference rather than read
                ' the property again.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ValProvisaoCurtoCessao_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 18, _
                 6)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ValProvisaoLongoCessao_ven
        '''DBTypeName: decimal
        '''ColumnSize: 18
        '''</summary>
        Public Shared ReadOnly Property ValProvisaoLongoCessao_ven() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ValProvisaoLongoCessao_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 18, _
                 6)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @CapProvisaoCurtoBaixa_ven
        '''DBTypeName: varchar
        '''ColumnSize: 30
        '''</summary>
        Public Shared ReadOnly Property CapProvisaoCurtoBaixa_ven() As UAUADODB.Parameter
            Get
                ' Varchar of size 30, the same length as CapProvisaoLongoBaixa_ven just below. The
                ' two calls differ only in the name string.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@CapProvisaoCurtoBaixa_ven", _
                 System.Data.SqlDbType.VarChar, _
                 30)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @CapProvisaoLongoBaixa_ven
        '''DBTypeName: varchar
        '''ColumnSize: 30
        '''</summary>
        Public Shared ReadOnly Property CapProvisaoLongoBaixa_ven() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@CapProvisaoLongoBaixa_ven", _
                 System.Data.SqlDbType.VarChar, _
                 30)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @HistLancBaixaProvisao_ven
        '''DBTypeName: varchar
        '''ColumnSize: 500
        '''</summary>
        Public Shared ReadOnly Property HistLancBaixaProvisao_ven() As UAUADODB.Parameter
            Get
                ' The second varchar of length 500, alongside HistLancJurosCorrecao_ven at the
                ' top. The two long text arguments are the only ones sized above 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@HistLancBaixaProvisao_ven", _
                 System.Data.SqlDbType.VarChar, _
                 500)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @Validador_ven
        '''DBTypeName: decimal
        '''ColumnSize: 22
        '''</summary>
        Public Shared ReadOnly Property Validador_ven() As UAUADODB.Parameter
            Get
                ' The only four-argument call using 22 and 14 instead of 18 and 6. The 22 is the
                ' summary's ColumnSize and the 14 passes through as given, so copying another
                ' decimal property as a template would silently change both numbers.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@Validador_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 22, _
                 14)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @JurosAnual_ven
        '''DBTypeName: tinyint
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property JurosAnual_ven() As UAUADODB.Parameter
            Get
                ' The type is TinyInt, not Bit, so this argument holds any whole number from 0 to
                ' 255 rather than only 0 and 1.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@JurosAnual_ven", _
                 System.Data.SqlDbType.TinyInt, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @PeriodoMesJuros_ven
        '''DBTypeName: smallint
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property PeriodoMesJuros_ven() As UAUADODB.Parameter
            Get
                ' SmallInt limits this argument to -32768 through 32767. NumRet_ven below uses the
                ' same type and size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@PeriodoMesJuros_ven", _
                 System.Data.SqlDbType.SmallInt, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @ValPrestServico_ven
        '''DBTypeName: decimal
        '''ColumnSize: 18
        '''</summary>
        Public Shared ReadOnly Property ValPrestServico_ven() As UAUADODB.Parameter
            Get
                ' Passes the same adDouble type and 18 and 6 pair as the ValProvisao parameters.
                ' Only the name string makes it a separate argument.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@ValPrestServico_ven", _
                 UAUADODB.DataTypeEnum.adDouble, _
                 18, _
                 6)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @AnteciparCorrecaoProxPer_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property AnteciparCorrecaoProxPer_ven() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@AnteciparCorrecaoProxPer_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @RET_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property RET_ven() As UAUADODB.Parameter
            Get
                ' Bit with size 0, while NumRet_ven right after it is SmallInt. The two names
                ' share a stem but carry different types, so one cannot be swapped for the other.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@RET_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @NumRet_ven
        '''DBTypeName: smallint
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property NumRet_ven() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@NumRet_ven", _
                 System.Data.SqlDbType.SmallInt, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @NumCsf_ven
        '''DBTypeName: int
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property NumCsf_ven() As UAUADODB.Parameter
            Get
                ' Int is the widest integer type among these parameters. Its size is still 0, as
                ' for every fixed-width type in the class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@NumCsf_ven", _
                 System.Data.SqlDbType.Int, _
                 0)
            End Get
        End Property

        '''<summary>
        '''Parametro da procedure do SqlServer: @UtilizarDescUltimaParc_ven
        '''DBTypeName: bit
        '''ColumnSize: 0
        '''</summary>
        Public Shared ReadOnly Property UtilizarDescUltimaParc_ven() As UAUADODB.Parameter
            Get
                ' Last parameter factory in the class. Like every one from
                ' HistLancJurosCorrecao_ven on, its name minus the '@' is returned by a property
                ' in VendasColumnNames.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter( _
                 "@UtilizarDescUltimaParc_ven", _
                 System.Data.SqlDbType.Bit, _
                 0)
            End Get
        End Property

    End Class

    <Microsoft.VisualBasic.ComClass()> Partial Public Class VendasColumnNames

        ''' <summary>
        ''' The ComClass attribute exposes the class to COM, which needs a public constructor
        ''' without parameters. This one only chains to the base constructor and sets nothing, so a
        ''' new instance has no state.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' Properties declared without an access keyword are Public in a Visual Basic class.
        ''' Because they are instance members rather than Shared, ComClass can publish them to COM
        ''' clients. Each getter returns a fixed literal equal to its own property name.
        ''' </summary>
        ReadOnly Property Empresa_ven() As String
            Get
                Return "Empresa_ven"
            End Get
        End Property


        ''' <summary>
        ''' Suffix casing is not uniform: 'Empresa_ven' ends in lower-case '_ven', while this and
        ''' most early members end in '_Ven'. Each string copies its own property name letter for
        ''' letter, so lookups that compare names case-sensitively must use these values rather than
        ''' retyped ones.
        ''' </summary>
        ReadOnly Property Obra_Ven() As String
            Get
                Return "Obra_Ven"
            End Get
        End Property


        ReadOnly Property Num_Ven() As String
            Get
                Return "Num_Ven"
            End Get
        End Property


        ReadOnly Property Contrato_Ven() As String
            Get
                Return "Contrato_Ven"
            End Get
        End Property


        ReadOnly Property Vendedor_Ven() As String
            Get
                Return "Vendedor_Ven"
            End Get
        End Property


        ReadOnly Property Cliente_Ven() As String
            Get
                Return "Cliente_Ven"
            End Get
        End Property


        ReadOnly Property ValorTot_Ven() As String
            Get
                ' Nothing here checks that the column exists. Renaming a column in the database
                ' leaves this literal stale until it is edited by hand, and the compiler cannot
                ' catch the mismatch.
                Return "ValorTot_Ven"
            End Get
        End Property


        ReadOnly Property Juros_Ven() As String
            Get
                Return "Juros_Ven"
            End Get
        End Property


        ReadOnly Property Multa_Ven() As String
            Get
                Return "Multa_Ven"
            End Get
        End Property


        ReadOnly Property Desconto_Ven() As String
            Get
                Return "Desconto_Ven"
            End Get
        End Property


        ReadOnly Property User_Ven() As String
            Get
                Return "User_Ven"
            End Get
        End Property


        ReadOnly Property IntExt_Ven() As String
            Get
                Return "IntExt_Ven"
            End Get
        End Property


        ''' <summary>
        ''' Returns only the column's name, not its type or value. Reading a date from a row still
        ''' depends on whoever uses this string.
        ''' </summary>
        ReadOnly Property Data_Ven() As String
            Get
                Return "Data_Ven"
            End Get
        End Property


        ReadOnly Property Status_Ven() As String
            Get
                Return "Status_Ven"
            End Get
        End Property


        ReadOnly Property UserStatus_Ven() As String
            Get
                Return "UserStatus_Ven"
            End Get
        End Property


        ReadOnly Property Acrescimo_Ven() As String
            Get
                Return "Acrescimo_Ven"
            End Get
        End Property


        ReadOnly Property PlanoIndexador_Ven() As String
            Get
                Return "PlanoIndexador_Ven"
            End Get
        End Property


        ''' <summary>
        ''' Another lower-case '_ven' suffix, shared with Adiantamento_ven just below and Anexos_ven
        ''' further on. It returns exactly the casing written here.
        ''' </summary>
        ReadOnly Property JurContrato_ven() As String
            Get
                Return "JurContrato_ven"
            End Get
        End Property


        ReadOnly Property Adiantamento_ven() As String
            Get
                Return "Adiantamento_ven"
            End Get
        End Property


        ReadOnly Property StatusEscritura_Ven() As String
            Get
                Return "StatusEscritura_Ven"
            End Get
        End Property


        ReadOnly Property StatusCobranca_Ven() As String
            Get
                Return "StatusCobranca_Ven"
            End Get
        End Property


        ReadOnly Property VlrCorretagem_Ven() As String
            Get
                Return "VlrCorretagem_Ven"
            End Get
        End Property


        ReadOnly Property VlrLiberarCorretor_Ven() As String
            Get
                Return "VlrLiberarCorretor_Ven"
            End Get
        End Property


        ReadOnly Property ReajusteAnual_Ven() As String
            Get
                Return "ReajusteAnual_Ven"
            End Get
        End Property


        ReadOnly Property GerarResiduo_Ven() As String
            Get
                Return "GerarResiduo_Ven"
            End Get
        End Property


        ReadOnly Property CarenciaAtraso_Ven() As String
            Get
                Return "CarenciaAtraso_Ven"
            End Get
        End Property


        ReadOnly Property RetroagirIdx_Ven() As String
            Get
                Return "RetroagirIdx_Ven"
            End Get
        End Property


        ReadOnly Property DataBaseResiduo_Ven() As String
            Get
                Return "DataBaseResiduo_Ven"
            End Get
        End Property


        ReadOnly Property CorrecaoAtr_Ven() As String
            Get
                Return "CorrecaoAtr_Ven"
            End Get
        End Property


        ReadOnly Property CorrecaoProRata_Ven() As String
            Get
                Return "CorrecaoProRata_Ven"
            End Get
        End Property


        ''' <summary>
        ''' A caller could type the literal directly, but going through this property keeps every
        ''' use in step with one place. One edit here then covers every reference made through the
        ''' class.
        ''' </summary>
        ReadOnly Property Anexos_ven() As String
            Get
                Return "Anexos_ven"
            End Get
        End Property


        ReadOnly Property DataCessao_Ven() As String
            Get
                Return "DataCessao_Ven"
            End Get
        End Property


        ReadOnly Property DataCancel_Ven() As String
            Get
                Return "DataCancel_Ven"
            End Get
        End Property


        ReadOnly Property CodDvg_Ven() As String
            Get
                Return "CodDvg_Ven"
            End Get
        End Property


        ReadOnly Property NumFin_Ven() As String
            Get
                Return "NumFin_Ven"
            End Get
        End Property


        ReadOnly Property AniversarioContr_Ven() As String
            Get
                Return "AniversarioContr_Ven"
            End Get
        End Property


        ReadOnly Property CobrarTaxaBol_Ven() As String
            Get
                Return "CobrarTaxaBol_Ven"
            End Get
        End Property


        ReadOnly Property DataCad_Ven() As String
            Get
                Return "DataCad_Ven"
            End Get
        End Property


        ReadOnly Property AlmoxCentral_Ven() As String
            Get
                Return "AlmoxCentral_Ven"
            End Get
        End Property


        ReadOnly Property ObraFiscal_Ven() As String
            Get
                Return "ObraFiscal_Ven"
            End Get
        End Property


        ReadOnly Property TipoVenda_Ven() As String
            Get
                Return "TipoVenda_Ven"
            End Get
        End Property


        ReadOnly Property DiaRepasse_Ven() As String
            Get
                Return "DiaRepasse_Ven"
            End Get
        End Property


        ''' <summary>
        ''' These ValProvisao and CapProvisao column names have no '@' counterpart in Parameters.
        ''' Their ...Baixa and ...Cessao variants further down do have one.
        ''' </summary>
        ReadOnly Property ValProvisaoCurto_Ven() As String
            Get
                Return "ValProvisaoCurto_Ven"
            End Get
        End Property


        ReadOnly Property ValProvisaoLongo_Ven() As String
            Get
                Return "ValProvisaoLongo_Ven"
            End Get
        End Property


        ReadOnly Property CapProvisaoCurto_Ven() As String
            Get
                Return "CapProvisaoCurto_Ven"
            End Get
        End Property


        ReadOnly Property CapProvisaoLongo_Ven() As String
            Get
                Return "CapProvisaoLongo_Ven"
            End Get
        End Property


        ReadOnly Property CarenciaAtrasoCorrecao_ven() As String
            Get
                Return "CarenciaAtrasoCorrecao_ven"
            End Get
        End Property


        ReadOnly Property AntecipaCorrecao_ven() As String
            Get
                Return "AntecipaCorrecao_ven"
            End Get
        End Property


        ReadOnly Property CobrarJurosRecPosChave_ven() As String
            Get
                Return "CobrarJurosRecPosChave_ven"
            End Get
        End Property


        ReadOnly Property DataIniContrato_Ven() As String
            Get
                Return "DataIniContrato_Ven"
            End Get
        End Property


        ReadOnly Property DataFimContrato_Ven() As String
            Get
                Return "DataFimContrato_Ven"
            End Get
        End Property


        ''' <summary>
        ''' The fianca, seguro-incendio and period columns from here through HistLancRec_ven have no
        ''' parameter factory in this class. Pairing them with a procedure argument needs a name
        ''' typed elsewhere.
        ''' </summary>
        ReadOnly Property TipoFianca_ven() As String
            Get
                Return "TipoFianca_ven"
            End Get
        End Property


        ReadOnly Property Txt1Fianca_ven() As String
            Get
                Return "Txt1Fianca_ven"
            End Get
        End Property


        ReadOnly Property Txt2Fianca_ven() As String
            Get
                Return "Txt2Fianca_ven"
            End Get
        End Property


        ReadOnly Property Txt3Fianca_ven() As String
            Get
                Return "Txt3Fianca_ven"
            End Get
        End Property


        ReadOnly Property DataFianca_ven() As String
            Get
                Return "DataFianca_ven"
            End Get
        End Property


        ReadOnly Property ValFianca_ven() As String
            Get
                Return "ValFianca_ven"
            End Get
        End Property


        ReadOnly Property NomeSegIncendio_ven() As String
            Get
                Return "NomeSegIncendio_ven"
            End Get
        End Property


        ReadOnly Property ApoliceSegIncendio_ven() As String
            Get
                Return "ApoliceSegIncendio_ven"
            End Get
        End Property


        ReadOnly Property ValSegIncendio_ven() As String
            Get
                Return "ValSegIncendio_ven"
            End Get
        End Property


        ReadOnly Property DataVencSegIncendio_ven() As String
            Get
                Return "DataVencSegIncendio_ven"
            End Get
        End Property


        ReadOnly Property MultaFracionada_ven() As String
            Get
                Return "MultaFracionada_ven"
            End Get
        End Property


        ReadOnly Property AntecipaJurosLinear_ven() As String
            Get
                Return "AntecipaJurosLinear_ven"
            End Get
        End Property


        ReadOnly Property ValDescontoImposto_ven() As String
            Get
                Return "ValDescontoImposto_ven"
            End Get
        End Property


        ReadOnly Property PeriodoMesReajuste_ven() As String
            Get
                Return "PeriodoMesReajuste_ven"
            End Get
        End Property


        ReadOnly Property HistLanc_ven() As String
            Get
                Return "HistLanc_ven"
            End Get
        End Property


        ReadOnly Property HistLancRec_ven() As String
            Get
                Return "HistLancRec_ven"
            End Get
        End Property


        ReadOnly Property HistLancJurosCorrecao_ven() As String
            Get
                Return "HistLancJurosCorrecao_ven"
            End Get
        End Property


        ReadOnly Property ZerarCorrecaoNegativa_ven() As String
            Get
                Return "ZerarCorrecaoNegativa_ven"
            End Get
        End Property


        ReadOnly Property JuroAtrasoMensal_ven() As String
            Get
                Return "JuroAtrasoMensal_ven"
            End Get
        End Property


        ReadOnly Property CorrecaoCrescente_ven() As String
            Get
                Return "CorrecaoCrescente_ven"
            End Get
        End Property


        ReadOnly Property SPEDPisCofins_ven() As String
            Get
                Return "SPEDPisCofins_ven"
            End Get
        End Property


        ReadOnly Property CorrecaoAtrasoPerson_ven() As String
            Get
                Return "CorrecaoAtrasoPerson_ven"
            End Get
        End Property


        ReadOnly Property ContratoCEF_ven() As String
            Get
                Return "ContratoCEF_ven"
            End Get
        End Property


        ReadOnly Property Atividade_ven() As String
            Get
                Return "Atividade_ven"
            End Get
        End Property


        ReadOnly Property ValProvisaoCurtoBaixa_ven() As String
            Get
                Return "ValProvisaoCurtoBaixa_ven"
            End Get
        End Property


        ReadOnly Property ValProvisaoLongoBaixa_ven() As String
            Get
                Return "ValProvisaoLongoBaixa_ven"
            End Get
        End Property


        ReadOnly Property ValProvisaoCurtoCessao_ven() As String
            Get
                Return "ValProvisaoCurtoCessao_ven"
            End Get
        End Property


        ReadOnly Property ValProvisaoLongoCessao_ven() As String
            Get
                Return "ValProvisaoLongoCessao_ven"
            End Get
        End Property


        ReadOnly Property CapProvisaoCurtoBaixa_ven() As String
            Get
                Return "CapProvisaoCurtoBaixa_ven"
            End Get
        End Property


        ReadOnly Property CapProvisaoLongoBaixa_ven() As String
            Get
                Return "CapProvisaoLongoBaixa_ven"
            End Get
        End Property


        ReadOnly Property HistLancBaixaProvisao_ven() As String
            Get
                Return "HistLancBaixaProvisao_ven"
            End Get
        End Property


        ReadOnly Property Validador_ven() As String
            Get
                Return "Validador_ven"
            End Get
        End Property


        ReadOnly Property JurosAnual_ven() As String
            Get
                Return "JurosAnual_ven"
            End Get
        End Property


        ReadOnly Property PeriodoMesJuros_ven() As String
            Get
                Return "PeriodoMesJuros_ven"
            End Get
        End Property


        ReadOnly Property ValPrestServico_ven() As String
            Get
                Return "ValPrestServico_ven"
            End Get
        End Property


        ReadOnly Property AnteciparCorrecaoProxPer_ven() As String
            Get
                Return "AnteciparCorrecaoProxPer_ven"
            End Get
        End Property


        ReadOnly Property RET_ven() As String
            Get
                Return "RET_ven"
            End Get
        End Property


        ReadOnly Property NumRet_ven() As String
            Get
                Return "NumRet_ven"
            End Get
        End Property


        ReadOnly Property NumCsf_ven() As String
            Get
                Return "NumCsf_ven"
            End Get
        End Property


        ReadOnly Property UtilizarDescUltimaParc_ven() As String
            Get
                Return "UtilizarDescUltimaParc_ven"
            End Get
        End Property


    End Class

End Class
