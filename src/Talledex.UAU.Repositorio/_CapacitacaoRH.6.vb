' Maps one table row for the base SqlClientEntity, which holds the current record, the row count,
' the cursor and the query. CreateParameters loads a command with one parameter per column.
' GetPrimaryKeyFields names the single key column. Item moves the shared cursor to a given row.
' Joins lazily creates one join proxy and registers it with the base query. ValidaDados runs the
' non-null checks and passes their exception on to the caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _CapacitacaoRH
   Inherits SqlClientEntity

   ''' <summary>
   ''' Appends every column parameter from the _CapacitacaoRH.Parameters set to the given command,
   ''' one per column, in a fixed sequence. ADO commands that bind by position read parameters in
   ''' the order they were appended. A new column's parameter should therefore go in the slot that
   ''' matches its place in the command text, not simply at the end.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command)

      ' The key column Num_CapRH is appended first; the rest follow in the declared column
      ' sequence.
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Num_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodPes_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DtAdimissao_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DtDemissao_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.MotivoDemi_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Curr_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Anexos_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.PorcAdiant_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Adiant_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Empresa_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Obra_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodSitR_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodCTrab_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodSitF_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodPesSind_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodRes_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodVinc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodMov_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodCargo_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumFunc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.MatFunc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.PisPasep_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.SerieCT_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NacaoCT_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.UfCt_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContSindical_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContSindicalMes_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContInss_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.OptFGTS_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataOpcFgts_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataRetFgts_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.TipoSal_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.HoraTrab_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataRescisao_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.AdicAdiant_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.FeriasVenc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DepIrrf_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DepSalFam_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.HoraTrabSem_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.BaseInss_Caprh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.RecInss_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.BaseIrrf_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.RecIrrf_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.VerbaFixa_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Dependente_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ArredAnt_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumCartao_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.PorcAlim_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CartaoPonto_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ValFgtsAc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.TxConvencao_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ValDecTercAc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ValSaldoDev_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.QtdeFerias_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumCracha_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataFerias_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ValeRef_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataRetLic_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.SegVida_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ValeTransp_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.LivroReg_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.FolhaReg_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CartTrab_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataAfastCorr_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DvSerieCt_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NomeAbrev_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.MatInss_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Substituicao_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumHor_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Foto_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.AtInat_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Funcionario_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DiasContratoExp_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DiasContratoExpProrr_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.Estagiario_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContConfederativa_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContAssociativa_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.PorcAlimFGTSRes_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.TipoContrato_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodDep_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.CodMovRes_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataAlt_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.UsrAlt_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.EmpresaProc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ObraProc_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.TipoEmissao_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataEmissaoCT_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.OcorrenciaSefip_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.MotivoEstabilidade_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.DataTermEstab_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumEndBeneficio_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.MatriculaBeneficio_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.RegimeJornada_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.NumHorTr_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.FeriasColetivas_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.EmpAdmissao_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ObraAdmissao_CapRH)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.BancoHora_CapRh)
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.ContabilizaPagadora_CapRh)
      ' This is the last parameter, so a command built here carries exactly the parameters listed
      ' above and nothing else.
      cmd.Parameters.Append(_CapacitacaoRH.Parameters.IndicaCalculoIRRF_CapRh)

   End Sub

   ''' <summary>
   ''' Tells the base entity which columns identify a row. Here that is the single column Num_CapRH.
   ''' A new array is built on each call, so a caller that changes the returned array does not
   ''' affect later calls.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()

      Return New String() {"Num_CapRH"}

   End Function

   Public Sub Item(ByVal Index As Int32)
      '<summary>Define registro atual da Coleção.
      '</summary>
      '<param name="Index">Indice do Registro desejado.</param>
      Dim i As Int32

      ' An index at or past RowCount steps once per row after the first. With 3 rows that is
      ' 2 moves, which leaves the cursor on the last row.
      If Index >= MyBase.RowCount Then
         ' With RowCount 0 the loop bounds run from 0 to -2, so no move happens and the cursor
         ' stays rewound.
         MyBase.Rewind()
         ' The loop runs RowCount - 1 times because Rewind already places the cursor on the first
         ' row.
         For i = 0 To MyBase.RowCount - 2
            MyBase.MoveNext()
         Next
         Exit Sub
      End If

      ' Negative indexes are clamped to the first row instead of raising an error.
      If Index <= 0 Then
         MyBase.Rewind()
         Exit Sub
      End If

      ' Index is zero-based. With 5 rows and Index 2, Rewind lands on row 0 and two MoveNext calls
      ' leave the cursor on the third row.
      MyBase.Rewind()
      For i = 0 To Index - 1
         MyBase.MoveNext()
      Next

   End Sub

   ''' <summary>
   ''' Returns the single join proxy for this entity's query, creating it on first access.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy

      Get
         ' The proxy is created and attached only once. Later calls return the same instance, so
         ' joins added through it build up on the same query instead of being replaced.
         If _joins Is Nothing Then
            _joins = New JoinsProxy()
            ' The proxy must be registered with the query before it is returned. Otherwise joins
            ' added by the caller would not reach the query the base class runs.
            MyBase.Query.SetJoins(_joins)
         End If

         Return _joins
      End Get

   End Property

   ''' <summary>
   ''' Validation entry point for a CapacitacaoRHInfo. It currently delegates only to the non-null
   ''' checks.
   ''' </summary>
   Private Sub ValidaDados(ByVal objCapacitacaoRHInfo As CapacitacaoRHInfo)

      ' The bare Throw in the Catch rethrows the original exception unchanged, so callers still
      ' receive ExceptionValoresInvalidos with its message and stack.
      Try
         ValidaDadosNotNull(objCapacitacaoRHInfo)
      Catch
         Throw
      End Try

   End Sub

   Private Sub ValidaDELETE(ByVal Num_CapRH As Integer)

   End Sub

   ''' <summary>
   ''' Collects required-field messages into one string and raises a single
   ''' ExceptionValoresInvalidos holding all of them, rather than stopping at the first failure.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objCapacitacaoRHInfo As CapacitacaoRHInfo)

      Dim strErro As String
      ' The error text starts empty; an empty string means the record passed.
      strErro = ""

      Try

         ' The exception is raised only when at least one message was added to the error text.
         If (strErro <> "") Then
            Throw New ExceptionValoresInvalidos("", strErro)
         End If

      Catch
         Throw
      End Try

   End Sub

End Class
