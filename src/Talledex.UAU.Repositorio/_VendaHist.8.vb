' Reads one row of the VendaHist columns from an ADO recordset kept in DefaultView and exposes
' each column as a typed property on Me. GetInfoData copies the row under the cursor into a
' separate VendaHistInfo object. Before that copy, the recordset must already be positioned on a
' row, because the method only reads and never moves the cursor. The class is MustInherit, so
' callers work through a derived class. The nested Parameters class builds one ADO parameter per
' column, named after the column with an @ prefix and typed to match it.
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
			' The first seven columns, from Empresa_vhist to TipoMnt_vhist, are read with no
			' IsColumnNull test. If one of them is null, whatever its typed property does with a
			' null column happens here, and this method does not catch it.
			myInfoData.Empresa_vhist = Me.Empresa_vhist
			myInfoData.Obra_vhist = Me.Obra_vhist
			myInfoData.NumVend_vhist = Me.NumVend_vhist
			myInfoData.Num_vhist = Me.Num_vhist
			myInfoData.UsrCad_vhist = Me.UsrCad_vhist
			myInfoData.DataCad_vhist = Me.DataCad_vhist
			myInfoData.TipoMnt_vhist = Me.TipoMnt_vhist
			' From here on, a null column is never read through its typed property. The matching
			' field of myInfoData is left unassigned and keeps the value VendaHistInfo gave it at
			' construction.
			If Not Me.IsColumnNull("NumNovaVend_vhist") Then myInfoData.NumNovaVend_vhist = Me.NumNovaVend_vhist
			' The string given to IsColumnNull has to match the column name exactly. If a column
			' is renamed, both the string and the property must change, or the test no longer
			' guards the property on the same line.
			If Not Me.IsColumnNull("Juros_vhist") Then myInfoData.Juros_vhist = Me.Juros_vhist
			If Not Me.IsColumnNull("Multa_vhist") Then myInfoData.Multa_vhist = Me.Multa_vhist
			' CarenciaAtraso_vhist, like every later line without an If, is read unguarded even
			' though it sits among guarded columns. A null here is handled only by the typed
			' property itself. Example: with Juros_vhist null and Multa_vhist 2, myInfoData gets
			' Multa_vhist = 2, Juros_vhist keeps its initial value, and CarenciaAtraso_vhist is
			' still read directly.
			myInfoData.CarenciaAtraso_vhist = Me.CarenciaAtraso_vhist
			myInfoData.RetroagirIdx_vhist = Me.RetroagirIdx_vhist
			' When DataBaseResiduo_vhist is null, the date field of myInfoData is left as
			' VendaHistInfo set it. The caller cannot tell a null date apart from a row that
			' really held that initial value.
			If Not Me.IsColumnNull("DataBaseResiduo_vhist") Then myInfoData.DataBaseResiduo_vhist = Me.DataBaseResiduo_vhist
			If Not Me.IsColumnNull("JurContrato_vhist") Then myInfoData.JurContrato_vhist = Me.JurContrato_vhist
			If Not Me.IsColumnNull("GerarResiduo_vhist") Then myInfoData.GerarResiduo_vhist = Me.GerarResiduo_vhist
			If Not Me.IsColumnNull("ReajusteAnual_vhist") Then myInfoData.ReajusteAnual_vhist = Me.ReajusteAnual_vhist
			myInfoData.CorrecaoProRata_vhist = Me.CorrecaoProRata_vhist
			myInfoData.CorrecaoAtr_vhist = Me.CorrecaoAtr_vhist
			myInfoData.AniversarioContr_vhist = Me.AniversarioContr_vhist
			' PlanoIndexador_vhist is guarded, while AniversarioContr_vhist just above and
			' CarenciaAtrasoCorrecao_vhist just below are not. The guard follows each column
			' individually, not the position of the line in the block.
			If Not Me.IsColumnNull("PlanoIndexador_vhist") Then myInfoData.PlanoIndexador_vhist = Me.PlanoIndexador_vhist
			myInfoData.CarenciaAtrasoCorrecao_vhist = Me.CarenciaAtrasoCorrecao_vhist
			myInfoData.AntecipaCorrecao_vhist = Me.AntecipaCorrecao_vhist
			myInfoData.CobrarJurosRecPosChave_vhist = Me.CobrarJurosRecPosChave_vhist
			' DataMnt_vhist is a date copied without a null test, unlike DataBaseResiduo_vhist and
			' DataVen_vhist, which are guarded.
			myInfoData.DataMnt_vhist = Me.DataMnt_vhist
			myInfoData.ObraFiscal_vhist = Me.ObraFiscal_vhist
			myInfoData.MultaFracionada_vhist = Me.MultaFracionada_vhist
			myInfoData.AntecipaJurosLinear_vhist = Me.AntecipaJurosLinear_vhist
			If Not Me.IsColumnNull("PeriodoMesReajuste_vhist") Then myInfoData.PeriodoMesReajuste_vhist = Me.PeriodoMesReajuste_vhist
			If Not Me.IsColumnNull("Contrato_vhist") Then myInfoData.Contrato_vhist = Me.Contrato_vhist
			If Not Me.IsColumnNull("Vendedor_vhist") Then myInfoData.Vendedor_vhist = Me.Vendedor_vhist
			If Not Me.IsColumnNull("Cliente_vhist") Then myInfoData.Cliente_vhist = Me.Cliente_vhist
			' A null ValorTot_vhist is not written as zero by this method. The money fields of
			' myInfoData keep whatever VendaHistInfo put there at construction, so sums built from
			' them see that value.
			If Not Me.IsColumnNull("ValorTot_vhist") Then myInfoData.ValorTot_vhist = Me.ValorTot_vhist
			If Not Me.IsColumnNull("ValDesconto_vhist") Then myInfoData.ValDesconto_vhist = Me.ValDesconto_vhist
			If Not Me.IsColumnNull("UsrCadVen_vhist") Then myInfoData.UsrCadVen_vhist = Me.UsrCadVen_vhist
			If Not Me.IsColumnNull("UsrStatus_vhist") Then myInfoData.UsrStatus_vhist = Me.UsrStatus_vhist
			If Not Me.IsColumnNull("IntExt_vhist") Then myInfoData.IntExt_vhist = Me.IntExt_vhist
			' DataVen_vhist is guarded but DataCadVen_vhist further down is not. When adding a
			' date column, choose the guarded or unguarded form to match how that column is read
			' by its property.
			If Not Me.IsColumnNull("DataVen_vhist") Then myInfoData.DataVen_vhist = Me.DataVen_vhist
			If Not Me.IsColumnNull("StatusVen_vhist") Then myInfoData.StatusVen_vhist = Me.StatusVen_vhist
			If Not Me.IsColumnNull("ValAcrescimo_vhist") Then myInfoData.ValAcrescimo_vhist = Me.ValAcrescimo_vhist
			If Not Me.IsColumnNull("Adiantamento_vhist") Then myInfoData.Adiantamento_vhist = Me.Adiantamento_vhist
			If Not Me.IsColumnNull("StatusEscritura_vhist") Then myInfoData.StatusEscritura_vhist = Me.StatusEscritura_vhist
			If Not Me.IsColumnNull("StatusCobranca_vhist") Then myInfoData.StatusCobranca_vhist = Me.StatusCobranca_vhist
			If Not Me.IsColumnNull("ValCorretagem_vhist") Then myInfoData.ValCorretagem_vhist = Me.ValCorretagem_vhist
			If Not Me.IsColumnNull("ValLiberarCorretor_vhist") Then myInfoData.ValLiberarCorretor_vhist = Me.ValLiberarCorretor_vhist
			If Not Me.IsColumnNull("Anexos_vhist") Then myInfoData.Anexos_vhist = Me.Anexos_vhist
			If Not Me.IsColumnNull("DataCessao_vhist") Then myInfoData.DataCessao_vhist = Me.DataCessao_vhist
			If Not Me.IsColumnNull("DataCancel_vhist") Then myInfoData.DataCancel_vhist = Me.DataCancel_vhist
			If Not Me.IsColumnNull("CodDvg_vhist") Then myInfoData.CodDvg_vhist = Me.CodDvg_vhist
			If Not Me.IsColumnNull("NumFin_vhist") Then myInfoData.NumFin_vhist = Me.NumFin_vhist
			' CobrarTaxaBol_vhist through ValProvisaoLongo_vhist are read directly. The two Cap
			' columns after them are guarded, so the provisional values and their Cap counterparts
			' are treated differently on null.
			myInfoData.CobrarTaxaBol_vhist = Me.CobrarTaxaBol_vhist
			myInfoData.DataCadVen_vhist = Me.DataCadVen_vhist
			myInfoData.AlmoxCentral_vhist = Me.AlmoxCentral_vhist
			myInfoData.TipoVenda_vhist = Me.TipoVenda_vhist
			myInfoData.DiaRepasse_vhist = Me.DiaRepasse_vhist
			myInfoData.ValProvisaoCurto_vhist = Me.ValProvisaoCurto_vhist
			myInfoData.ValProvisaoLongo_vhist = Me.ValProvisaoLongo_vhist
			If Not Me.IsColumnNull("CapProvisaoCurto_vhist") Then myInfoData.CapProvisaoCurto_vhist = Me.CapProvisaoCurto_vhist
			If Not Me.IsColumnNull("CapProvisaoLongo_vhist") Then myInfoData.CapProvisaoLongo_vhist = Me.CapProvisaoLongo_vhist
			If Not Me.IsColumnNull("DataIniContrato_vhist") Then myInfoData.DataIniContrato_vhist = Me.DataIniContrato_vhist
			If Not Me.IsColumnNull("DataFimContrato_vhist") Then myInfoData.DataFimContrato_vhist = Me.DataFimContrato_vhist
			myInfoData.TipoFianca_vhist = Me.TipoFianca_vhist
			' The three Txt Fianca columns are each guarded separately. A row can fill any subset
			' of them, and only the non-null ones overwrite myInfoData.
			If Not Me.IsColumnNull("Txt1Fianca_vhist") Then myInfoData.Txt1Fianca_vhist = Me.Txt1Fianca_vhist
			If Not Me.IsColumnNull("Txt2Fianca_vhist") Then myInfoData.Txt2Fianca_vhist = Me.Txt2Fianca_vhist
			If Not Me.IsColumnNull("Txt3Fianca_vhist") Then myInfoData.Txt3Fianca_vhist = Me.Txt3Fianca_vhist
			If Not Me.IsColumnNull("DataFianca_vhist") Then myInfoData.DataFianca_vhist = Me.DataFianca_vhist
			If Not Me.IsColumnNull("ValFianca_vhist") Then myInfoData.ValFianca_vhist = Me.ValFianca_vhist
			If Not Me.IsColumnNull("NomeSegIncendio_vhist") Then myInfoData.NomeSegIncendio_vhist = Me.NomeSegIncendio_vhist
			If Not Me.IsColumnNull("ApoliceSegIncendio_vhist") Then myInfoData.ApoliceSegIncendio_vhist = Me.ApoliceSegIncendio_vhist
			If Not Me.IsColumnNull("ValSegIncendio_vhist") Then myInfoData.ValSegIncendio_vhist = Me.ValSegIncendio_vhist
			If Not Me.IsColumnNull("DataVencSegIncendio_vhist") Then myInfoData.DataVencSegIncendio_vhist = Me.DataVencSegIncendio_vhist
			' ValDescontoImposto_vhist is the only value column in this stretch without a null
			' guard. The surrounding SegIncendio and approval columns are all guarded.
			myInfoData.ValDescontoImposto_vhist = Me.ValDescontoImposto_vhist
			If Not Me.IsColumnNull("DataAprovacao_vhist") Then myInfoData.DataAprovacao_vhist = Me.DataAprovacao_vhist
			If Not Me.IsColumnNull("UsrAprovacao_vhist") Then myInfoData.UsrAprovacao_vhist = Me.UsrAprovacao_vhist
			If Not Me.IsColumnNull("HistLanc_vhist") Then myInfoData.HistLanc_vhist = Me.HistLanc_vhist
			If Not Me.IsColumnNull("HistLancRec_vhist") Then myInfoData.HistLancRec_vhist = Me.HistLancRec_vhist
			If Not Me.IsColumnNull("HistLancJurosCorrecao_vhist") Then myInfoData.HistLancJurosCorrecao_vhist = Me.HistLancJurosCorrecao_vhist
			myInfoData.ZerarCorrecaoNegativa_vhist = Me.ZerarCorrecaoNegativa_vhist
			myInfoData.JuroAtrasoMensal_vhist = Me.JuroAtrasoMensal_vhist
			myInfoData.CorrecaoCrescente_vhist = Me.CorrecaoCrescente_vhist
			myInfoData.SPEDPisCofins_vhist = Me.SPEDPisCofins_vhist
			myInfoData.CorrecaoAtrasoPerson_vhist = Me.CorrecaoAtrasoPerson_vhist
			' ContratoCEF_vhist is guarded, while the Atividade_vhist and the four ValProvisao
			' Baixa and Cessao columns after it are read directly.
			If Not Me.IsColumnNull("ContratoCEF_vhist") Then myInfoData.ContratoCEF_vhist = Me.ContratoCEF_vhist
			myInfoData.Atividade_vhist = Me.Atividade_vhist
			myInfoData.ValProvisaoCurtoBaixa_vhist = Me.ValProvisaoCurtoBaixa_vhist
			myInfoData.ValProvisaoLongoBaixa_vhist = Me.ValProvisaoLongoBaixa_vhist
			myInfoData.ValProvisaoCurtoCessao_vhist = Me.ValProvisaoCurtoCessao_vhist
			myInfoData.ValProvisaoLongoCessao_vhist = Me.ValProvisaoLongoCessao_vhist
			If Not Me.IsColumnNull("CapProvisaoCurtoBaixa_vhist") Then myInfoData.CapProvisaoCurtoBaixa_vhist = Me.CapProvisaoCurtoBaixa_vhist
			If Not Me.IsColumnNull("CapProvisaoLongoBaixa_vhist") Then myInfoData.CapProvisaoLongoBaixa_vhist = Me.CapProvisaoLongoBaixa_vhist
			If Not Me.IsColumnNull("HistLancBaixaProvisao_vhist") Then myInfoData.HistLancBaixaProvisao_vhist = Me.HistLancBaixaProvisao_vhist
			' Validador_vhist through AnteciparCorrecaoProxPer_vhist form one unguarded run. The
			' three Reneg values after them are guarded.
			myInfoData.Validador_vhist = Me.Validador_vhist
			myInfoData.JurosAnual_vhist = Me.JurosAnual_vhist
			myInfoData.PeriodoMesJuros_vhist = Me.PeriodoMesJuros_vhist
			myInfoData.ValPrestServico_vhist = Me.ValPrestServico_vhist
			myInfoData.AnteciparCorrecaoProxPer_vhist = Me.AnteciparCorrecaoProxPer_vhist
			If Not Me.IsColumnNull("ValDescontoReneg_vhist") Then myInfoData.ValDescontoReneg_vhist = Me.ValDescontoReneg_vhist
			If Not Me.IsColumnNull("ValAcrescimoReneg_vhist") Then myInfoData.ValAcrescimoReneg_vhist = Me.ValAcrescimoReneg_vhist
			If Not Me.IsColumnNull("ValRenegociado_vhist") Then myInfoData.ValRenegociado_vhist = Me.ValRenegociado_vhist
			If Not Me.IsColumnNull("PendenteValidarAlcada_vhist") Then myInfoData.PendenteValidarAlcada_vhist = Me.PendenteValidarAlcada_vhist
			' RET_vhist is read directly, while the NumRet_vhist and NumCsf_vhist columns that
			' follow it are guarded.
			myInfoData.RET_vhist = Me.RET_vhist
			If Not Me.IsColumnNull("NumRet_vhist") Then myInfoData.NumRet_vhist = Me.NumRet_vhist
			If Not Me.IsColumnNull("NumCsf_vhist") Then myInfoData.NumCsf_vhist = Me.NumCsf_vhist
			If Not Me.IsColumnNull("UtilizarDescUltimaParc_vhist") Then myInfoData.UtilizarDescUltimaParc_vhist = Me.UtilizarDescUltimaParc_vhist
			' This is the last copy. If any property read in this block raises an exception, the
			' exception leaves GetInfoData, and the partly filled myInfoData is never returned.
			If Not Me.IsColumnNull("DataAssinaturaCessao_vhist") Then myInfoData.DataAssinaturaCessao_vhist = Me.DataAssinaturaCessao_vhist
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
        ''' Parameters is marked ComVisible(False), so its Shared properties are not exposed to COM
        ''' clients. Each property calls CriaADODBAParameter on every read and keeps nothing in this
        ''' class, so two reads of one property are two separate calls. The first argument is always
        ''' the column name prefixed with @, matching the column names read in GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_vhist() As UAUADODB.Parameter
            Get
                ' SmallInt is passed with 0 as the third argument, as is every Int, TinyInt,
                ' DateTime and Bit parameter in this class. Only the VarChar parameters carry a
                ' nonzero number in that position.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_vhist() As UAUADODB.Parameter
            Get
                ' Obra_vhist and ObraFiscal_vhist are both declared VarChar with 5. If the width
                ' of either column changes, its number here must change with it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_vhist", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_vhist() As UAUADODB.Parameter
            Get
                ' NumVend_vhist, Num_vhist and NumNovaVend_vhist all use Int, while NumFin_vhist
                ' and CodDvg_vhist further down use SmallInt.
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
                ' UsrCad_vhist, UsrCadVen_vhist and UsrStatus_vhist are all declared VarChar with
                ' 8, so they stay aligned with each other.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_vhist", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_vhist() As UAUADODB.Parameter
            Get
                ' DataCad_vhist is DateTime with 0, the same shape used for every date parameter
                ' in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_vhist", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoMnt_vhist() As UAUADODB.Parameter
            Get
                ' TipoMnt_vhist is declared TinyInt, as are most of the flag and status columns
                ' below.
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
                ' Juros_vhist uses UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType and
                ' passes two numbers, so it calls a different overload of CriaADODBAParameter. It
                ' passes 18 and 15, where every other adDouble parameter here passes 18 and 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Juros_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property Multa_vhist() As UAUADODB.Parameter
            Get
                ' Multa_vhist follows the 18 and 6 pattern shared by all the money-valued adDouble
                ' parameters in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Multa_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtraso_vhist() As UAUADODB.Parameter
            Get
                ' CarenciaAtraso_vhist and CarenciaAtrasoCorrecao_vhist are both SmallInt,
                ' matching each other.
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
                ' PlanoIndexador_vhist is TinyInt. In GetInfoData it is one of the guarded
                ' columns, but the parameter declaration carries no null information of its own.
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
                ' MultaFracionada_vhist and AntecipaJurosLinear_vhist are the only Bit parameters
                ' in this class, while the columns around them use TinyInt. Moving a column
                ' between the two types means changing the SqlDbType here.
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
                ' PeriodoMesReajuste_vhist is SmallInt with 0, like RetroagirIdx_vhist and
                ' CarenciaAtraso_vhist.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_vhist() As UAUADODB.Parameter
            Get
                ' Contrato_vhist, Vendedor_vhist and Cliente_vhist are each declared Int.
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
                ' ValorTot_vhist is adDouble with 18 and 6, the same as ValDesconto_vhist and
                ' ValAcrescimo_vhist.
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
                ' IntExt_vhist is VarChar with 1, the narrowest VarChar parameter in this class.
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
                ' StatusEscritura_vhist and StatusCobranca_vhist are VarChar with 255, the widest
                ' VarChar parameters in this class.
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
                ' ValCorretagem_vhist and ValLiberarCorretor_vhist share the 18 and 6 adDouble
                ' shape.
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
                ' DataCessao_vhist and DataCancel_vhist are DateTime with 0, like the other date
                ' columns here.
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
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDvg_vhist", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFin_vhist() As UAUADODB.Parameter
            Get
                ' NumFin_vhist is SmallInt with 0, even though NumVend_vhist is Int.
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
                ' TipoVenda_vhist and DiaRepasse_vhist are both TinyInt with 0.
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
                ' ValProvisaoCurto_vhist is adDouble with 18 and 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvisaoLongo_vhist() As UAUADODB.Parameter
            Get
                ' ValProvisaoLongo_vhist is adDouble with 18 and 6, the same declaration as
                ' ValProvisaoCurto_vhist, so the short and long provision values are sent with
                ' identical parameter shapes.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_vhist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

End Class
