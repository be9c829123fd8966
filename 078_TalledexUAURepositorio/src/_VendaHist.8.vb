Partial Public MustInherit Class _VendaHist
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Retorno dos Dados"	

	''' <summary>
	''' Copies the current row of DefaultView into a new VendaHistInfo, one property per column,
	''' with no other conversion. It never returns Nothing. With no current row, the result is a
	''' VendaHistInfo on which no property was assigned.
	''' </summary>
	Public Function GetInfoData() As VendaHistInfo
		' This is created before the row check so that the no-row path still has an object
		' to return.
		Dim myInfoData As New VendaHistInfo

		' The copy is skipped when BOF or EOF is true, which in ADO means the recordset has no
		' current row. If both flags are false, the current row's columns are read. DefaultView
		' is cast to RecordsetClass twice here, so any other object in DefaultView raises
		' InvalidCastException before a single field is copied.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The key fields and every other line without an IsColumnNull test are read
			' unconditionally. A null in any of these columns goes straight to the typed property.
			' If one of these columns becomes nullable, switch its line to the IsColumnNull form
			' used further down so the field is left unset instead.
			myInfoData.Empresa_vhist = Me.Empresa_vhist
			myInfoData.Obra_vhist = Me.Obra_vhist
			myInfoData.NumVend_vhist = Me.NumVend_vhist
			myInfoData.Num_vhist = Me.Num_vhist
			myInfoData.UsrCad_vhist = Me.UsrCad_vhist
			myInfoData.DataCad_vhist = Me.DataCad_vhist
			myInfoData.TipoMnt_vhist = Me.TipoMnt_vhist
			' From here on, a null column is never read through its typed property. The matching
			' field of myInfoData is left unassigned and keeps the value VendaHistInfo gave it at
			' construction. SetColumnNull is called on this entity (Me), not on myInfoData, so the
			' returned object is untouched in the null case.
			If Me.IsColumnNull("NumNovaVend_vhist") Then Me.SetColumnNull("NumNovaVend_vhist") Else myInfoData.NumNovaVend_vhist = Me.NumNovaVend_vhist
			If Me.IsColumnNull("Juros_vhist") Then Me.SetColumnNull("Juros_vhist") Else myInfoData.Juros_vhist = Me.Juros_vhist
			If Me.IsColumnNull("Multa_vhist") Then Me.SetColumnNull("Multa_vhist") Else myInfoData.Multa_vhist = Me.Multa_vhist
			' This line has no null test, unlike its neighbours, so a null in this column reaches
			' the typed property directly.
			myInfoData.CarenciaAtraso_vhist = Me.CarenciaAtraso_vhist
			myInfoData.RetroagirIdx_vhist = Me.RetroagirIdx_vhist
			If Me.IsColumnNull("DataBaseResiduo_vhist") Then Me.SetColumnNull("DataBaseResiduo_vhist") Else myInfoData.DataBaseResiduo_vhist = Me.DataBaseResiduo_vhist
			If Me.IsColumnNull("JurContrato_vhist") Then Me.SetColumnNull("JurContrato_vhist") Else myInfoData.JurContrato_vhist = Me.JurContrato_vhist
			If Me.IsColumnNull("GerarResiduo_vhist") Then Me.SetColumnNull("GerarResiduo_vhist") Else myInfoData.GerarResiduo_vhist = Me.GerarResiduo_vhist
			If Me.IsColumnNull("ReajusteAnual_vhist") Then Me.SetColumnNull("ReajusteAnual_vhist") Else myInfoData.ReajusteAnual_vhist = Me.ReajusteAnual_vhist
			myInfoData.CorrecaoProRata_vhist = Me.CorrecaoProRata_vhist
			myInfoData.CorrecaoAtr_vhist = Me.CorrecaoAtr_vhist
			myInfoData.AniversarioContr_vhist = Me.AniversarioContr_vhist
			If Me.IsColumnNull("PlanoIndexador_vhist") Then Me.SetColumnNull("PlanoIndexador_vhist") Else myInfoData.PlanoIndexador_vhist = Me.PlanoIndexador_vhist
			myInfoData.CarenciaAtrasoCorrecao_vhist = Me.CarenciaAtrasoCorrecao_vhist
			myInfoData.AntecipaCorrecao_vhist = Me.AntecipaCorrecao_vhist
			myInfoData.CobrarJurosRecPosChave_vhist = Me.CobrarJurosRecPosChave_vhist
			myInfoData.DataMnt_vhist = Me.DataMnt_vhist
			myInfoData.ObraFiscal_vhist = Me.ObraFiscal_vhist
			myInfoData.MultaFracionada_vhist = Me.MultaFracionada_vhist
			myInfoData.AntecipaJurosLinear_vhist = Me.AntecipaJurosLinear_vhist
			If Me.IsColumnNull("PeriodoMesReajuste_vhist") Then Me.SetColumnNull("PeriodoMesReajuste_vhist") Else myInfoData.PeriodoMesReajuste_vhist = Me.PeriodoMesReajuste_vhist
			If Me.IsColumnNull("Contrato_vhist") Then Me.SetColumnNull("Contrato_vhist") Else myInfoData.Contrato_vhist = Me.Contrato_vhist
			If Me.IsColumnNull("Vendedor_vhist") Then Me.SetColumnNull("Vendedor_vhist") Else myInfoData.Vendedor_vhist = Me.Vendedor_vhist
			If Me.IsColumnNull("Cliente_vhist") Then Me.SetColumnNull("Cliente_vhist") Else myInfoData.Cliente_vhist = Me.Cliente_vhist
			If Me.IsColumnNull("ValorTot_vhist") Then Me.SetColumnNull("ValorTot_vhist") Else myInfoData.ValorTot_vhist = Me.ValorTot_vhist
			If Me.IsColumnNull("ValDesconto_vhist") Then Me.SetColumnNull("ValDesconto_vhist") Else myInfoData.ValDesconto_vhist = Me.ValDesconto_vhist
			If Me.IsColumnNull("UsrCadVen_vhist") Then Me.SetColumnNull("UsrCadVen_vhist") Else myInfoData.UsrCadVen_vhist = Me.UsrCadVen_vhist
			If Me.IsColumnNull("UsrStatus_vhist") Then Me.SetColumnNull("UsrStatus_vhist") Else myInfoData.UsrStatus_vhist = Me.UsrStatus_vhist
			If Me.IsColumnNull("IntExt_vhist") Then Me.SetColumnNull("IntExt_vhist") Else myInfoData.IntExt_vhist = Me.IntExt_vhist
			If Me.IsColumnNull("DataVen_vhist") Then Me.SetColumnNull("DataVen_vhist") Else myInfoData.DataVen_vhist = Me.DataVen_vhist
			If Me.IsColumnNull("StatusVen_vhist") Then Me.SetColumnNull("StatusVen_vhist") Else myInfoData.StatusVen_vhist = Me.StatusVen_vhist
			If Me.IsColumnNull("ValAcrescimo_vhist") Then Me.SetColumnNull("ValAcrescimo_vhist") Else myInfoData.ValAcrescimo_vhist = Me.ValAcrescimo_vhist
			If Me.IsColumnNull("Adiantamento_vhist") Then Me.SetColumnNull("Adiantamento_vhist") Else myInfoData.Adiantamento_vhist = Me.Adiantamento_vhist
			If Me.IsColumnNull("StatusEscritura_vhist") Then Me.SetColumnNull("StatusEscritura_vhist") Else myInfoData.StatusEscritura_vhist = Me.StatusEscritura_vhist
			If Me.IsColumnNull("StatusCobranca_vhist") Then Me.SetColumnNull("StatusCobranca_vhist") Else myInfoData.StatusCobranca_vhist = Me.StatusCobranca_vhist
			If Me.IsColumnNull("ValCorretagem_vhist") Then Me.SetColumnNull("ValCorretagem_vhist") Else myInfoData.ValCorretagem_vhist = Me.ValCorretagem_vhist
			If Me.IsColumnNull("ValLiberarCorretor_vhist") Then Me.SetColumnNull("ValLiberarCorretor_vhist") Else myInfoData.ValLiberarCorretor_vhist = Me.ValLiberarCorretor_vhist
			If Me.IsColumnNull("Anexos_vhist") Then Me.SetColumnNull("Anexos_vhist") Else myInfoData.Anexos_vhist = Me.Anexos_vhist
			If Me.IsColumnNull("DataCessao_vhist") Then Me.SetColumnNull("DataCessao_vhist") Else myInfoData.DataCessao_vhist = Me.DataCessao_vhist
			If Me.IsColumnNull("DataCancel_vhist") Then Me.SetColumnNull("DataCancel_vhist") Else myInfoData.DataCancel_vhist = Me.DataCancel_vhist
			If Me.IsColumnNull("CodDvg_vhist") Then Me.SetColumnNull("CodDvg_vhist") Else myInfoData.CodDvg_vhist = Me.CodDvg_vhist
			If Me.IsColumnNull("NumFin_vhist") Then Me.SetColumnNull("NumFin_vhist") Else myInfoData.NumFin_vhist = Me.NumFin_vhist
			' This block, up to ValProvisaoLongo, is copied without null tests.
			myInfoData.CobrarTaxaBol_vhist = Me.CobrarTaxaBol_vhist
			myInfoData.DataCadVen_vhist = Me.DataCadVen_vhist
			myInfoData.AlmoxCentral_vhist = Me.AlmoxCentral_vhist
			myInfoData.TipoVenda_vhist = Me.TipoVenda_vhist
			myInfoData.DiaRepasse_vhist = Me.DiaRepasse_vhist
			myInfoData.ValProvisaoCurto_vhist = Me.ValProvisaoCurto_vhist
			myInfoData.ValProvisaoLongo_vhist = Me.ValProvisaoLongo_vhist
			If Me.IsColumnNull("CapProvisaoCurto_vhist") Then Me.SetColumnNull("CapProvisaoCurto_vhist") Else myInfoData.CapProvisaoCurto_vhist = Me.CapProvisaoCurto_vhist
			If Me.IsColumnNull("CapProvisaoLongo_vhist") Then Me.SetColumnNull("CapProvisaoLongo_vhist") Else myInfoData.CapProvisaoLongo_vhist = Me.CapProvisaoLongo_vhist
			If Me.IsColumnNull("DataIniContrato_vhist") Then Me.SetColumnNull("DataIniContrato_vhist") Else myInfoData.DataIniContrato_vhist = Me.DataIniContrato_vhist
			If Me.IsColumnNull("DataFimContrato_vhist") Then Me.SetColumnNull("DataFimContrato_vhist") Else myInfoData.DataFimContrato_vhist = Me.DataFimContrato_vhist
			myInfoData.TipoFianca_vhist = Me.TipoFianca_vhist
			If Me.IsColumnNull("Txt1Fianca_vhist") Then Me.SetColumnNull("Txt1Fianca_vhist") Else myInfoData.Txt1Fianca_vhist = Me.Txt1Fianca_vhist
			If Me.IsColumnNull("Txt2Fianca_vhist") Then Me.SetColumnNull("Txt2Fianca_vhist") Else myInfoData.Txt2Fianca_vhist = Me.Txt2Fianca_vhist
			If Me.IsColumnNull("Txt3Fianca_vhist") Then Me.SetColumnNull("Txt3Fianca_vhist") Else myInfoData.Txt3Fianca_vhist = Me.Txt3Fianca_vhist
			If Me.IsColumnNull("DataFianca_vhist") Then Me.SetColumnNull("DataFianca_vhist") Else myInfoData.DataFianca_vhist = Me.DataFianca_vhist
			If Me.IsColumnNull("ValFianca_vhist") Then Me.SetColumnNull("ValFianca_vhist") Else myInfoData.ValFianca_vhist = Me.ValFianca_vhist
			If Me.IsColumnNull("NomeSegIncendio_vhist") Then Me.SetColumnNull("NomeSegIncendio_vhist") Else myInfoData.NomeSegIncendio_vhist = Me.NomeSegIncendio_vhist
			If Me.IsColumnNull("ApoliceSegIncendio_vhist") Then Me.SetColumnNull("ApoliceSegIncendio_vhist") Else myInfoData.ApoliceSegIncendio_vhist = Me.ApoliceSegIncendio_vhist
			If Me.IsColumnNull("ValSegIncendio_vhist") Then Me.SetColumnNull("ValSegIncendio_vhist") Else myInfoData.ValSegIncendio_vhist = Me.ValSegIncendio_vhist
			If Me.IsColumnNull("DataVencSegIncendio_vhist") Then Me.SetColumnNull("DataVencSegIncendio_vhist") Else myInfoData.DataVencSegIncendio_vhist = Me.DataVencSegIncendio_vhist
			myInfoData.ValDescontoImposto_vhist = Me.ValDescontoImposto_vhist
			If Me.IsColumnNull("DataAprovacao_vhist") Then Me.SetColumnNull("DataAprovacao_vhist") Else myInfoData.DataAprovacao_vhist = Me.DataAprovacao_vhist
			If Me.IsColumnNull("UsrAprovacao_vhist") Then Me.SetColumnNull("UsrAprovacao_vhist") Else myInfoData.UsrAprovacao_vhist = Me.UsrAprovacao_vhist
			If Me.IsColumnNull("HistLanc_vhist") Then Me.SetColumnNull("HistLanc_vhist") Else myInfoData.HistLanc_vhist = Me.HistLanc_vhist
			If Me.IsColumnNull("HistLancRec_vhist") Then Me.SetColumnNull("HistLancRec_vhist") Else myInfoData.HistLancRec_vhist = Me.HistLancRec_vhist
			If Me.IsColumnNull("HistLancJurosCorrecao_vhist") Then Me.SetColumnNull("HistLancJurosCorrecao_vhist") Else myInfoData.HistLancJurosCorrecao_vhist = Me.HistLancJurosCorrecao_vhist
			' These five flags are copied without null tests.
			myInfoData.ZerarCorrecaoNegativa_vhist = Me.ZerarCorrecaoNegativa_vhist
			myInfoData.JuroAtrasoMensal_vhist = Me.JuroAtrasoMensal_vhist
			myInfoData.CorrecaoCrescente_vhist = Me.CorrecaoCrescente_vhist
			myInfoData.SPEDPisCofins_vhist = Me.SPEDPisCofins_vhist
			myInfoData.CorrecaoAtrasoPerson_vhist = Me.CorrecaoAtrasoPerson_vhist
			If Me.IsColumnNull("ContratoCEF_vhist") Then Me.SetColumnNull("ContratoCEF_vhist") Else myInfoData.ContratoCEF_vhist = Me.ContratoCEF_vhist
			myInfoData.Atividade_vhist = Me.Atividade_vhist
			' The four provision values for Baixa and Cessao are unguarded, while their Cap
			' counterparts just below are guarded.
			myInfoData.ValProvisaoCurtoBaixa_vhist = Me.ValProvisaoCurtoBaixa_vhist
			myInfoData.ValProvisaoLongoBaixa_vhist = Me.ValProvisaoLongoBaixa_vhist
			myInfoData.ValProvisaoCurtoCessao_vhist = Me.ValProvisaoCurtoCessao_vhist
			myInfoData.ValProvisaoLongoCessao_vhist = Me.ValProvisaoLongoCessao_vhist
			If Me.IsColumnNull("CapProvisaoCurtoBaixa_vhist") Then Me.SetColumnNull("CapProvisaoCurtoBaixa_vhist") Else myInfoData.CapProvisaoCurtoBaixa_vhist = Me.CapProvisaoCurtoBaixa_vhist
			If Me.IsColumnNull("CapProvisaoLongoBaixa_vhist") Then Me.SetColumnNull("CapProvisaoLongoBaixa_vhist") Else myInfoData.CapProvisaoLongoBaixa_vhist = Me.CapProvisaoLongoBaixa_vhist
			If Me.IsColumnNull("HistLancBaixaProvisao_vhist") Then Me.SetColumnNull("HistLancBaixaProvisao_vhist") Else myInfoData.HistLancBaixaProvisao_vhist = Me.HistLancBaixaProvisao_vhist
			' These five lines have no null test.
			myInfoData.Validador_vhist = Me.Validador_vhist
			myInfoData.JurosAnual_vhist = Me.JurosAnual_vhist
			myInfoData.PeriodoMesJuros_vhist = Me.PeriodoMesJuros_vhist
			myInfoData.ValPrestServico_vhist = Me.ValPrestServico_vhist
			myInfoData.AnteciparCorrecaoProxPer_vhist = Me.AnteciparCorrecaoProxPer_vhist
			If Me.IsColumnNull("ValDescontoReneg_vhist") Then Me.SetColumnNull("ValDescontoReneg_vhist") Else myInfoData.ValDescontoReneg_vhist = Me.ValDescontoReneg_vhist
			If Me.IsColumnNull("ValAcrescimoReneg_vhist") Then Me.SetColumnNull("ValAcrescimoReneg_vhist") Else myInfoData.ValAcrescimoReneg_vhist = Me.ValAcrescimoReneg_vhist
			If Me.IsColumnNull("ValRenegociado_vhist") Then Me.SetColumnNull("ValRenegociado_vhist") Else myInfoData.ValRenegociado_vhist = Me.ValRenegociado_vhist
			If Me.IsColumnNull("PendenteValidarAlcada_vhist") Then Me.SetColumnNull("PendenteValidarAlcada_vhist") Else myInfoData.PendenteValidarAlcada_vhist = Me.PendenteValidarAlcada_vhist
			' RET_vhist is copied unconditionally, but NumRet_vhist on the next line is guarded.
			myInfoData.RET_vhist = Me.RET_vhist
			If Me.IsColumnNull("NumRet_vhist") Then Me.SetColumnNull("NumRet_vhist") Else myInfoData.NumRet_vhist = Me.NumRet_vhist
			If Me.IsColumnNull("NumCsf_vhist") Then Me.SetColumnNull("NumCsf_vhist") Else myInfoData.NumCsf_vhist = Me.NumCsf_vhist
			If Me.IsColumnNull("UtilizarDescUltimaParc_vhist") Then Me.SetColumnNull("UtilizarDescUltimaParc_vhist") Else myInfoData.UtilizarDescUltimaParc_vhist = Me.UtilizarDescUltimaParc_vhist
			If Me.IsColumnNull("DataAssinaturaCessao_vhist") Then Me.SetColumnNull("DataAssinaturaCessao_vhist") Else myInfoData.DataAssinaturaCessao_vhist = Me.DataAssinaturaCessao_vhist
		End If

		' The same instance is returned whether or not the row was copied. A caller that must tell
		' a missing row apart from a real row has to check BOF and EOF itself, since the returned
		' object does not show it.
		Return myInfoData
	End Function

#End Region
<System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property here calls CriaADODBAParameter on every read and caches nothing, so each
        ''' use asks for its parameter afresh. The parameter name is the column name with an "@"
        ''' prefix. Keep the two in step when a column is renamed, both here and in GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_vhist() As UAUADODB.Parameter
            Get
                ' The size argument is 0 for the fixed-width types used here (SmallInt, Int,
                ' TinyInt, DateTime and Bit) and the maximum length for VarChar. SmallInt holds
                ' -32768 to 32767, which also bounds CarenciaAtraso, RetroagirIdx,
                ' CarenciaAtrasoCorrecao and PeriodoMesReajuste.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_vhist() As UAUADODB.Parameter
            Get
                ' Length 5, the same width as ObraFiscal_vhist. A value longer than 5 characters
                ' does not fit this VarChar parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_vhist", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_vhist() As UAUADODB.Parameter
            Get
                ' Length 8, shared with UsrCadVen_vhist and UsrStatus_vhist, so a user code that
                ' fits one of the three fits all of them.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_vhist", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoMnt_vhist() As UAUADODB.Parameter
            Get
                ' SQL Server TinyInt holds 0 to 255 and has no negative values. The same range
                ' applies to every TinyInt flag and status parameter below, including StatusVen,
                ' Adiantamento and TipoVenda.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoMnt_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumNovaVend_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumNovaVend_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Juros_vhist() As UAUADODB.Parameter
            Get
                ' Unlike the SqlDbType parameters, this one uses an ADODB DataTypeEnum and passes
                ' two numbers instead of a single size. Juros passes 15 as the last argument,
                ' while every other adDouble parameter in this class passes 6. When adding a new
                ' adDouble field, copy the line whose pair matches that field rather than assuming
                ' 18, 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Juros_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property Multa_vhist() As UAUADODB.Parameter
            Get
                ' Multa uses the same 18, 6 pair as ValorTot, ValDesconto, ValAcrescimo,
                ' ValCorretagem, ValLiberarCorretor and the provision values; only Juros differs.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Multa_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtraso_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RetroagirIdx_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataBaseResiduo_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataBaseResiduo_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property JurContrato_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@JurContrato_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarResiduo_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GerarResiduo_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ReajusteAnual_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ReajusteAnual_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CorrecaoProRata_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CorrecaoProRata_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CorrecaoAtr_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AniversarioContr_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AniversarioContr_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PlanoIndexador_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PlanoIndexador_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AntecipaCorrecao_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AntecipaCorrecao_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarJurosRecPosChave_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosRecPosChave_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataMnt_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataMnt_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraFiscal_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_vhist", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property MultaFracionada_vhist() As UAUADODB.Parameter
            Get
                ' This is Bit, unlike the TinyInt flags above, so only 0, 1 or null can be passed.
                ' AntecipaJurosLinear_vhist uses the same type. A value such as 2, which a TinyInt
                ' flag would accept, has no Bit equivalent.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_vhist", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AntecipaJurosLinear_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_vhist", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PeriodoMesReajuste_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_vhist() As UAUADODB.Parameter
            Get
                ' Contrato, Vendedor and Cliente are Int with size 0, the same type as
                ' NumVend_vhist and NumNovaVend_vhist.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Vendedor_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Vendedor_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Cliente_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cliente_vhist", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTot_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTot_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDesconto_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesconto_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCadVen_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCadVen_vhist", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrStatus_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrStatus_vhist", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property IntExt_vhist() As UAUADODB.Parameter
            Get
                ' Length 1, so this parameter carries a single character.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExt_vhist", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property DataVen_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVen_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusVen_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusVen_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValAcrescimo_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Adiantamento_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Adiantamento_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusEscritura_vhist() As UAUADODB.Parameter
            Get
                ' Length 255, shared with StatusCobranca_vhist. These two are the widest VarChar
                ' parameters in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusEscritura_vhist", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property StatusCobranca_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusCobranca_vhist", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property ValCorretagem_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCorretagem_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValLiberarCorretor_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValLiberarCorretor_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCessao_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCessao_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCancel_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCancel_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDvg_vhist() As UAUADODB.Parameter
            Get
                ' CodDvg and NumFin are SmallInt, not Int like NumVend, Contrato, Vendedor and
                ' Cliente, so they are limited to 32767.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDvg_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFin_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumFin_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarTaxaBol_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaBol_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCadVen_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCadVen_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AlmoxCentral_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AlmoxCentral_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoVenda_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoVenda_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiaRepasse_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiaRepasse_vhist", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvisaoCurto_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvisaoLongo_vhist() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

End Class
