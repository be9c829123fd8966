' Builds ADO parameter descriptors for the sales columns and copies the entity's current row into
' a VendasInfo object. The nested Parameters class exposes one shared getter per column, and each
' getter calls UAUADODBUtil.CriaADODBAParameter with the column's name prefixed by @, a type and a
' size. GetInfoData works from the other side: it reads the row DefaultView is on through the
' entity's own column properties and returns the values in a new VendasInfo. The only state the
' two parts share is the set of column names they both spell out. Because Option Strict is Off, a
' narrowing conversion in these calls or assignments compiles and is checked only at run time.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Vendas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Classes Internas "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Nome dos Parâmetros
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters

#Region " Campos da tabela "

        ''' <summary>
        ''' No getter in this class keeps a backing field. Each read calls CriaADODBAParameter again
        ''' with the same arguments, so the object returned and any state on it come entirely from
        ''' the helper. For SmallInt and the other fixed-width types in this class, the size
        ''' argument is 0. The parameter name keeps the casing of the property, for example "_ven"
        ''' here and "_Ven" on the next getter. Changing a name string changes the name the helper
        ''' receives.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_Ven() As UAUADODB.Parameter
            Get
                ' Only the VarChar getters pass a nonzero size, and that size is the only length
                ' given to the helper. Obra_Ven and ObraFiscal_Ven both pass 5, but nothing links
                ' the two, so widening one column means editing its own getter alone.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Ven", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Num_Ven() As UAUADODB.Parameter
            Get
                ' Num_Ven, Contrato_Ven, Vendedor_Ven and Cliente_Ven are the Int parameters in
                ' this class, and each passes 0 as its size.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Ven", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Ven", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Vendedor_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Vendedor_Ven", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Cliente_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cliente_Ven", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTot_Ven() As UAUADODB.Parameter
            Get
                ' The adDouble getters take their type from UAUADODB.DataTypeEnum rather than
                ' SqlDbType and pass a fourth argument. Every one of them passes 18 as the third
                ' argument, and all but Juros_Ven pass 6 as the fourth. Which overload of
                ' CriaADODBAParameter accepts this form depends on the helper's signatures.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Juros_Ven() As UAUADODB.Parameter
            Get
                ' Juros_Ven is the only adDouble getter whose fourth argument is 15 rather than 6.
                ' Copying the 18, 6 pair from a neighbouring getter would silently change this
                ' parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property Multa_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Multa_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Desconto_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desconto_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property User_Ven() As UAUADODB.Parameter
            Get
                ' User_Ven and UserStatus_Ven both use VarChar 8, so a change to the width of one
                ' usually has a twin to check.
                Return UAUADODBUtil.CriaADODBAParameter("@User_Ven", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property IntExt_Ven() As UAUADODB.Parameter
            Get
                ' IntExt_Ven is sized to a single character.
                Return UAUADODBUtil.CriaADODBAParameter("@IntExt_Ven", SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property Data_Ven() As UAUADODB.Parameter
            Get
                ' DateTime getters pass 0 as the size, like the other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_Ven() As UAUADODB.Parameter
            Get
                ' TinyInt getters such as Status_Ven, PlanoIndexador_Ven and the flag-named
                ' columns that follow pass 0 as the size. Whatever range is enforced on the values
                ' comes from the type they pass, not from any check in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UserStatus_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UserStatus_Ven", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Acrescimo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acrescimo_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PlanoIndexador_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlanoIndexador_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property JurContrato_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurContrato_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Adiantamento_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adiantamento_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusEscritura_Ven() As UAUADODB.Parameter
            Get
                ' StatusEscritura_Ven and StatusCobranca_Ven are the two 255-wide text parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusEscritura_Ven", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property StatusCobranca_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusCobranca_Ven", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property VlrCorretagem_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrCorretagem_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrLiberarCorretor_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrLiberarCorretor_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ReajusteAnual_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReajusteAnual_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarResiduo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarResiduo_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtraso_Ven() As UAUADODB.Parameter
            Get
                ' CarenciaAtraso_Ven, RetroagirIdx_Ven, CodDvg_Ven, NumFin_Ven,
                ' CarenciaAtrasoCorrecao_ven and PeriodoMesReajuste_ven use SmallInt, as does
                ' Empresa_ven at the top of the class.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_Ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RetroagirIdx_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_Ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataBaseResiduo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaseResiduo_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CorrecaoAtr_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CorrecaoProRata_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoProRata_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCessao_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCessao_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCancel_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDvg_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_Ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFin_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFin_Ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AniversarioContr_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AniversarioContr_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarTaxaBol_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaBol_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AlmoxCentral_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AlmoxCentral_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraFiscal_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_Ven", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property TipoVenda_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoVenda_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiaRepasse_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiaRepasse_Ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvisaoCurto_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvisaoLongo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CapProvisaoCurto_Ven() As UAUADODB.Parameter
            Get
                ' CapProvisaoCurto_Ven and CapProvisaoLongo_Ven are paired 30-wide text
                ' parameters. Their ValProvisao counterparts just above use the adDouble form.
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurto_Ven", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapProvisaoLongo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongo_Ven", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AntecipaCorrecao_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaCorrecao_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarJurosRecPosChave_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosRecPosChave_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniContrato_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniContrato_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFimContrato_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimContrato_Ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoFianca_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFianca_ven", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Txt1Fianca_ven() As UAUADODB.Parameter
            Get
                ' The three Txt*Fianca_ven getters and NomeSegIncendio_ven all pass 150.
                ' ApoliceSegIncendio_ven below passes 50.
                Return UAUADODBUtil.CriaADODBAParameter("@Txt1Fianca_ven", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Txt2Fianca_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt2Fianca_ven", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Txt3Fianca_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt3Fianca_ven", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property DataFianca_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFianca_ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValFianca_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFianca_ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property NomeSegIncendio_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeSegIncendio_ven", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property ApoliceSegIncendio_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ApoliceSegIncendio_ven", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property ValSegIncendio_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSegIncendio_ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataVencSegIncendio_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencSegIncendio_ven", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MultaFracionada_ven() As UAUADODB.Parameter
            Get
                ' MultaFracionada_ven and AntecipaJurosLinear_ven are the only getters in this
                ' class that pass SqlDbType.Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_ven", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AntecipaJurosLinear_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_ven", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValDescontoImposto_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PeriodoMesReajuste_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_ven", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property HistLanc_ven() As UAUADODB.Parameter
            Get
                ' HistLanc_ven and HistLancRec_ven have the widest text size in the class, 500.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_ven", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property HistLancRec_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_ven", SqlDbType.VarChar, 500)
            End Get
        End Property

#End Region

    End Class

#End Region

    ''' <summary>
    ''' Copies the single row DefaultView is positioned on and never moves the cursor, so the caller
    ''' must position the view before the call. Calling it twice without moving returns two separate
    ''' objects filled from the same row. The unqualified names on the right of each assignment
    ''' resolve to members of _Vendas or its base, not to the same-named getters in Parameters,
    ''' which are reachable only as Parameters.Name.
    ''' </summary>
    Public Function GetInfoData() As VendasInfo
        ' A new VendasInfo is built on every call and handed to the caller. Any field not assigned
        ' below keeps whatever default VendasInfo gives it.
        Dim objInfoData As New VendasInfo


        ' The block is skipped when EOF or BOF is true, which in ADO means the view has no
        ' current row. Then the method still returns a new VendasInfo with every field at its
        ' default and never returns Nothing, so a caller cannot test the result against Nothing
        ' to find out whether a sale was read.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' The first three columns are copied without a null test, so whatever Empresa_ven,
            ' Obra_Ven and Num_Ven return for the current row goes straight into the result.
            objInfoData.Empresa_ven = Empresa_ven
            objInfoData.Obra_Ven = Obra_Ven
            objInfoData.Num_Ven = Num_Ven
            ' When the column is null, the typed property is never read and the VendasInfo field
            ' keeps the default it got on construction. Every guarded line below follows this
            ' shape. The string must match the property on the same line; otherwise the test checks
            ' one column and the value is copied from another.
            If Not IsColumnNull("Contrato_Ven") Then objInfoData.Contrato_Ven = Contrato_Ven
            ' Example: on a row where Vendedor_Ven is NULL and Cliente_Ven holds 42, this line
            ' skips the read and Vendedor_Ven in the result keeps its default, while the next line
            ' copies 42.
            If Not IsColumnNull("Vendedor_Ven") Then objInfoData.Vendedor_Ven = Vendedor_Ven
            If Not IsColumnNull("Cliente_Ven") Then objInfoData.Cliente_Ven = Cliente_Ven
            If Not IsColumnNull("ValorTot_Ven") Then objInfoData.ValorTot_Ven = ValorTot_Ven
            If Not IsColumnNull("Juros_Ven") Then objInfoData.Juros_Ven = Juros_Ven
            If Not IsColumnNull("Multa_Ven") Then objInfoData.Multa_Ven = Multa_Ven
            If Not IsColumnNull("Desconto_Ven") Then objInfoData.Desconto_Ven = Desconto_Ven
            If Not IsColumnNull("User_Ven") Then objInfoData.User_Ven = User_Ven
            If Not IsColumnNull("IntExt_Ven") Then objInfoData.IntExt_Ven = IntExt_Ven
            ' Data_Ven is one of the guarded DateTime columns. DataBaseResiduo_Ven,
            ' DataCessao_Ven, DataCancel_Ven, DataIniContrato_Ven, DataFimContrato_Ven,
            ' DataFianca_ven and DataVencSegIncendio_ven follow the same pattern.
            If Not IsColumnNull("Data_Ven") Then objInfoData.Data_Ven = Data_Ven
            If Not IsColumnNull("Status_Ven") Then objInfoData.Status_Ven = Status_Ven
            If Not IsColumnNull("UserStatus_Ven") Then objInfoData.UserStatus_Ven = UserStatus_Ven
            If Not IsColumnNull("Acrescimo_Ven") Then objInfoData.Acrescimo_Ven = Acrescimo_Ven
            If Not IsColumnNull("PlanoIndexador_Ven") Then objInfoData.PlanoIndexador_Ven = PlanoIndexador_Ven
            If Not IsColumnNull("JurContrato_ven") Then objInfoData.JurContrato_ven = JurContrato_ven
            If Not IsColumnNull("Adiantamento_ven") Then objInfoData.Adiantamento_ven = Adiantamento_ven
            If Not IsColumnNull("StatusEscritura_Ven") Then objInfoData.StatusEscritura_Ven = StatusEscritura_Ven
            If Not IsColumnNull("StatusCobranca_Ven") Then objInfoData.StatusCobranca_Ven = StatusCobranca_Ven
            If Not IsColumnNull("VlrCorretagem_Ven") Then objInfoData.VlrCorretagem_Ven = VlrCorretagem_Ven
            If Not IsColumnNull("VlrLiberarCorretor_Ven") Then objInfoData.VlrLiberarCorretor_Ven = VlrLiberarCorretor_Ven
            If Not IsColumnNull("ReajusteAnual_Ven") Then objInfoData.ReajusteAnual_Ven = ReajusteAnual_Ven
            If Not IsColumnNull("GerarResiduo_Ven") Then objInfoData.GerarResiduo_Ven = GerarResiduo_Ven
            ' CarenciaAtraso_Ven and RetroagirIdx_Ven are read with no null test, unlike the
            ' guarded lines around them. For a NULL column the result holds whatever the typed
            ' property yields for that case, not the VendasInfo default.
            objInfoData.CarenciaAtraso_Ven = CarenciaAtraso_Ven
            objInfoData.RetroagirIdx_Ven = RetroagirIdx_Ven
            If Not IsColumnNull("DataBaseResiduo_Ven") Then objInfoData.DataBaseResiduo_Ven = DataBaseResiduo_Ven
            ' CorrecaoAtr_Ven and CorrecaoProRata_Ven are likewise copied unconditionally. Adding
            ' or removing a guard here changes what a caller sees for NULL columns.
            objInfoData.CorrecaoAtr_Ven = CorrecaoAtr_Ven
            objInfoData.CorrecaoProRata_Ven = CorrecaoProRata_Ven
            If Not IsColumnNull("Anexos_ven") Then objInfoData.Anexos_ven = Anexos_ven
            If Not IsColumnNull("DataCessao_Ven") Then objInfoData.DataCessao_Ven = DataCessao_Ven
            If Not IsColumnNull("DataCancel_Ven") Then objInfoData.DataCancel_Ven = DataCancel_Ven
            If Not IsColumnNull("CodDvg_Ven") Then objInfoData.CodDvg_Ven = CodDvg_Ven
            If Not IsColumnNull("NumFin_Ven") Then objInfoData.NumFin_Ven = NumFin_Ven
            ' From here to ValProvisaoLongo_Ven, every column is copied with no null test.
            objInfoData.AniversarioContr_Ven = AniversarioContr_Ven
            objInfoData.CobrarTaxaBol_Ven = CobrarTaxaBol_Ven
            ' DataCad_Ven is the one date column in this method copied without a guard. Every
            ' other date column goes through IsColumnNull first.
            objInfoData.DataCad_Ven = DataCad_Ven
            objInfoData.AlmoxCentral_Ven = AlmoxCentral_Ven
            objInfoData.ObraFiscal_Ven = ObraFiscal_Ven
            objInfoData.TipoVenda_Ven = TipoVenda_Ven
            objInfoData.DiaRepasse_Ven = DiaRepasse_Ven
            ' The two ValProvisao values are read unconditionally, while the CapProvisao text
            ' columns on the next lines are guarded. The numeric and text halves of each provision
            ' pair are therefore treated differently when NULL.
            objInfoData.ValProvisaoCurto_Ven = ValProvisaoCurto_Ven
            objInfoData.ValProvisaoLongo_Ven = ValProvisaoLongo_Ven
            If Not IsColumnNull("CapProvisaoCurto_Ven") Then objInfoData.CapProvisaoCurto_Ven = CapProvisaoCurto_Ven
            If Not IsColumnNull("CapProvisaoLongo_Ven") Then objInfoData.CapProvisaoLongo_Ven = CapProvisaoLongo_Ven
            ' These three columns are copied without a null test, between guarded neighbours.
            objInfoData.CarenciaAtrasoCorrecao_ven = CarenciaAtrasoCorrecao_ven
            objInfoData.AntecipaCorrecao_ven = AntecipaCorrecao_ven
            objInfoData.CobrarJurosRecPosChave_ven = CobrarJurosRecPosChave_ven
            If Not IsColumnNull("DataIniContrato_Ven") Then objInfoData.DataIniContrato_Ven = DataIniContrato_Ven
            If Not IsColumnNull("DataFimContrato_Ven") Then objInfoData.DataFimContrato_Ven = DataFimContrato_Ven
            ' TipoFianca_ven is read unconditionally, while the fianca texts, date and value that
            ' follow are each guarded.
            objInfoData.TipoFianca_ven = TipoFianca_ven
            If Not IsColumnNull("Txt1Fianca_ven") Then objInfoData.Txt1Fianca_ven = Txt1Fianca_ven
            If Not IsColumnNull("Txt2Fianca_ven") Then objInfoData.Txt2Fianca_ven = Txt2Fianca_ven
            If Not IsColumnNull("Txt3Fianca_ven") Then objInfoData.Txt3Fianca_ven = Txt3Fianca_ven
            If Not IsColumnNull("DataFianca_ven") Then objInfoData.DataFianca_ven = DataFianca_ven
            If Not IsColumnNull("ValFianca_ven") Then objInfoData.ValFianca_ven = ValFianca_ven
            If Not IsColumnNull("NomeSegIncendio_ven") Then objInfoData.NomeSegIncendio_ven = NomeSegIncendio_ven
            If Not IsColumnNull("ApoliceSegIncendio_ven") Then objInfoData.ApoliceSegIncendio_ven = ApoliceSegIncendio_ven
            If Not IsColumnNull("ValSegIncendio_ven") Then objInfoData.ValSegIncendio_ven = ValSegIncendio_ven
            If Not IsColumnNull("DataVencSegIncendio_ven") Then objInfoData.DataVencSegIncendio_ven = DataVencSegIncendio_ven
            ' The two Bit columns and ValDescontoImposto_ven are copied without a null test, so
            ' what the Bit properties return for a NULL column goes straight into the result.
            objInfoData.MultaFracionada_ven = MultaFracionada_ven
            objInfoData.AntecipaJurosLinear_ven = AntecipaJurosLinear_ven
            objInfoData.ValDescontoImposto_ven = ValDescontoImposto_ven
            If Not IsColumnNull("PeriodoMesReajuste_ven") Then objInfoData.PeriodoMesReajuste_ven = PeriodoMesReajuste_ven
            If Not IsColumnNull("HistLanc_ven") Then objInfoData.HistLanc_ven = HistLanc_ven
            If Not IsColumnNull("HistLancRec_ven") Then objInfoData.HistLancRec_ven = HistLancRec_ven
            ' The column name in each IsColumnNull string here must match the database column
            ' exactly. A wrong spelling makes the guard test a different column, or a column that
            ' is absent, depending on how IsColumnNull handles unknown names.
            If Not IsColumnNull("HistLancJurosCorrecao_ven") Then objInfoData.HistLancJurosCorrecao_ven = HistLancJurosCorrecao_ven
            ' ZerarCorrecaoNegativa_ven through CorrecaoAtrasoPerson_ven are copied
            ' unconditionally. ContratoCEF_ven on the next line is guarded.
            objInfoData.ZerarCorrecaoNegativa_ven = ZerarCorrecaoNegativa_ven
            objInfoData.JuroAtrasoMensal_ven = JuroAtrasoMensal_ven
            objInfoData.CorrecaoCrescente_ven = CorrecaoCrescente_ven
            objInfoData.SPEDPisCofins_ven = SPEDPisCofins_ven
            objInfoData.CorrecaoAtrasoPerson_ven = CorrecaoAtrasoPerson_ven
            If Not IsColumnNull("ContratoCEF_ven") Then objInfoData.ContratoCEF_ven = ContratoCEF_ven
            ' Atividade_ven and the four ValProvisao Baixa and Cessao values are copied without a
            ' null test. The matching CapProvisao Baixa texts and HistLancBaixaProvisao_ven after
            ' them are guarded.
            objInfoData.Atividade_ven = Atividade_ven
            objInfoData.ValProvisaoCurtoBaixa_ven = ValProvisaoCurtoBaixa_ven
            objInfoData.ValProvisaoLongoBaixa_ven = ValProvisaoLongoBaixa_ven
            objInfoData.ValProvisaoCurtoCessao_ven = ValProvisaoCurtoCessao_ven
            objInfoData.ValProvisaoLongoCessao_ven = ValProvisaoLongoCessao_ven
            If Not IsColumnNull("CapProvisaoCurtoBaixa_ven") Then objInfoData.CapProvisaoCurtoBaixa_ven = CapProvisaoCurtoBaixa_ven
            If Not IsColumnNull("CapProvisaoLongoBaixa_ven") Then objInfoData.CapProvisaoLongoBaixa_ven = CapProvisaoLongoBaixa_ven
            If Not IsColumnNull("HistLancBaixaProvisao_ven") Then objInfoData.HistLancBaixaProvisao_ven = HistLancBaixaProvisao_ven
            ' Validador_ven through RET_ven form an unguarded run, so their values reach the
            ' result whatever the row holds.
            objInfoData.Validador_ven = Validador_ven
            objInfoData.JurosAnual_ven = JurosAnual_ven
            objInfoData.PeriodoMesJuros_ven = PeriodoMesJuros_ven
            objInfoData.ValPrestServico_ven = ValPrestServico_ven
            objInfoData.AnteciparCorrecaoProxPer_ven = AnteciparCorrecaoProxPer_ven
            objInfoData.RET_ven = RET_ven
            ' NumRet_ven and NumCsf_ven are guarded, while RET_ven just above is not.
            If Not IsColumnNull("NumRet_ven") Then objInfoData.NumRet_ven = NumRet_ven
            If Not IsColumnNull("NumCsf_ven") Then objInfoData.NumCsf_ven = NumCsf_ven
            ' UtilizarDescUltimaParc_ven is the last column copied, and it is read without a null
            ' test.
            objInfoData.UtilizarDescUltimaParc_ven = UtilizarDescUltimaParc_ven
        End If

        ' The result is the object created at the top of the method, filled or not, so the return
        ' value is never Nothing.
        Return objInfoData

    End Function

End Class
