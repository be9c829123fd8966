' Supplies the persistence side of _Rescisao. It binds every Parameters field to an ADO command,
' names the two-column primary key, positions the record cursor by index, exposes a lazily built
' join proxy and checks required dates. CreateParameters fills a Command in one fixed sequence,
' while GetPrimaryKeyFields gives the SqlClientEntity base the key column names. Item and Joins
' work on state that the class and its base keep: the row cursor and the Query object. ValidaDados
' is the validation entry point and hands off to ValidaDadosNotNull, which gathers every missing
' date into a single exception.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity
	
	' Declara uma variável interna para o objeto JoinsProxy

#Region " Parameters Mapping "

	''' <summary>
	''' Parameters are appended in one fixed sequence, starting with the two key fields. ADO binds
	''' command parameters by position, so a new field must be inserted at the point where the
	''' command text expects it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.NumCapRH_Res)
		cmd.Parameters.Append(Parameters.Num_Res)
		cmd.Parameters.Append(Parameters.DataRescisao_Res)
		cmd.Parameters.Append(Parameters.DataAviso_Res)
		cmd.Parameters.Append(Parameters.QtdeFerias_Res)
		cmd.Parameters.Append(Parameters.ValorTetoINSS_Res)
		cmd.Parameters.Append(Parameters.IndenizacaoAviso_Res)
		cmd.Parameters.Append(Parameters.Aviso_Res)
		cmd.Parameters.Append(Parameters.AvisoIndenizado_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasAviso_Res)
		cmd.Parameters.Append(Parameters.IndMesConvencao_Res)
		cmd.Parameters.Append(Parameters.FimContratoExperiencia_Res)
		cmd.Parameters.Append(Parameters.ValorAdiantamento_Res)
		cmd.Parameters.Append(Parameters.ValorFGTSAnt_Res)
		cmd.Parameters.Append(Parameters.ValorFGTSMulta_Res)
		cmd.Parameters.Append(Parameters.QtdeHoraTrab_Res)
		cmd.Parameters.Append(Parameters.ValorSalario_Res)
		cmd.Parameters.Append(Parameters.ValorMedias_Res)
		cmd.Parameters.Append(Parameters.Semana_Res)
		cmd.Parameters.Append(Parameters.DataMedia_Res)
		cmd.Parameters.Append(Parameters.CalculaDSR_Res)
		cmd.Parameters.Append(Parameters.NumMesesMedia_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasDSR_Res)
		cmd.Parameters.Append(Parameters.DescValeTrans_Res)
		cmd.Parameters.Append(Parameters.ValorFixo_Res)
		cmd.Parameters.Append(Parameters.PagaDecTerceiro_Res)
		cmd.Parameters.Append(Parameters.CodSaqueFGTS_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasFerColetivas_Res)
		cmd.Parameters.Append(Parameters.HorasExtras_Res)
		cmd.Parameters.Append(Parameters.ValorMediasFerias_Res)
		cmd.Parameters.Append(Parameters.MesAntFechado_Res)
		cmd.Parameters.Append(Parameters.PagaMedia_Res)
		cmd.Parameters.Append(Parameters.TodosMeses_Res)
		cmd.Parameters.Append(Parameters.ValeTransSalBase_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasTrab_Res)
		cmd.Parameters.Append(Parameters.ValorProvento_Res)
		cmd.Parameters.Append(Parameters.ValorDesconto_Res)
		cmd.Parameters.Append(Parameters.ValorLiquido_Res)
		cmd.Parameters.Append(Parameters.ValorFGTS_Res)
		cmd.Parameters.Append(Parameters.ValorTribINSS_Res)
		cmd.Parameters.Append(Parameters.ValorTribFGTS_Res)
		cmd.Parameters.Append(Parameters.ValorTribIRRF_Res)
		cmd.Parameters.Append(Parameters.QtdeFaltas_Res)
		cmd.Parameters.Append(Parameters.PorcAliqIRRF_Res)
		cmd.Parameters.Append(Parameters.QtdeHoraExt_Res)
		cmd.Parameters.Append(Parameters.QtdeMesDecTerc_Res)
		cmd.Parameters.Append(Parameters.QtdeMesesFerias_Res)
		cmd.Parameters.Append(Parameters.ValorBaseFerias_Res)
		cmd.Parameters.Append(Parameters.ValorBaseDecTerc_Res)
		cmd.Parameters.Append(Parameters.ValorFGTSDecTerc_Res)
		cmd.Parameters.Append(Parameters.Complementar_Res)
		cmd.Parameters.Append(Parameters.NumProc_Res)
		cmd.Parameters.Append(Parameters.ValorIndenizacaoAviso_Res)
		cmd.Parameters.Append(Parameters.TipoRes_Res)
		cmd.Parameters.Append(Parameters.UsrCad_Res)
		cmd.Parameters.Append(Parameters.DataCad_Res)
		cmd.Parameters.Append(Parameters.PorcAliqInss_Res)
		cmd.Parameters.Append(Parameters.ValorTribFGTSDecTerc_Res)
		cmd.Parameters.Append(Parameters.PagarFGTSSefip_Res)
		cmd.Parameters.Append(Parameters.ValorSalFamilia_Res)
		cmd.Parameters.Append(Parameters.TipoResContrato_Res)
		cmd.Parameters.Append(Parameters.UsrGerGrrf_Res)
		cmd.Parameters.Append(Parameters.DataGerGrrf_Res)
		cmd.Parameters.Append(Parameters.EmpresaProc_Res)
		cmd.Parameters.Append(Parameters.ObraProc_Res)
		cmd.Parameters.Append(Parameters.DataInicAviso_Res)
		cmd.Parameters.Append(Parameters.ValorRemuneracao_Res)
		cmd.Parameters.Append(Parameters.QtdeRemuneracao_Res)
		cmd.Parameters.Append(Parameters.DataPgto_Res)
		cmd.Parameters.Append(Parameters.TipoSaldoSalario_Res)
		cmd.Parameters.Append(Parameters.TipoCalculoFalta_Res)
		cmd.Parameters.Append(Parameters.ValorProvRemuneracao_Res)
		cmd.Parameters.Append(Parameters.ValorDescRemuneracao_Res)
		cmd.Parameters.Append(Parameters.ValorMediasDecTerc_Res)
		cmd.Parameters.Append(Parameters.DescValeTransEntregue_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasUteisTrab_Res)
		cmd.Parameters.Append(Parameters.CAP_Res)
		cmd.Parameters.Append(Parameters.DataSefip_Res)
		cmd.Parameters.Append(Parameters.ValorFGTSExtrato_Res)
		cmd.Parameters.Append(Parameters.ValorMediasFeriasVenc_Res)
		cmd.Parameters.Append(Parameters.UsrAprov_Res)
		cmd.Parameters.Append(Parameters.DataAprov_Res)
		cmd.Parameters.Append(Parameters.Aprovada_Res)
		cmd.Parameters.Append(Parameters.Anexos_Res)
		cmd.Parameters.Append(Parameters.QtdeDiasUteis_Res)
		cmd.Parameters.Append(Parameters.DataPrevistaPgto_Res)
		cmd.Parameters.Append(Parameters.ValorSalBase_Res)
		cmd.Parameters.Append(Parameters.CodCargo_Res)
		cmd.Parameters.Append(Parameters.NumFunc_Res)
		cmd.Parameters.Append(Parameters.DataFimAviso_Res)
		cmd.Parameters.Append(Parameters.QtdeAvisoPrevioTrab_Res)
		cmd.Parameters.Append(Parameters.QtdeAvisoPrevioTrabDesc_Res)
		cmd.Parameters.Append(Parameters.QtdeAvisoPrevioTrabInd_Res)
		cmd.Parameters.Append(Parameters.QtdeAvisoPrevioInd_Res)
		cmd.Parameters.Append(Parameters.CodDep_Res)
		cmd.Parameters.Append(Parameters.NumReintegracao_Res)
		cmd.Parameters.Append(Parameters.NumSeqAvPr_Res)
		cmd.Parameters.Append(Parameters.DataProjetada_Res)
		cmd.Parameters.Append(Parameters.BaseBrutaIRRF_Res)
		cmd.Parameters.Append(Parameters.VlrDedIRRFPensao_Res)
		cmd.Parameters.Append(Parameters.IndicaCalculoIRRF_Res)
		cmd.Parameters.Append(Parameters.BaseBrutaIRRFDecterc_Res)
		cmd.Parameters.Append(Parameters.VlrDedIRRFPensaoDecterc_Res)
		cmd.Parameters.Append(Parameters.VlrDedIRRFDependente_Res)
	End Sub

#End Region
	
#Region "Where Clause"

    ''' <summary>
    ''' Returns the composite key as column names, in the same order as the first two parameters in
    ''' CreateParameters. ValidaDELETE takes the same pair as an Integer and a Byte, so Num_Res
    ''' values there are limited to 0 through 255.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"NumCapRH_Res", "Num_Res"}
    End Function

#End Region

    Public Sub Item(ByVal Index As Integer)
    	' An index at or past the end moves to the last row. For example, with RowCount 3 and
    	' Index 5, MoveNext runs 2 times and the cursor ends on the third row.
    	If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop runs RowCount - 1 times. With RowCount 0 and Index 0 this branch is taken
			' and the loop runs zero times, so only the Rewind happens.
			For x as Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' Index is zero-based: Index 2 rewinds and then calls MoveNext twice, which lands on
			' the third row.
			Me.Rewind()
			For x As Integer = 0 To Index - 1
				Me.MoveNext()
			Next			
		End If
    End Sub
	
#Region "Join Functions"
	
    Public ReadOnly Property Joins As JoinsProxy 
        Get 
	        ' The proxy is built and registered with Query.SetJoins only on the first read. Every
	        ' later read returns that same instance, so the query keeps a single joins object.
	        If (_joins Is Nothing) Then 
		         _joins = New JoinsProxy()
	            Me.Query.SetJoins(_joins)
	        End If
	
	        Return _joins
        End Get
    End Property

#End Region	

#Region "Validação Dados"

	Private Sub ValidaDados(ByVal objRescisaoInfo As RescisaoInfo)
		' The bare Throw rethrows the original exception with its stack trace intact, so callers
		' see the failure from ValidaDadosNotNull unchanged.
		Try


		ValidaDadosNotNull(objRescisaoInfo)

		Catch ex As System.Exception
			Throw
		End Try
	End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_Res As Integer, ByVal Num_Res As Byte)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objRescisaoInfo As RescisaoInfo)
		Dim Msg As String = ""

		Try
		' A date literal holding only midnight equals the default Date value (1 January of year
		' 1). An unset Date field holds that value, so this test catches dates that were never
		' filled in.
		If objRescisaoInfo.DataRescisao_Res = #12:00:00 AM# Then
			Msg = Msg & "DataRescisao_Res,"
		End If

		If objRescisaoInfo.DataAviso_Res = #12:00:00 AM# Then
			Msg = Msg & "DataAviso_Res,"
		End If

		If objRescisaoInfo.DataSefip_Res = #12:00:00 AM# Then
			Msg = Msg & "DataSefip_Res,"
		End If

		If objRescisaoInfo.DataProjetada_Res = #12:00:00 AM# Then
			Msg = Msg & "DataProjetada_Res,"
		End If

		' All four dates are checked before anything is thrown, so one exception lists every
		' missing date. With DataAviso_Res and DataSefip_Res unset, the message is
		' "DataAviso_Res,DataSefip_Res,", trailing comma included.
		If Msg <> "" Then
			Throw (New ExceptionValoresInvalidos("", Msg))
		End If

        Catch ex As System.Exception
			Throw
		End Try

	End Sub

#End Region

End Class
