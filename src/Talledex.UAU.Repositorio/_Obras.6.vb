' Builds the ADO command parameters, composite key, cursor positioning, join access and
' required-field checks for the _Obras entity, which inherits SqlClientEntity. CreateParameters
' appends one shared Parameters entry per column to a command. GetPrimaryKeyFields names the two
' key columns. Item moves the base cursor to a row by rewinding and stepping forward. Joins lazily
' attaches a JoinsProxy to the base query. ValidaDados runs the not-null checks on an ObrasInfo
' and lets any ExceptionValoresInvalidos propagate to its caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.dbTransaction
Imports UAUADODB

Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity

#Region "SqlParameter"

    ''' <summary>
    ''' Appends every column parameter in a fixed sequence. ADO commands usually bind parameters by
    ''' position, so the order here must match the placeholders in the command text; inserting,
    ''' removing or reordering a line shifts every later value onto the wrong column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Cod_obr)
        cmd.Parameters.Append(Parameters.Fisc_obr)
        cmd.Parameters.Append(Parameters.Descr_obr)
        cmd.Parameters.Append(Parameters.Ender_obr)
        cmd.Parameters.Append(Parameters.Setor_obr)
        cmd.Parameters.Append(Parameters.Cid_obr)
        cmd.Parameters.Append(Parameters.Uf_obr)
        cmd.Parameters.Append(Parameters.Cep_obr)
        cmd.Parameters.Append(Parameters.Dtini_obr)
        cmd.Parameters.Append(Parameters.Dtfim_obr)
        cmd.Parameters.Append(Parameters.Status_obr)
        cmd.Parameters.Append(Parameters.Fone_obr)
        cmd.Parameters.Append(Parameters.Fax_obr)
        cmd.Parameters.Append(Parameters.CodGrupo_obr)
        cmd.Parameters.Append(Parameters.TipoObra_obr)
        cmd.Parameters.Append(Parameters.FiscRec_obr)
        cmd.Parameters.Append(Parameters.EnderEntr_obr)
        cmd.Parameters.Append(Parameters.SetorEntr_obr)
        cmd.Parameters.Append(Parameters.CidEntr_obr)
        cmd.Parameters.Append(Parameters.UfEntr_obr)
        cmd.Parameters.Append(Parameters.CepEntr_obr)
        cmd.Parameters.Append(Parameters.TipoOC_obr)
        cmd.Parameters.Append(Parameters.EmpPaga_obr)
        cmd.Parameters.Append(Parameters.EmpFatura_obr)
        cmd.Parameters.Append(Parameters.CodObrNet_obr)
        cmd.Parameters.Append(Parameters.CodCentroCustoNet_obr)
        cmd.Parameters.Append(Parameters.CodEnderEntregaNet_obr)
        cmd.Parameters.Append(Parameters.CodRegiaoNet_obr)
        cmd.Parameters.Append(Parameters.DataCad_obr)
        cmd.Parameters.Append(Parameters.UsrCad_obr)
        cmd.Parameters.Append(Parameters.DataAlt_obr)
        cmd.Parameters.Append(Parameters.UsrAlt_obr)
        cmd.Parameters.Append(Parameters.Anexos_obr)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_obr)
        cmd.Parameters.Append(Parameters.Multa_obr)
        cmd.Parameters.Append(Parameters.Juros_obr)
        cmd.Parameters.Append(Parameters.JurosContrato_obr)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_obr)
        cmd.Parameters.Append(Parameters.TipoUtilFis_Obr)
        cmd.Parameters.Append(Parameters.TipoUtilFin_Obr)
        cmd.Parameters.Append(Parameters.FoneEntr_obr)
        cmd.Parameters.Append(Parameters.FaxEntr_obr)
        cmd.Parameters.Append(Parameters.MesReplanejar_obr)
        cmd.Parameters.Append(Parameters.ContaPlc_obr)
        cmd.Parameters.Append(Parameters.ContaBanco_obr)
        cmd.Parameters.Append(Parameters.NumeroBanco_obr)
        cmd.Parameters.Append(Parameters.Carteira_obr)
        cmd.Parameters.Append(Parameters.LotacaoFolha_obr)
        cmd.Parameters.Append(Parameters.CEI_obr)
        cmd.Parameters.Append(Parameters.NumCid_obr)
        cmd.Parameters.Append(Parameters.NumCidEntr_obr)
        cmd.Parameters.Append(Parameters.PorcTolEntrega_obr)
        cmd.Parameters.Append(Parameters.ContaBancoPg_obr)
        cmd.Parameters.Append(Parameters.NumeroBancoPg_obr)
        cmd.Parameters.Append(Parameters.Empresa_obr)
        cmd.Parameters.Append(Parameters.NumeroBancoAdm_obr)
        cmd.Parameters.Append(Parameters.ContaBancoAdm_obr)
        cmd.Parameters.Append(Parameters.CarteiraAdm_obr)
        cmd.Parameters.Append(Parameters.ValidaFeriado_Obr)
        cmd.Parameters.Append(Parameters.NumSet_obr)
        cmd.Parameters.Append(Parameters.NumContEmpree_obr)
        cmd.Parameters.Append(Parameters.NumEmpree_obr)
        cmd.Parameters.Append(Parameters.ReajusteAnual_obr)
        cmd.Parameters.Append(Parameters.DataLancamento_obr)
        cmd.Parameters.Append(Parameters.NumCreci_obr)
        cmd.Parameters.Append(Parameters.TipoCreci_obr)
        cmd.Parameters.Append(Parameters.FimAnuncio_obr)
        cmd.Parameters.Append(Parameters.DiaUtil_Obr)
        cmd.Parameters.Append(Parameters.EmpresaIntermediadora_Obr)
        cmd.Parameters.Append(Parameters.EmpSet_obr)
        cmd.Parameters.Append(Parameters.CustoDesembolso_Obr)
        cmd.Parameters.Append(Parameters.DDDFone_Obr)
        cmd.Parameters.Append(Parameters.DDDFoneEntr_Obr)
        cmd.Parameters.Append(Parameters.DDDFax_Obr)
        cmd.Parameters.Append(Parameters.DDDFaxEnt_Obr)
        cmd.Parameters.Append(Parameters.BoletoDetalhado_obr)
        cmd.Parameters.Append(Parameters.PorcTxAdm_Obr)
        cmd.Parameters.Append(Parameters.FecharMesAutomatico_obr)
        cmd.Parameters.Append(Parameters.TipoCaucaoTxAdm_Obr)
        cmd.Parameters.Append(Parameters.CaucaoTxAdm_Obr)
        cmd.Parameters.Append(Parameters.ImpostosTxAdm_Obr)
        cmd.Parameters.Append(Parameters.NumPcbObra_obr)
        cmd.Parameters.Append(Parameters.NumPcbAdm_obr)
        cmd.Parameters.Append(Parameters.NumPcbAvulso_obr)
        cmd.Parameters.Append(Parameters.AtInat_obr)
        cmd.Parameters.Append(Parameters.TipoTxAdm_Obr)
        cmd.Parameters.Append(Parameters.ApropriarCustoDtPgto_Obr)
        cmd.Parameters.Append(Parameters.ProcessoPago_Obr)
        cmd.Parameters.Append(Parameters.NumeroBancoBI_obr)
        cmd.Parameters.Append(Parameters.ContaBi_obr)
        cmd.Parameters.Append(Parameters.PorcTotPrecoUnit_Obr)
        cmd.Parameters.Append(Parameters.ApontSiAplic_obr)
        cmd.Parameters.Append(Parameters.ControlaEstornoPL_obr)
        cmd.Parameters.Append(Parameters.FiscFolha_obr)
        cmd.Parameters.Append(Parameters.ParcCustaAdm_obr)
        cmd.Parameters.Append(Parameters.ConvenioBancoPg_obr)
        cmd.Parameters.Append(Parameters.ControlaValorLimite_obr)
        cmd.Parameters.Append(Parameters.PorcInadimp_obr)
        cmd.Parameters.Append(Parameters.ControleSolicitacao_obr)
        cmd.Parameters.Append(Parameters.ObraTipoDepart_Obr)
        cmd.Parameters.Append(Parameters.CodGrupoContabil_obr)
        cmd.Parameters.Append(Parameters.ControlaServExterno_obr)
        cmd.Parameters.Append(Parameters.MaxParcelamento_obr)
        cmd.Parameters.Append(Parameters.ModalidadesCartao_obr)
        cmd.Parameters.Append(Parameters.FiscControleFin_obr)
        cmd.Parameters.Append(Parameters.CodPesObra_obr)
        cmd.Parameters.Append(Parameters.PorcTotPrecoUnitReducao_Obr)
        ' The last appended entry; any new column parameter added below it must also have a
        ' matching placeholder at the same position in the command text.
        cmd.Parameters.Append(Parameters.NumPcbAvulsoPIX_obr)

    End Sub

#End Region

#Region "PrimaryKey"

    ''' <summary>
    ''' The key has two columns, so a record is identified by the pair of Cod_obr and Empresa_obr.
    ''' The same Cod_obr may appear under different Empresa_obr values, and callers matching on the
    ''' key need both values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Cod_obr", "Empresa_obr"}
    End Function

#End Region

#Region "ItemIndex"

    ''' <summary>
    ''' posiciona o cursor em uma linha especifica
    ''' </summary>
    ''' <param name="Index"></param>Indice da linha que deve ser selecionada.
	''' <remarks></remarks>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past the row count rewinds and then moves forward once per row after
		' the first, which carries the cursor to the last row.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()

			' The loop runs RowCount - 1 times. For example, with RowCount 5 and Index 7 it moves
			' four times from the first row and lands on the last row. With RowCount 0, any Index
			' of 0 or more enters this branch and the loop does not run, so only the rewind
			' happens.
			For i As Integer = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		' Negative indexes are not rejected; they and zero both leave the cursor on the first row
		' after the rewind.
		If (Index <= 0) Then
			MyBase.Rewind()
			Exit Sub
		End If
		' The cursor always restarts from the first row, so each call costs Index moves no matter
		' where the cursor was before.
		MyBase.Rewind()


		' The loop makes Index moves, so Index is zero-based. For example, Index 3 runs i = 0 to
		' 2, which is three MoveNext calls, and ends on the fourth row.
		For i As Integer = 0 To (Index - 1)
			MyBase.MoveNext()
		Next

	End Sub

#End Region

#Region "JoinsProxy"

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and registered with the query only on first access. Later reads
			' return the same instance, so joins added through it accumulate on one query rather
			' than replacing each other.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

    Private Sub ValidaDados(ByVal objObrasInfo As ObrasInfo)
        Try
            ' Validation currently consists only of the not-null checks. A failure there leaves
            ' this method through the rethrow, unchanged.
            ValidaDadosNotNull(objObrasInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so callers
            ' see the ExceptionValoresInvalidos raised in ValidaDadosNotNull.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal codObra As String, ByVal Empresa_obr As Short)
    End Sub

    ''' <summary>
    ''' Collects the names of every missing required field before failing, so one exception reports
    ''' all of them at once. For example, if Cod_obr and Cep_obr are both Nothing, the list becomes
    ''' "Cod_obr,Cep_obr," with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObrasInfo As ObrasInfo)
        Dim camposNotNull As String = ""

        Try

            ' The string fields are tested only with Is Nothing, so a field holding an empty
            ' string passes this check.
            If objObrasInfo.Cod_obr Is Nothing Then camposNotNull = camposNotNull + "Cod_obr,"

            If objObrasInfo.Fisc_obr Is Nothing Then camposNotNull = camposNotNull + "Fisc_obr,"

            If objObrasInfo.Descr_obr Is Nothing Then camposNotNull = camposNotNull + "Descr_obr,"

            If objObrasInfo.Cep_obr Is Nothing Then camposNotNull = camposNotNull + "Cep_obr,"

            ' The two date fields are not tested with Is Nothing. Each is compared with a midnight
            ' value, and a match counts as missing.
            If objObrasInfo.Dtini_obr = "#12:00:00 AM#" Then camposNotNull = camposNotNull + "Dtini_obr,"

            If objObrasInfo.Dtfim_obr = "#12:00:00 AM#" Then camposNotNull = camposNotNull + "Dtfim_obr,"

            If objObrasInfo.FiscRec_obr Is Nothing Then camposNotNull = camposNotNull + "FiscRec_obr,"

            If objObrasInfo.CepEntr_obr Is Nothing Then camposNotNull = camposNotNull + "CepEntr_obr,"

            If objObrasInfo.FiscFolha_obr Is Nothing Then camposNotNull = camposNotNull + "FiscFolha_obr,"

            ' The exception is thrown only when at least one name was collected. The accumulated
            ' list is passed as the second argument, with the trailing comma still attached.
            If camposNotNull <> "" Then Throw New ExceptionValoresInvalidos("", camposNotNull)

        Catch ex As Exception
            ' Rethrows whatever the checks raised, including the ExceptionValoresInvalidos above,
            ' without wrapping it.
            Throw
        End Try
    End Sub

End Class
