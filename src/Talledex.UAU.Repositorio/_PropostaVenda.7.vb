' Copies the current row of a recordset over the [Proposta_Venda] table into a PropostaVendaInfo,
' and builds ADODB parameters named after that table's columns. GetInfoData first checks
' DefaultView for a current row. It then reads each value through the class's own column
' properties, testing the nullable ones with IsColumnNull so that a null leaves the info member as
' first created. The nested Parameters class keeps no state: each shared property passes a name, a
' type and a size to UAUADODBUtil.CriaADODBAParameter on every read. The caller must position
' DefaultView on the wanted row before calling GetInfoData, while Parameters can be used without
' any instance.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

#Region "Initialize Data"

#Region "GetInfoData"

    ''' <summary>
    ''' Retorna um objeto do tipo <see cref="PropostaVendaInfo"/> com os dados da tabela: [Proposta_Venda]
    ''' </summary>
    ''' <returns>Objeto <see cref="Talledex.UAU.Repositorio.PropostaVendaInfo"/></returns>
    ''' <remarks>Retorna um objeto do tipo <see cref="Talledex.UAU.Repositorio.PropostaVendaInfo"/> com os dados da tabela: [Proposta_Venda]
    ''' </remarks>
    Public Function GetInfoData() As PropostaVendaInfo
        ' The object is created before the row test so that the no-row case still returns an
        ' object. No branch builds a second instance, so the caller always receives this one
        ' object, filled or not.
        Dim myEntityInfo As New PropostaVendaInfo
        ' EOF or BOF is true when the recordset has no current row. In that case no field is
        ' read, and the caller gets a PropostaVendaInfo holding only the values a new instance
        ' starts with. Otherwise the fields are read from the current row.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The columns from here to DataCad_pven are copied with no IsColumnNull check, so the
            ' code treats them as columns that always hold a value. Moving a column between this
            ' unguarded form and the guarded form below changes what the info member holds when
            ' that column is null.
            myEntityInfo.NumProp_pven = Me.NumProp_pven
            myEntityInfo.Empresa_pven = Me.Empresa_pven
            myEntityInfo.Obra_pven = Me.Obra_pven
            myEntityInfo.NumPptCliente_pven = Me.NumPptCliente_pven
            myEntityInfo.CodPesVendedor_pven = Me.CodPesVendedor_pven
            myEntityInfo.ValorTot_pven = Me.ValorTot_pven
            myEntityInfo.Juros_pven = Me.Juros_pven
            myEntityInfo.Multa_pven = Me.Multa_pven
            myEntityInfo.Desconto_pven = Me.Desconto_pven
            myEntityInfo.Acrescimo_pven = Me.Acrescimo_pven
            myEntityInfo.Periodo_pven = Me.Periodo_pven
            myEntityInfo.UsrCad_pven = Me.UsrCad_pven
            myEntityInfo.DataCad_pven = Me.DataCad_pven
            ' For a nullable column, the info member is assigned only when the column holds a
            ' value. On null it keeps the value a new PropostaVendaInfo starts with, so a caller
            ' cannot tell a null column from that starting value by looking at the member alone.
            If Not MyBase.IsColumnNull("UsrAprov_pven") Then
                myEntityInfo.UsrAprov_pven = Me.UsrAprov_pven
            End If
            ' Approval, cancellation and confirmation each split into a user column and a date
            ' column, and every one is tested on its own. The info object can therefore end up
            ' with a user filled in and the matching date at its starting value, or the reverse,
            ' exactly as the row has them.
            If Not MyBase.IsColumnNull("DataAprov_pven") Then
                myEntityInfo.DataAprov_pven = Me.DataAprov_pven
            End If
            If Not MyBase.IsColumnNull("UsrCancel_pven") Then
                myEntityInfo.UsrCancel_pven = Me.UsrCancel_pven
            End If
            If Not MyBase.IsColumnNull("DataCancel_pven") Then
                myEntityInfo.DataCancel_pven = Me.DataCancel_pven
            End If
            If Not MyBase.IsColumnNull("UsrConf_pven") Then
                myEntityInfo.UsrConf_pven = Me.UsrConf_pven
            End If
            If Not MyBase.IsColumnNull("DataConf_pven") Then
                myEntityInfo.DataConf_pven = Me.DataConf_pven
            End If
            ' The status flags and the settings down to TipoVenda_pven are read unconditionally,
            ' even though they sit between guarded columns. The order of these assignments does
            ' not affect the result, since each line writes a different member and reads only the
            ' current row.
            myEntityInfo.StatusAprov_pven = Me.StatusAprov_pven
            myEntityInfo.Status_pven = Me.Status_pven
            myEntityInfo.PlanoIndexador_pven = Me.PlanoIndexador_pven
            myEntityInfo.JurContrato_pven = Me.JurContrato_pven
            myEntityInfo.Adiantamento_pven = Me.Adiantamento_pven
            myEntityInfo.ReajusteAnual_pven = Me.ReajusteAnual_pven
            myEntityInfo.GerarResiduo_pven = Me.GerarResiduo_pven
            myEntityInfo.CarenciaAtraso_pven = Me.CarenciaAtraso_pven
            myEntityInfo.RetroagirIdx_pven = Me.RetroagirIdx_pven
            myEntityInfo.DataBaseResiduo_pven = Me.DataBaseResiduo_pven
            myEntityInfo.CorrecaoAtr_pven = Me.CorrecaoAtr_pven
            myEntityInfo.CorrecaoProRata_pven = Me.CorrecaoProRata_pven
            myEntityInfo.CobrarTaxaBol_pven = Me.CobrarTaxaBol_pven
            myEntityInfo.ValProvisaoCurto_pven = Me.ValProvisaoCurto_pven
            myEntityInfo.ValProvisaoLongo_pven = Me.ValProvisaoLongo_pven
            myEntityInfo.CarenciaAtrasoCorrecao_pven = Me.CarenciaAtrasoCorrecao_pven
            myEntityInfo.AntecipaCorrecao_pven = Me.AntecipaCorrecao_pven
            myEntityInfo.CobrarJurosRecPosChave_pven = Me.CobrarJurosRecPosChave_pven
            myEntityInfo.TipoVenda_pven = Me.TipoVenda_pven
            ' CodDvg_pven, NumFin_pven, CodHrq_pven and NumComissao_pven are each guarded. A row
            ' missing any one of these codes still converts, leaving only that member at its
            ' starting value.
            If Not MyBase.IsColumnNull("CodDvg_pven") Then
                myEntityInfo.CodDvg_pven = Me.CodDvg_pven
            End If
            If Not MyBase.IsColumnNull("NumFin_pven") Then
                myEntityInfo.NumFin_pven = Me.NumFin_pven
            End If
            If Not MyBase.IsColumnNull("CodHrq_pven") Then
                myEntityInfo.CodHrq_pven = Me.CodHrq_pven
            End If
            If Not MyBase.IsColumnNull("NumComissao_pven") Then
                myEntityInfo.NumComissao_pven = Me.NumComissao_pven
            End If
            ' The string passed to IsColumnNull names the column by hand and is separate from the
            ' property read on the next line. Renaming a column therefore means changing both the
            ' string and the property, here and in every other guarded pair.
            If Not MyBase.IsColumnNull("Obs_pven") Then
                myEntityInfo.Obs_pven = Me.Obs_pven
            End If
            ' MultaFracionada_pven and AntecipaJurosLinear_pven, which the Parameters class sends
            ' as Bit, are copied without a null test.
            myEntityInfo.MultaFracionada_pven = Me.MultaFracionada_pven
            myEntityInfo.AntecipaJurosLinear_pven = Me.AntecipaJurosLinear_pven
            ' Only PeriodoMesReajuste_pven is guarded here; PeriodoMesJuros_pven a few lines down
            ' is read directly, so the two month periods differ in how a null would be handled.
            If Not MyBase.IsColumnNull("PeriodoMesReajuste_pven") Then
                myEntityInfo.PeriodoMesReajuste_pven = Me.PeriodoMesReajuste_pven
            End If
            ' DataProposta_pven is copied unconditionally, unlike the approval, cancellation and
            ' confirmation dates above, which are all guarded.
            myEntityInfo.DataProposta_pven = Me.DataProposta_pven
            myEntityInfo.ZerarCorrecaoNegativa_pven = Me.ZerarCorrecaoNegativa_pven
            myEntityInfo.JuroAtrasoMensal_pven = Me.JuroAtrasoMensal_pven
            myEntityInfo.CorrecaoCrescente_pven = Me.CorrecaoCrescente_pven
            myEntityInfo.CorrecaoAtrasoPerson_pven = Me.CorrecaoAtrasoPerson_pven
            myEntityInfo.JurosAnual_pven = Me.JurosAnual_pven
            myEntityInfo.PeriodoMesJuros_pven = Me.PeriodoMesJuros_pven
            myEntityInfo.AnteciparCorrecaoProxPer_pven = Me.AnteciparCorrecaoProxPer_pven
            ' Anexos_pven and PorcOportunidade_pven are guarded, while AteHabiteSe_pven and
            ' RET_pven after them are not.
            If Not MyBase.IsColumnNull("Anexos_pven") Then
                myEntityInfo.Anexos_pven = Me.Anexos_pven
            End If
            If Not MyBase.IsColumnNull("PorcOportunidade_pven") Then
                myEntityInfo.PorcOportunidade_pven = Me.PorcOportunidade_pven
            End If
            myEntityInfo.AteHabiteSe_pven = Me.AteHabiteSe_pven
            myEntityInfo.RET_pven = Me.RET_pven
            ' RET_pven above is read unconditionally, while NumRet_pven is guarded, so the info
            ' object can hold the flag with NumRet_pven still at its starting value.
            If Not MyBase.IsColumnNull("NumRet_pven") Then
                myEntityInfo.NumRet_pven = Me.NumRet_pven
            End If
            If Not MyBase.IsColumnNull("NumCsf_pven") Then
                myEntityInfo.NumCsf_pven = Me.NumCsf_pven
            End If
            ' The contract start and end dates are tested separately. A row with only a start date
            ' yields an info object whose end date keeps its starting value, so code comparing the
            ' two must allow for that.
            If Not MyBase.IsColumnNull("DataIniContrato_pven") Then
                myEntityInfo.DataIniContrato_pven = Me.DataIniContrato_pven
            End If
            If Not MyBase.IsColumnNull("DataFimContrato_pven") Then
                myEntityInfo.DataFimContrato_pven = Me.DataFimContrato_pven
            End If
            ' TipoFianca_pven is always copied, while each of the guarantee texts, date and value
            ' that follow is guarded. A guarantee type can therefore arrive with any mix of those
            ' details left at their starting values.
            myEntityInfo.TipoFianca_pven = Me.TipoFianca_pven
            If Not MyBase.IsColumnNull("Txt1Fianca_pven") Then
                myEntityInfo.Txt1Fianca_pven = Me.Txt1Fianca_pven
            End If
            If Not MyBase.IsColumnNull("Txt2Fianca_pven") Then
                myEntityInfo.Txt2Fianca_pven = Me.Txt2Fianca_pven
            End If
            If Not MyBase.IsColumnNull("Txt3Fianca_pven") Then
                myEntityInfo.Txt3Fianca_pven = Me.Txt3Fianca_pven
            End If
            If Not MyBase.IsColumnNull("DataFianca_pven") Then
                myEntityInfo.DataFianca_pven = Me.DataFianca_pven
            End If
            If Not MyBase.IsColumnNull("ValFianca_pven") Then
                myEntityInfo.ValFianca_pven = Me.ValFianca_pven
            End If
            ' The fire insurance name, policy, value and due date are guarded independently, in
            ' four separate tests that share no condition.
            If Not MyBase.IsColumnNull("NomeSegIncendio_pven") Then
                myEntityInfo.NomeSegIncendio_pven = Me.NomeSegIncendio_pven
            End If
            If Not MyBase.IsColumnNull("ApoliceSegIncendio_pven") Then
                myEntityInfo.ApoliceSegIncendio_pven = Me.ApoliceSegIncendio_pven
            End If
            If Not MyBase.IsColumnNull("ValSegIncendio_pven") Then
                myEntityInfo.ValSegIncendio_pven = Me.ValSegIncendio_pven
            End If
            If Not MyBase.IsColumnNull("DataVencSegIncendio_pven") Then
                myEntityInfo.DataVencSegIncendio_pven = Me.DataVencSegIncendio_pven
            End If
            If Not MyBase.IsColumnNull("ContratoCEF_pven") Then
                myEntityInfo.ContratoCEF_pven = Me.ContratoCEF_pven
            End If
            ' Each of the three history texts is guarded on its own; in Parameters they share one
            ' VarChar length of 500.
            If Not MyBase.IsColumnNull("HistLanc_pven") Then
                myEntityInfo.HistLanc_pven = Me.HistLanc_pven
            End If
            If Not MyBase.IsColumnNull("HistLancRec_pven") Then
                myEntityInfo.HistLancRec_pven = Me.HistLancRec_pven
            End If
            If Not MyBase.IsColumnNull("HistLancJurosCorrecao_pven") Then
                myEntityInfo.HistLancJurosCorrecao_pven = Me.HistLancJurosCorrecao_pven
            End If
            ' From SPEDPisCofins_pven through CobrarTaxaAdm_pven the columns are copied with no
            ' null test.
            myEntityInfo.SPEDPisCofins_pven = Me.SPEDPisCofins_pven
            myEntityInfo.Atividade_pven = Me.Atividade_pven
            myEntityInfo.DiaRepasse_pven = Me.DiaRepasse_pven
            myEntityInfo.CobrarImposto_pven = Me.CobrarImposto_pven
            myEntityInfo.CobrarTaxaAdm_pven = Me.CobrarTaxaAdm_pven
            ' NumPcb_pven is guarded on its own, between two runs of unguarded columns.
            If Not MyBase.IsColumnNull("NumPcb_pven") Then
                myEntityInfo.NumPcb_pven = Me.NumPcb_pven
            End If
            myEntityInfo.UtilizarDescUltimaParc_pven = Me.UtilizarDescUltimaParc_pven
            ' Every column from TipoContrato_pven through AplicacaoJuros_pven is guarded, a run of
            ' six consecutive tests.
            If Not MyBase.IsColumnNull("TipoContrato_pven") Then
                myEntityInfo.TipoContrato_pven = Me.TipoContrato_pven
            End If
            If Not MyBase.IsColumnNull("MetodoAmortizacao_pven") Then
                myEntityInfo.MetodoAmortizacao_pven = Me.MetodoAmortizacao_pven
            End If
            If Not MyBase.IsColumnNull("IndicPrecoPreObra_pven") Then
                myEntityInfo.IndicPrecoPreObra_pven = Me.IndicPrecoPreObra_pven
            End If
            If Not MyBase.IsColumnNull("IndicePrecoPosObra_pven") Then
                myEntityInfo.IndicePrecoPosObra_pven = Me.IndicePrecoPosObra_pven
            End If
            If Not MyBase.IsColumnNull("JurosAnualPercent_pven") Then
                myEntityInfo.JurosAnualPercent_pven = Me.JurosAnualPercent_pven
            End If
            If Not MyBase.IsColumnNull("AplicacaoJuros_pven") Then
                myEntityInfo.AplicacaoJuros_pven = Me.AplicacaoJuros_pven
            End If
            ' TermoReserva_pven is the last column read, and it is unguarded. Any column added to
            ' this copy must go inside this If block to stay untouched when there is no current
            ' row.
            myEntityInfo.TermoReserva_pven = Me.TermoReserva_pven
        End If
        ' The result is created by New at the top and is never replaced, so this function never
        ' returns Nothing, not even when there is no current row.
        Return myEntityInfo
    End Function

#End Region ' GetInfoData

#Region "Parameters"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of the type information the assembly exposes
    ''' to COM. The class has no fields, only shared read-only properties. Those properties cover
    ''' the columns GetInfoData reads from NumProp_pven through SPEDPisCofins_pven, in the same
    ''' order.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' Each property is a Get with no backing field, so every read calls CriaADODBAParameter
        ''' again. Reading it twice makes two calls, and whether they yield one object or two is up
        ''' to that factory. Each parameter name is the column name with an "@" prefix.
        ''' </summary>
        Public Shared ReadOnly Property NumProp_pven() As UAUADODB.Parameter
            Get
                ' Every fixed-size SqlDbType in this class (Int, SmallInt, TinyInt, Bit and
                ' DateTime) passes 0 as its size; only VarChar and NText pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pven() As UAUADODB.Parameter
            Get
                ' Empresa_pven is SmallInt while NumProp_pven is Int, so the two take different
                ' widths: SmallInt holds -32768 to 32767, while Int reaches 2147483647.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pven() As UAUADODB.Parameter
            Get
                ' Obra_pven passes 5 as its VarChar size, the smallest text length in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pven", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumPptCliente_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPptCliente_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesVendedor_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesVendedor_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTot_pven() As UAUADODB.Parameter
            Get
                ' From here some columns use UAUADODB.DataTypeEnum.adDouble instead of SqlDbType,
                ' and they pass two numbers after the type rather than one; most of them pass 18
                ' and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Juros_pven() As UAUADODB.Parameter
            Get
                ' Juros_pven passes 18 and 15 instead of 18 and 6, making it the only double here
                ' with that second number.
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_pven", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Multa_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Multa_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Desconto_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desconto_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Acrescimo_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acrescimo_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Periodo_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Periodo_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pven() As UAUADODB.Parameter
            Get
                ' The four user columns UsrCad_pven, UsrAprov_pven, UsrCancel_pven and
                ' UsrConf_pven all pass VarChar with size 8, so they stay alike if one is changed.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pven", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pven() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass size 0, like the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprov_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_pven", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAprov_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCancel_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCancel_pven", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCancel_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrConf_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrConf_pven", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataConf_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConf_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusAprov_pven() As UAUADODB.Parameter
            Get
                ' The status and option columns from here use TinyInt, which in SQL Server holds 0
                ' to 255, while several flag columns further down use Bit instead.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusAprov_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PlanoIndexador_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlanoIndexador_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurContrato_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurContrato_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Adiantamento_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adiantamento_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReajusteAnual_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReajusteAnual_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarResiduo_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarResiduo_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_pven() As UAUADODB.Parameter
            Get
                ' CarenciaAtraso_pven and RetroagirIdx_pven are SmallInt, so they accept negative
                ' values too, unlike the TinyInt columns around them.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RetroagirIdx_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaseResiduo_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaseResiduo_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtr_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoProRata_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoProRata_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTaxaBol_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaBol_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoCurto_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoLongo_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaCorrecao_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaCorrecao_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosRecPosChave_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosRecPosChave_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoVenda_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoVenda_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDvg_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumFin_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFin_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodHrq_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodHrq_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumComissao_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumComissao_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_pven() As UAUADODB.Parameter
            Get
                ' Obs_pven passes NText with size 1073741823, which is 2^30 - 1, the largest
                ' character count SQL Server allows for ntext.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_pven", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property MultaFracionada_pven() As UAUADODB.Parameter
            Get
                ' The Bit parameters, first used here, carry a single 0 or 1 value and pass size
                ' 0.
                Return UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaJurosLinear_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesReajuste_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataProposta_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataProposta_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ZerarCorrecaoNegativa_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ZerarCorrecaoNegativa_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JuroAtrasoMensal_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JuroAtrasoMensal_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoCrescente_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoCrescente_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtrasoPerson_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtrasoPerson_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosAnual_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurosAnual_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesJuros_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesJuros_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AnteciparCorrecaoProxPer_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AnteciparCorrecaoProxPer_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcOportunidade_pven() As UAUADODB.Parameter
            Get
                ' PorcOportunidade_pven passes 5 and 2 after adDouble, smaller numbers than the 18
                ' and 6 used by most of the other doubles.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcOportunidade_pven", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        Public Shared ReadOnly Property AteHabiteSe_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AteHabiteSe_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RET_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RET_pven", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRet_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRet_pven", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCsf_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_pven", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniContrato_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniContrato_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFimContrato_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimContrato_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoFianca_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFianca_pven", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Txt1Fianca_pven() As UAUADODB.Parameter
            Get
                ' Each of the three guarantee text parameters passes VarChar 150, the same length
                ' as NomeSegIncendio_pven.
                Return UAUADODBUtil.CriaADODBAParameter("@Txt1Fianca_pven", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt2Fianca_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt2Fianca_pven", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt3Fianca_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt3Fianca_pven", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataFianca_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFianca_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValFianca_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFianca_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NomeSegIncendio_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeSegIncendio_pven", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property ApoliceSegIncendio_pven() As UAUADODB.Parameter
            Get
                ' ApoliceSegIncendio_pven passes 50 and ContratoCEF_pven below passes 20, the two
                ' mid-sized text lengths in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ApoliceSegIncendio_pven", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ValSegIncendio_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSegIncendio_pven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataVencSegIncendio_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencSegIncendio_pven", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoCEF_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoCEF_pven", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_pven() As UAUADODB.Parameter
            Get
                ' HistLanc_pven and its two sibling history columns pass 500, the largest VarChar
                ' length in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_pven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRec_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_pven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancJurosCorrecao_pven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancJurosCorrecao_pven", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property SPEDPisCofins_pven() As UAUADODB.Parameter
            Get
                ' SPEDPisCofins_pven closes the class and, like the other flag columns, passes Bit
                ' with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_pven", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region ' Parameters


#End Region

End Class
