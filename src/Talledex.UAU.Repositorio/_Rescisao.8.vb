' Turns the current row of the entity's ADO recordset into a RescisaoInfo, and builds named ADODB
' parameters for the same rescission columns. GetInfoData only reads. It checks that DefaultView
' has a current row, then copies each typed property of the entity into a new info object, calling
' IsColumnNull first for the columns the code guards. The caller must position DefaultView before
' the call and must read any IsColumnNull state it needs before moving the cursor on. The nested
' Parameters class holds Shared factories that pass a column name, a type and size arguments to
' UAUADODBUtil.CriaADODBAParameter, using the SqlDbType overload for ints, bits, dates and text
' and the DataTypeEnum overload for the adDouble amounts and quantities.
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _Rescisao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Copies the row the recordset is currently positioned on into a new RescisaoInfo, one field
    ''' per column. The caller is responsible for positioning. _Rescisao is MustInherit, so this
    ''' always runs on a derived entity.
    ''' </summary>
    Public Function GetInfoData() As RescisaoInfo
        ' A new RescisaoInfo is created on every call and this method keeps no reference to it.
        ' Two calls on the same row therefore give two separate objects. Assigning a field of the
        ' result never writes anything back to the entity or its recordset, because the method
        ' only copies values out.
        Dim infoData As New RescisaoInfo
        ' The block is skipped when EOF or BOF is set, which in ADO marks that there is no
        ' current row. Every field of the returned object then keeps its RescisaoInfo default.
        ' The check reads the current position and never moves the cursor.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Columns copied without an IsColumnNull check are read through their typed property
            ' even when the row holds NULL. What arrives in the info object then depends on that
            ' property. Every assignment is independent of the others, so their order does not
            ' matter.
            infoData.NumCapRH_Res = Me.NumCapRH_Res

            infoData.Num_Res = Me.Num_Res

            ' These rescission and notice dates are read without a guard, as are DataSefip_Res and
            ' DataProjetada_Res further down. DataMedia_Res, DataCad_Res, DataInicAviso_Res,
            ' DataFimAviso_Res and the other guarded dates may be left untouched. Code that uses
            ' the info object can rely on the unguarded dates having come from the row, but not on
            ' the guarded ones.
            infoData.DataRescisao_Res = Me.DataRescisao_Res

            infoData.DataAviso_Res = Me.DataAviso_Res

            infoData.QtdeFerias_Res = Me.QtdeFerias_Res

            ' Among the columns named Valor, only ValorRemuneracao_Res, ValorProvRemuneracao_Res,
            ' ValorDescRemuneracao_Res and ValorSalBase_Res are checked for NULL. Every other
            ' Valor amount, starting with this one, is read from the row whenever there is a
            ' current position.
            infoData.ValorTetoINSS_Res = Me.ValorTetoINSS_Res

            ' This is the pattern for nullable columns. When the column is NULL, the typed
            ' property is never read and the info field stays unassigned, so it keeps its
            ' RescisaoInfo default. A column that can hold NULL needs this same If/Else shape to
            ' keep its property from being read on a NULL row.
            If Not Me.IsColumnNull("IndenizacaoAviso_Res") Then
                infoData.IndenizacaoAviso_Res = Me.IndenizacaoAviso_Res
            End If

            ' IndenizacaoAviso_Res is guarded but Aviso_Res and AvisoIndenizado_Res are not. On a
            ' row where the first is NULL, the info object holds row values for these two flags
            ' next to the default for the first.
            infoData.Aviso_Res = Me.Aviso_Res

            infoData.AvisoIndenizado_Res = Me.AvisoIndenizado_Res

            ' Example: on a row where QtdeDiasAviso_Res is NULL, IsColumnNull returns True, the If
            ' fails, and infoData.QtdeDiasAviso_Res keeps the value RescisaoInfo gave it at
            ' construction. On a row holding 30, the If passes and 30 is copied. A stored value
            ' equal to that default looks the same in the result as a NULL, so a caller that must
            ' tell them apart has to ask IsColumnNull on the entity while it is still on this row.
            If Not Me.IsColumnNull("QtdeDiasAviso_Res") Then
                infoData.QtdeDiasAviso_Res = Me.QtdeDiasAviso_Res
            End If

            infoData.IndMesConvencao_Res = Me.IndMesConvencao_Res

            infoData.FimContratoExperiencia_Res = Me.FimContratoExperiencia_Res

            infoData.ValorAdiantamento_Res = Me.ValorAdiantamento_Res

            infoData.ValorFGTSAnt_Res = Me.ValorFGTSAnt_Res

            infoData.ValorFGTSMulta_Res = Me.ValorFGTSMulta_Res

            infoData.QtdeHoraTrab_Res = Me.QtdeHoraTrab_Res

            infoData.ValorSalario_Res = Me.ValorSalario_Res

            infoData.ValorMedias_Res = Me.ValorMedias_Res

            ' Each guard names its column as a string literal, and a misspelt literal is not
            ' caught at compile time the way a wrong property name is. When a column is renamed,
            ' change the literal and the property on the same pair of lines together, so the check
            ' and the read still refer to one column.
            If Not Me.IsColumnNull("Semana_Res") Then
                infoData.Semana_Res = Me.Semana_Res
            End If

            If Not Me.IsColumnNull("DataMedia_Res") Then
                infoData.DataMedia_Res = Me.DataMedia_Res
            End If

            infoData.CalculaDSR_Res = Me.CalculaDSR_Res

            If Not Me.IsColumnNull("NumMesesMedia_Res") Then
                infoData.NumMesesMedia_Res = Me.NumMesesMedia_Res
            End If

            If Not Me.IsColumnNull("QtdeDiasDSR_Res") Then
                infoData.QtdeDiasDSR_Res = Me.QtdeDiasDSR_Res
            End If

            If Not Me.IsColumnNull("DescValeTrans_Res") Then
                infoData.DescValeTrans_Res = Me.DescValeTrans_Res
            End If

            infoData.ValorFixo_Res = Me.ValorFixo_Res

            infoData.PagaDecTerceiro_Res = Me.PagaDecTerceiro_Res

            ' CodSaqueFGTS_Res is a text column that goes back out through a VarChar parameter of
            ' size 20. This method copies whatever length the row holds and does not trim or check
            ' it.
            If Not Me.IsColumnNull("CodSaqueFGTS_Res") Then
                infoData.CodSaqueFGTS_Res = Me.CodSaqueFGTS_Res
            End If

            infoData.QtdeDiasFerColetivas_Res = Me.QtdeDiasFerColetivas_Res

            ' HorasExtras_Res, guarded here, and QtdeHoraExt_Res, copied unguarded further down,
            ' are separate columns. The first is sent through a Bit parameter and the second
            ' through an adDouble one, so they cannot be swapped when binding.
            If Not Me.IsColumnNull("HorasExtras_Res") Then
                infoData.HorasExtras_Res = Me.HorasExtras_Res
            End If

            infoData.ValorMediasFerias_Res = Me.ValorMediasFerias_Res

            infoData.MesAntFechado_Res = Me.MesAntFechado_Res

            infoData.PagaMedia_Res = Me.PagaMedia_Res

            infoData.TodosMeses_Res = Me.TodosMeses_Res

            infoData.ValeTransSalBase_Res = Me.ValeTransSalBase_Res

            If Not Me.IsColumnNull("QtdeDiasTrab_Res") Then
                infoData.QtdeDiasTrab_Res = Me.QtdeDiasTrab_Res
            End If

            ' ValorProvento_Res, ValorDesconto_Res and ValorLiquido_Res are three separate reads.
            ' This method neither derives the liquido from the other two nor checks that they
            ' agree, so the info object mirrors whatever the row stores.
            infoData.ValorProvento_Res = Me.ValorProvento_Res

            infoData.ValorDesconto_Res = Me.ValorDesconto_Res

            infoData.ValorLiquido_Res = Me.ValorLiquido_Res

            infoData.ValorFGTS_Res = Me.ValorFGTS_Res

            infoData.ValorTribINSS_Res = Me.ValorTribINSS_Res

            infoData.ValorTribFGTS_Res = Me.ValorTribFGTS_Res

            infoData.ValorTribIRRF_Res = Me.ValorTribIRRF_Res

            If Not Me.IsColumnNull("QtdeFaltas_Res") Then
                infoData.QtdeFaltas_Res = Me.QtdeFaltas_Res
            End If

            infoData.PorcAliqIRRF_Res = Me.PorcAliqIRRF_Res

            infoData.QtdeHoraExt_Res = Me.QtdeHoraExt_Res

            infoData.QtdeMesDecTerc_Res = Me.QtdeMesDecTerc_Res

            infoData.QtdeMesesFerias_Res = Me.QtdeMesesFerias_Res

            infoData.ValorBaseFerias_Res = Me.ValorBaseFerias_Res

            infoData.ValorBaseDecTerc_Res = Me.ValorBaseDecTerc_Res

            infoData.ValorFGTSDecTerc_Res = Me.ValorFGTSDecTerc_Res

            If Not Me.IsColumnNull("Complementar_Res") Then
                infoData.Complementar_Res = Me.Complementar_Res
            End If

            If Not Me.IsColumnNull("NumProc_Res") Then
                infoData.NumProc_Res = Me.NumProc_Res
            End If

            infoData.ValorIndenizacaoAviso_Res = Me.ValorIndenizacaoAviso_Res

            ' TipoRes_Res is a short code that goes back through a VarChar parameter of size 2. A
            ' one- or two-character value fits, but a three-character value does not fit that
            ' size, even though it would copy here without complaint.
            If Not Me.IsColumnNull("TipoRes_Res") Then
                infoData.TipoRes_Res = Me.TipoRes_Res
            End If

            If Not Me.IsColumnNull("UsrCad_Res") Then
                infoData.UsrCad_Res = Me.UsrCad_Res
            End If

            ' UsrCad_Res and DataCad_Res are guarded one at a time. A row with only one of them
            ' NULL yields one field from the row and the other at its default. The same holds for
            ' UsrGerGrrf_Res with DataGerGrrf_Res and for UsrAprov_Res with DataAprov_Res.
            If Not Me.IsColumnNull("DataCad_Res") Then
                infoData.DataCad_Res = Me.DataCad_Res
            End If

            infoData.PorcAliqInss_Res = Me.PorcAliqInss_Res

            infoData.ValorTribFGTSDecTerc_Res = Me.ValorTribFGTSDecTerc_Res

            infoData.PagarFGTSSefip_Res = Me.PagarFGTSSefip_Res

            infoData.ValorSalFamilia_Res = Me.ValorSalFamilia_Res

            infoData.TipoResContrato_Res = Me.TipoResContrato_Res

            If Not Me.IsColumnNull("UsrGerGrrf_Res") Then
                infoData.UsrGerGrrf_Res = Me.UsrGerGrrf_Res
            End If

            If Not Me.IsColumnNull("DataGerGrrf_Res") Then
                infoData.DataGerGrrf_Res = Me.DataGerGrrf_Res
            End If

            If Not Me.IsColumnNull("EmpresaProc_Res") Then
                infoData.EmpresaProc_Res = Me.EmpresaProc_Res
            End If

            If Not Me.IsColumnNull("ObraProc_Res") Then
                infoData.ObraProc_Res = Me.ObraProc_Res
            End If

            If Not Me.IsColumnNull("DataInicAviso_Res") Then
                infoData.DataInicAviso_Res = Me.DataInicAviso_Res
            End If

            If Not Me.IsColumnNull("ValorRemuneracao_Res") Then
                infoData.ValorRemuneracao_Res = Me.ValorRemuneracao_Res
            End If

            If Not Me.IsColumnNull("QtdeRemuneracao_Res") Then
                infoData.QtdeRemuneracao_Res = Me.QtdeRemuneracao_Res
            End If

            If Not Me.IsColumnNull("DataPgto_Res") Then
                infoData.DataPgto_Res = Me.DataPgto_Res
            End If

            If Not Me.IsColumnNull("TipoSaldoSalario_Res") Then
                infoData.TipoSaldoSalario_Res = Me.TipoSaldoSalario_Res
            End If

            If Not Me.IsColumnNull("TipoCalculoFalta_Res") Then
                infoData.TipoCalculoFalta_Res = Me.TipoCalculoFalta_Res
            End If

            If Not Me.IsColumnNull("ValorProvRemuneracao_Res") Then
                infoData.ValorProvRemuneracao_Res = Me.ValorProvRemuneracao_Res
            End If

            If Not Me.IsColumnNull("ValorDescRemuneracao_Res") Then
                infoData.ValorDescRemuneracao_Res = Me.ValorDescRemuneracao_Res
            End If

            infoData.ValorMediasDecTerc_Res = Me.ValorMediasDecTerc_Res

            If Not Me.IsColumnNull("DescValeTransEntregue_Res") Then
                infoData.DescValeTransEntregue_Res = Me.DescValeTransEntregue_Res
            End If

            If Not Me.IsColumnNull("QtdeDiasUteisTrab_Res") Then
                infoData.QtdeDiasUteisTrab_Res = Me.QtdeDiasUteisTrab_Res
            End If

            If Not Me.IsColumnNull("CAP_Res") Then
                infoData.CAP_Res = Me.CAP_Res
            End If

            infoData.DataSefip_Res = Me.DataSefip_Res

            infoData.ValorFGTSExtrato_Res = Me.ValorFGTSExtrato_Res

            infoData.ValorMediasFeriasVenc_Res = Me.ValorMediasFeriasVenc_Res

            If Not Me.IsColumnNull("UsrAprov_Res") Then
                infoData.UsrAprov_Res = Me.UsrAprov_Res
            End If

            If Not Me.IsColumnNull("DataAprov_Res") Then
                infoData.DataAprov_Res = Me.DataAprov_Res
            End If

            ' Aprovada_Res is read unconditionally, so it takes its value from the row even when
            ' UsrAprov_Res and DataAprov_Res were NULL and kept their defaults. Code that checks
            ' approval should not assume these three fields agree.
            infoData.Aprovada_Res = Me.Aprovada_Res

            If Not Me.IsColumnNull("Anexos_Res") Then
                infoData.Anexos_Res = Me.Anexos_Res
            End If

            If Not Me.IsColumnNull("QtdeDiasUteis_Res") Then
                infoData.QtdeDiasUteis_Res = Me.QtdeDiasUteis_Res
            End If

            If Not Me.IsColumnNull("DataPrevistaPgto_Res") Then
                infoData.DataPrevistaPgto_Res = Me.DataPrevistaPgto_Res
            End If

            ' ValorSalBase_Res is guarded while ValorSalario_Res, earlier, is not. A caller that
            ' needs a salary figure can count on ValorSalario_Res having been read, but not on
            ' ValorSalBase_Res.
            If Not Me.IsColumnNull("ValorSalBase_Res") Then
                infoData.ValorSalBase_Res = Me.ValorSalBase_Res
            End If

            If Not Me.IsColumnNull("CodCargo_Res") Then
                infoData.CodCargo_Res = Me.CodCargo_Res
            End If

            If Not Me.IsColumnNull("NumFunc_Res") Then
                infoData.NumFunc_Res = Me.NumFunc_Res
            End If

            If Not Me.IsColumnNull("DataFimAviso_Res") Then
                infoData.DataFimAviso_Res = Me.DataFimAviso_Res
            End If

            ' QtdeAvisoPrevioTrab_Res and the three notice quantities after it each get their own
            ' check, so any mix of NULL and non-NULL among them is possible. Adding them up from
            ' the info object counts each NULL one as that field's RescisaoInfo default.
            If Not Me.IsColumnNull("QtdeAvisoPrevioTrab_Res") Then
                infoData.QtdeAvisoPrevioTrab_Res = Me.QtdeAvisoPrevioTrab_Res
            End If

            If Not Me.IsColumnNull("QtdeAvisoPrevioTrabDesc_Res") Then
                infoData.QtdeAvisoPrevioTrabDesc_Res = Me.QtdeAvisoPrevioTrabDesc_Res
            End If

            If Not Me.IsColumnNull("QtdeAvisoPrevioTrabInd_Res") Then
                infoData.QtdeAvisoPrevioTrabInd_Res = Me.QtdeAvisoPrevioTrabInd_Res
            End If

            If Not Me.IsColumnNull("QtdeAvisoPrevioInd_Res") Then
                infoData.QtdeAvisoPrevioInd_Res = Me.QtdeAvisoPrevioInd_Res
            End If

            If Not Me.IsColumnNull("CodDep_Res") Then
                infoData.CodDep_Res = Me.CodDep_Res
            End If

            If Not Me.IsColumnNull("NumReintegracao_Res") Then
                infoData.NumReintegracao_Res = Me.NumReintegracao_Res
            End If

            If Not Me.IsColumnNull("NumSeqAvPr_Res") Then
                infoData.NumSeqAvPr_Res = Me.NumSeqAvPr_Res
            End If

            infoData.DataProjetada_Res = Me.DataProjetada_Res

            ' The six IRRF-named columns that close the block are each guarded. The IRRF rate and
            ' taxable amount, PorcAliqIRRF_Res and ValorTribIRRF_Res, are copied unguarded
            ' earlier.
            If Not Me.IsColumnNull("BaseBrutaIRRF_Res") Then
                infoData.BaseBrutaIRRF_Res = Me.BaseBrutaIRRF_Res
            End If

            If Not Me.IsColumnNull("VlrDedIRRFPensao_Res") Then
                infoData.VlrDedIRRFPensao_Res = Me.VlrDedIRRFPensao_Res
            End If

            If Not Me.IsColumnNull("IndicaCalculoIRRF_Res") Then
                infoData.IndicaCalculoIRRF_Res = Me.IndicaCalculoIRRF_Res
            End If

            If Not Me.IsColumnNull("BaseBrutaIRRFDecterc_Res") Then
                infoData.BaseBrutaIRRFDecterc_Res = Me.BaseBrutaIRRFDecterc_Res
            End If

            If Not Me.IsColumnNull("VlrDedIRRFPensaoDecterc_Res") Then
                infoData.VlrDedIRRFPensaoDecterc_Res = Me.VlrDedIRRFPensaoDecterc_Res
            End If

            ' This is the last copy inside the If. A column the entity gains is not carried into
            ' the info object until its own assignment, guarded or not, is added inside this
            ' block.
            If Not Me.IsColumnNull("VlrDedIRRFDependente_Res") Then
                infoData.VlrDedIRRFDependente_Res = Me.VlrDedIRRFDependente_Res
            End If
        End If

        ' Never returns Nothing. With no current row the caller gets an all-default object.
        ' From the result alone it cannot be told apart from a row whose values match those
        ' defaults.
        Return infoData
    End Function

    <ComVisible(False)>
    Partial Public Class Parameters

        ''' <summary>
        ''' Marked ComVisible(False), so these factories are not exposed to COM clients. Each
        ''' property calls CriaADODBAParameter on every read. Keep the reference you receive if you
        ''' set its value before binding it, rather than reading the property a second time. Every
        ''' name is "@" followed by the column name.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_Res() As UAUADODB.Parameter
            Get
                ' Both the property and the nested class are Shared, so callers reach this as
                ' _Rescisao.Parameters.NumCapRH_Res with no entity instance. The MustInherit base
                ' does not stand in the way. Int, like the other fixed-size SqlDbType types here,
                ' goes through the overload that takes a single size argument.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt holds only 0 to 255. A Num_Res of 256 or of -1 does not fit this parameter's
        ''' type.
        ''' </summary>
        Public Shared ReadOnly Property Num_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The smallest .NET DateTime, DateTime.MinValue, lies below the lowest value SQL Server
        ''' datetime accepts. An unset Date therefore cannot be sent through this parameter as is.
        ''' The same holds for every DateTime parameter in this class.
        ''' </summary>
        Public Shared ReadOnly Property DataRescisao_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRescisao_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAviso_Res() As UAUADODB.Parameter
            Get
                ' SqlDbType.DateTime stores time in steps of .000, .003 or .007 seconds. A value
                ' of 10:00:00.001 therefore lands as 10:00:00.000, and a time read back need not
                ' equal the one bound to this or any other DateTime parameter here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAviso_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeFerias_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeFerias_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTetoINSS_Res() As UAUADODB.Parameter
            Get
                ' adDouble parameters carry a binary floating-point value, so amounts are not held
                ' exactly. For example, adding 0.1 ten times gives 0.9999999999999999 rather than
                ' 1. Round before comparing totals such as provento minus desconto against
                ' liquido.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTetoINSS_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IndenizacaoAviso_Res() As UAUADODB.Parameter
            Get
                ' Bit carries only 0 or 1, so a Boolean True goes as 1 and False as 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndenizacaoAviso_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Aviso_Res() As UAUADODB.Parameter
            Get
                ' Aviso_Res and AvisoIndenizado_Res are separate Bit parameters, each with its own
                ' name, so each flag is bound on its own and setting one never sets the other.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Aviso_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AvisoIndenizado_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AvisoIndenizado_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt caps this count at 255, so a notice longer than 255 days does not fit. The same
        ''' range applies to every TinyInt parameter here, for example QtdeFerias_Res, Semana_Res
        ''' and QtdeMesesFerias_Res.
        ''' </summary>
        Public Shared ReadOnly Property QtdeDiasAviso_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasAviso_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndMesConvencao_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndMesConvencao_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FimContratoExperiencia_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FimContratoExperiencia_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAdiantamento_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorAdiantamento_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFGTSAnt_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorFGTSAnt_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFGTSMulta_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorFGTSMulta_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeHoraTrab_Res() As UAUADODB.Parameter
            Get
                ' QtdeHoraTrab_Res is a quantity, yet it uses the same adDouble call with 18 and 6
                ' as the money amounts. The DataTypeEnum overload takes two numbers where the
                ' SqlDbType overload takes one, so a new adDouble parameter needs both.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeHoraTrab_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorSalario_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorSalario_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMedias_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorMedias_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Semana_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Semana_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataMedia_Res() As UAUADODB.Parameter
            Get
                ' The factory call passes no value. Whether DataMedia_Res, a column GetInfoData
                ' treats as nullable, goes out as NULL or as a date is up to the code that fills
                ' the parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataMedia_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalculaDSR_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CalculaDSR_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMesesMedia_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMesesMedia_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasDSR_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasDSR_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DescValeTrans_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescValeTrans_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFixo_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorFixo_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PagaDecTerceiro_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PagaDecTerceiro_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodSaqueFGTS_Res() As UAUADODB.Parameter
            Get
                ' Fixed-size SqlDbType parameters pass 0 as the third argument. Only the VarChar
                ' ones pass a non-zero value: 20 here, 2 for TipoRes_Res and 8 for UsrCad_Res.
                ' Keep each in step with its column width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodSaqueFGTS_Res", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasFerColetivas_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasFerColetivas_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HorasExtras_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HorasExtras_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMediasFerias_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorMediasFerias_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property MesAntFechado_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesAntFechado_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PagaMedia_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PagaMedia_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TodosMeses_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TodosMeses_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValeTransSalBase_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValeTransSalBase_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasTrab_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasTrab_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorProvento_Res() As UAUADODB.Parameter
            Get
                ' ValorProvento_Res, ValorDesconto_Res and ValorLiquido_Res are built as three
                ' unrelated parameters. Nothing here computes one from the others, so the caller
                ' sets all three.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorProvento_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesconto_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorDesconto_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorLiquido_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLiquido_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFGTS_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorFGTS_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribINSS_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTribINSS_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribFGTS_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTS_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribIRRF_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTribIRRF_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeFaltas_Res() As UAUADODB.Parameter
            Get
                ' Declared as adDouble rather than an integer type, so fractional counts such as
                ' 1.5 keep their fraction. QtdeDiasTrab_Res, QtdeDiasDSR_Res and QtdeHoraTrab_Res
                ' follow the same rule.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeFaltas_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqIRRF_Res() As UAUADODB.Parameter
            Get
                ' This is the only adDouble parameter here that passes 8 rather than 18 as its
                ' third argument. Change the two numbers together with the column definition, not
                ' by copying them from a neighbouring parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqIRRF_Res", UAUADODB.DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeHoraExt_Res() As UAUADODB.Parameter
            Get
                ' QtdeHoraExt_Res is also a quantity sent as adDouble, so 2.5 extra hours keeps
                ' its half hour. The TinyInt month counts that follow hold whole numbers only.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeHoraExt_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeMesDecTerc_Res() As UAUADODB.Parameter
            Get
                ' QtdeMesDecTerc_Res and QtdeMesesFerias_Res are TinyInt, so a fraction of a month
                ' cannot be carried. A value such as 6.5 does not keep its half in this type.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMesDecTerc_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeMesesFerias_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMesesFerias_Res", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorBaseFerias_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorBaseFerias_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorBaseDecTerc_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorBaseDecTerc_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFGTSDecTerc_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorFGTSDecTerc_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Complementar_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_Res() As UAUADODB.Parameter
            Get
                ' Int holds -2,147,483,648 to 2,147,483,647. NumCapRH_Res uses the same type and
                ' range.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Res", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorIndenizacaoAviso_Res() As UAUADODB.Parameter
            Get
                ' ValorIndenizacaoAviso_Res is the adDouble amount, while IndenizacaoAviso_Res is
                ' a Bit flag. The names are close but the types differ, so binding one in place of
                ' the other changes what is sent.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorIndenizacaoAviso_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRes_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRes_Res", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Res() As UAUADODB.Parameter
            Get
                ' UsrCad_Res has a width of 8. An eight-character user code fits, but a
                ' nine-character one does not fit this parameter's declared size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Res", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Res", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAliqInss_Res() As UAUADODB.Parameter
            Get
                ' PorcAliqInss_Res is a rate like PorcAliqIRRF_Res, but it passes 18 and 6. The
                ' two rate parameters do not share a declaration, so changing one leaves the other
                ' as it is.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqInss_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribFGTSDecTerc_Res() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTSDecTerc_Res", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PagarFGTSSefip_Res() As UAUADODB.Parameter
            Get
                ' PagarFGTSSefip_Res closes the list of factories. A column that needs a parameter
                ' gets its own Shared property built the same way, named "@" plus the column name,
                ' with the overload that matches its type.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PagarFGTSSefip_Res", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

End Class
