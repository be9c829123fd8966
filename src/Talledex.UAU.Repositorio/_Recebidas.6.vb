' Supplies the database plumbing for the _Recebidas entity: the ADO command parameters, the
' seven-column primary key, positioning on a row by index, a joins proxy, and checks for required
' fields. CreateParameters takes every value from Parameters and appends it to a UAUADODB.Command
' in one fixed sequence. Item moves the cursor it shares with the SqlClientEntity base through
' Rewind and MoveNext, bounded by RowCount. ValidaDados passes the record to ValidaDadosNotNull,
' which gathers every missing field and raises a single exception naming all of them.
#Region "Imports"
Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity


	#Region "Constructors"

	''' <summary>
	''' Appends the parameters to the command
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		' Set the Parameters for the database operation.
		cmd.Parameters.Append(Parameters.Empresa_rec)
		cmd.Parameters.Append(Parameters.NumVend_Rec)
		cmd.Parameters.Append(Parameters.Obra_Rec)
		cmd.Parameters.Append(Parameters.NumParc_Rec)
		cmd.Parameters.Append(Parameters.ParcType_Rec)
		cmd.Parameters.Append(Parameters.Tipo_Rec)
		cmd.Parameters.Append(Parameters.NumParcGer_Rec)
		cmd.Parameters.Append(Parameters.NumReceb_Rec)
		cmd.Parameters.Append(Parameters.Data_Rec)
		cmd.Parameters.Append(Parameters.PorcentVl_Rec)
		cmd.Parameters.Append(Parameters.Valor_Rec)
		cmd.Parameters.Append(Parameters.ValorConf_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecao_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecaoConf_Rec)
		cmd.Parameters.Append(Parameters.VlMulta_Rec)
		cmd.Parameters.Append(Parameters.VlMultaConf_Rec)
		cmd.Parameters.Append(Parameters.VlJurosParc_Rec)
		cmd.Parameters.Append(Parameters.VlJurosParcConf_Rec)
		cmd.Parameters.Append(Parameters.VlJuros_Rec)
		cmd.Parameters.Append(Parameters.VlJurosConf_Rec)
		cmd.Parameters.Append(Parameters.VlDesconto_Rec)
		cmd.Parameters.Append(Parameters.VlDescontoConf_Rec)
		cmd.Parameters.Append(Parameters.VlAcresConf_Rec)
		cmd.Parameters.Append(Parameters.VlAcres_Rec)
		cmd.Parameters.Append(Parameters.Status_Rec)
		cmd.Parameters.Append(Parameters.User_Rec)
		cmd.Parameters.Append(Parameters.UserDesc_Rec)
		cmd.Parameters.Append(Parameters.OrigParc_Rec)
		cmd.Parameters.Append(Parameters.DataVenci_Rec)
		cmd.Parameters.Append(Parameters.Cliente_Rec)
		cmd.Parameters.Append(Parameters.EParte_Rec)
		cmd.Parameters.Append(Parameters.JurosParc_Rec)
		cmd.Parameters.Append(Parameters.ComoParc_Rec)
		cmd.Parameters.Append(Parameters.IdxReaj_Rec)
		cmd.Parameters.Append(Parameters.AmortParc_Rec)
		cmd.Parameters.Append(Parameters.BegEndParc_Rec)
		cmd.Parameters.Append(Parameters.DtIdxParc_Rec)
		cmd.Parameters.Append(Parameters.DtJurParc_Rec)
		cmd.Parameters.Append(Parameters.Cap_Rec)
		cmd.Parameters.Append(Parameters.TotParc_Rec)
		cmd.Parameters.Append(Parameters.DtParc_Rec)
		cmd.Parameters.Append(Parameters.ValorResiduo_Rec)
		cmd.Parameters.Append(Parameters.GrupoIdx_Rec)
		cmd.Parameters.Append(Parameters.GrupoParc_Rec)
		cmd.Parameters.Append(Parameters.DtCalReaj_Rec)
		cmd.Parameters.Append(Parameters.VlrDescAdiant_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecaoAtrConf_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecaoAtr_Rec)
		cmd.Parameters.Append(Parameters.CapCorrecaoAtr_Rec)
		cmd.Parameters.Append(Parameters.CapJuros_Rec)
		cmd.Parameters.Append(Parameters.CapCorrecao_Rec)
		cmd.Parameters.Append(Parameters.CapMulta_Rec)
		cmd.Parameters.Append(Parameters.CapJurosAtr_Rec)
		cmd.Parameters.Append(Parameters.CapAcrescimo_Rec)
		cmd.Parameters.Append(Parameters.CapDesconto_Rec)
		cmd.Parameters.Append(Parameters.Anexos_Rec)
		cmd.Parameters.Append(Parameters.CapDescontoAntec_Rec)
		cmd.Parameters.Append(Parameters.VlJurosParcEmb_Rec)
		cmd.Parameters.Append(Parameters.VlJurosParcEmbConf_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecaoEmb_Rec)
		cmd.Parameters.Append(Parameters.VlCorrecaoEmbConf_Rec)
		cmd.Parameters.Append(Parameters.CapTaxaBol_Rec)
		cmd.Parameters.Append(Parameters.VlTaxaBol_Rec)
		cmd.Parameters.Append(Parameters.VlTaxaBolConf_Rec)
		cmd.Parameters.Append(Parameters.NumCtp_Rec)
		cmd.Parameters.Append(Parameters.OrigemCusta_Rec)
		cmd.Parameters.Append(Parameters.CobrarMulta_rec)
		cmd.Parameters.Append(Parameters.CobrarJurosAtr_rec)
		cmd.Parameters.Append(Parameters.CobrarTxAdm_rec)
		cmd.Parameters.Append(Parameters.CobrarImposto_rec)
		cmd.Parameters.Append(Parameters.CobrarCorrecao_rec)
		cmd.Parameters.Append(Parameters.CobrarCPMF_rec)
		cmd.Parameters.Append(Parameters.RepassarLocador_rec)
		cmd.Parameters.Append(Parameters.ValDescontoCusta_rec)
		cmd.Parameters.Append(Parameters.ValDescontoCustaConf_rec)
		cmd.Parameters.Append(Parameters.CapDescontoCusta_rec)
		cmd.Parameters.Append(Parameters.ValDescontoImposto_rec)
		cmd.Parameters.Append(Parameters.ValDescontoImpostoConf_rec)
		cmd.Parameters.Append(Parameters.TotParcGrupo_rec)
		cmd.Parameters.Append(Parameters.DataCad_Rec)
		cmd.Parameters.Append(Parameters.DtJurosComJuros_Rec)
		cmd.Parameters.Append(Parameters.Obs_rec)
		cmd.Parameters.Append(Parameters.DataIniPeriodoAluguel_rec)
		cmd.Parameters.Append(Parameters.CapRepasse_Rec)
		cmd.Parameters.Append(Parameters.NumeroBanco_rec)
		cmd.Parameters.Append(Parameters.ContaBanco_rec)
		cmd.Parameters.Append(Parameters.NumPcb_rec)
		cmd.Parameters.Append(Parameters.DataSegJuros_rec)
		cmd.Parameters.Append(Parameters.PorcSegJuros_rec)
		cmd.Parameters.Append(Parameters.CarenciaAtraso_rec)
		cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_rec)
		cmd.Parameters.Append(Parameters.CobrarJurosProRata_rec)
		cmd.Parameters.Append(Parameters.TipoSeguro_rec)
		cmd.Parameters.Append(Parameters.ValorPrincipalPrice_rec)
		cmd.Parameters.Append(Parameters.ValorJurosPrice_rec)
		cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_rec)
		cmd.Parameters.Append(Parameters.CapDescontoCondicional_rec)
		cmd.Parameters.Append(Parameters.ValDescontoCondicional_rec)
		cmd.Parameters.Append(Parameters.ValDescontoCondicionalConf_rec)
		' The append sequence sets each parameter's position in the command's Parameters
		' collection. Any added column must be appended at the point that matches its place in the
		' command text, or values will bind to the wrong columns.
		cmd.Parameters.Append(Parameters.NumMdrPreferencial_rec)

	End Sub

	#End Region

	#Region "Table Informations"
	''' <summary>
	''' The key is composite, so a row is identified only by all seven columns together. A matching
	''' RecebidasInfo has these as Empresa_rec (Int16), NumParcGer_Rec, NumParc_Rec and NumVend_Rec
	''' (Int32), and Obra_Rec, ParcType_Rec and Tipo_Rec (String).
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {
			"Empresa_rec",
			"NumParcGer_Rec",
			"NumParc_Rec",
			"NumVend_Rec",
			"Obra_Rec",
			"ParcType_Rec",
			"Tipo_Rec"
		}
	End Function

	#End Region


	#Region "Methods"

	''' <summary>
	''' Positions the shared cursor on the zero-based row Index by rewinding and then stepping
	''' forward, so the cost grows with Index rather than being a direct seek. Any out-of-range
	''' Index is clamped to the first or last row and raises no error.
	''' </summary>
	Public Sub Item(Index As Integer)

		' Index at or past RowCount calls MoveNext RowCount - 1 times from the first row, as
		' far as the last valid Index reaches. With 5 rows, Index 9 makes 4 calls, while Index
		' 4 makes 4.
		If Index >= RowCount Then
			Rewind()
			' When RowCount is 0 the range 0 To -2 is empty, so the cursor stays wherever Rewind
			' left it.
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
			Exit Sub
		ElseIf Index <= 0 Then
			' Zero and every negative Index both land on the first row.
			Rewind()
			Exit Sub
		End If

		' Navigate forward
		Rewind()
		' Each MoveNext advances one row. With RowCount 5 and Index 3, there are three calls from
		' row 0, ending on row 3.
		For i As Integer = 0 To Index - 1
			MoveNext()
		Next

	End Sub

	#End Region

    #Region "joins"

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created on first access and handed to Query.SetJoins only that once.
            ' Every later access returns the same instance, so joins added through it build up on
            ' the one query.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    #End Region

	#Region "Validação de dados"
	''' <summary>
	''' Only the not-null check runs here. The Catch rethrows unchanged, so
	''' ExceptionValoresInvalidos reaches the caller as it was raised.
	''' </summary>
	Private Sub ValidaDados(objRecebidasInfo As RecebidasInfo)

		Try
			ValidaDadosNotNull(objRecebidasInfo)



		Catch ex As Exception
			Throw
		End Try


	End Sub

	Private Sub ValidaDELETE(Empresa_rec As Int16, NumParcGer_Rec As Int32, NumParc_Rec As Int32, NumVend_Rec As Int32, Obra_Rec As String, ParcType_Rec As String, Tipo_Rec As String)
	End Sub

	Private Sub ValidaDadosNotNull(objRecebidasInfo As RecebidasInfo)

		' Collects the names of missing fields so one exception can report all of them instead of
		' stopping at the first.
		Dim sTmp As String = ""

		Try

			' Only reference-typed members are checked for Nothing. The integer key columns are
			' left out because their type cannot be Nothing.
			If objRecebidasInfo.Obra_Rec Is Nothing Then sTmp &= "Obra_Rec,"

			If objRecebidasInfo.ParcType_Rec Is Nothing Then sTmp &= "ParcType_Rec,"

			If objRecebidasInfo.Tipo_Rec Is Nothing Then sTmp &= "Tipo_Rec,"

			If objRecebidasInfo.CapCorrecaoAtr_Rec Is Nothing Then sTmp &= "CapCorrecaoAtr_Rec,"

			If objRecebidasInfo.CapJuros_Rec Is Nothing Then sTmp &= "CapJuros_Rec,"

			If objRecebidasInfo.CapCorrecao_Rec Is Nothing Then sTmp &= "CapCorrecao_Rec,"

			If objRecebidasInfo.CapMulta_Rec Is Nothing Then sTmp &= "CapMulta_Rec,"

			If objRecebidasInfo.CapJurosAtr_Rec Is Nothing Then sTmp &= "CapJurosAtr_Rec,"

			If objRecebidasInfo.CapAcrescimo_Rec Is Nothing Then sTmp &= "CapAcrescimo_Rec,"

			If objRecebidasInfo.CapDesconto_Rec Is Nothing Then sTmp &= "CapDesconto_Rec,"

			If objRecebidasInfo.CapDescontoAntec_Rec Is Nothing Then sTmp &= "CapDescontoAntec_Rec,"

			If objRecebidasInfo.CapDescontoCusta_rec Is Nothing Then sTmp &= "CapDescontoCusta_rec,"

			If objRecebidasInfo.DataCad_Rec = "#12:00:00 AM#" Then sTmp &= "DataCad_Rec,"

			If objRecebidasInfo.CapRepasse_Rec Is Nothing Then sTmp &= "CapRepasse_Rec,"

			' The message list keeps a trailing comma. For example, if Obra_Rec and Tipo_Rec are
			' Nothing, the second argument is "Obra_Rec,Tipo_Rec,". When no field is missing, sTmp
			' stays "" and the method returns without throwing.
			If sTmp <> "" Then Throw New ExceptionValoresInvalidos("", sTmp)

		Catch ex As Exception

			Throw

		End Try

	End Sub
	#End Region

End Class
