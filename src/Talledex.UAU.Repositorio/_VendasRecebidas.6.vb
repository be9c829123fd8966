' Copies a VendasRecebidasInfo object into the in-memory rows of a SqlClientEntity-based table and
' routes inserts, updates and deletes through validation before the base class acts. Rows are
' identified by the three-part key Empresa_vrec, Num_VRec and Obra_VRec. AddNew either reuses a
' loaded row with that key or appends one, then fills every column from the info object. The
' Delete overloads call the base delete and then remove the matching loaded row. The entity's
' current row position and DefaultView are shared state between these methods, so searches that
' move the cursor are wrapped with position save and restore where the caller's place matters.
Partial Public MustInherit Class _VendasRecebidas
   Inherits UAU.DAL.SqlClientEntity

   ''' <summary>
   ''' Works as an upsert against the rows already loaded. If a row with the same key exists, it
   ''' becomes the current row and every column below overwrites it. Otherwise a new row is appended
   ''' and filled. The method makes no database call of its own, so the filled row stays in the
   ''' entity.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
      Try
         ' Validation comes first, so if ValidaDados throws, no row has been appended or searched
         ' for yet.
         Me.ValidaDados(objVendasRecebidasInfo)
         ' RowCount is an integer used as a Boolean, so any nonzero count is True. For example,
         ' with 3 loaded rows the key lookup runs; with 0 rows there is nothing to search and a
         ' row is appended directly.
         If Me.RowCount Then
            Me.FindByPrimaryKey(objVendasRecebidasInfo)
            ' EOF after the key search means no loaded row matched. In that case a row is
            ' appended; when a match is found, the append is skipped and the found row is the one
            ' filled below.
            If Me.DefaultView.EOF Then
               MyBase.AddNew()
            End If
         Else
            ' With an empty entity, every call appends, even if the same key was added before in
            ' another instance.
            MyBase.AddNew()
         End If

         ' Key columns are assigned without a null test. On a reused row they rewrite the values
         ' the search already matched; on a new row they establish the key.
         Me.Empresa_vrec = objVendasRecebidasInfo.Empresa_vrec
         Me.Num_VRec = objVendasRecebidasInfo.Num_VRec
         Me.Obra_VRec = objVendasRecebidasInfo.Obra_VRec
         ' Nullable columns follow this pattern throughout: the source's null flag decides between
         ' SetColumnNull and a value copy. A null in the info object therefore clears whatever an
         ' existing row held, instead of keeping the old value or reading the typed property of a
         ' null column.
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Contrato_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Contrato_VRec)
         Else
            Me.Contrato_VRec = objVendasRecebidasInfo.Contrato_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Vendedor_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Vendedor_VRec)
         Else
            Me.Vendedor_VRec = objVendasRecebidasInfo.Vendedor_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Cliente_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Cliente_VRec)
         Else
            Me.Cliente_VRec = objVendasRecebidasInfo.Cliente_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ValorTot_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ValorTot_VRec)
         Else
            ' Monetary fields such as total, interest, fine and discount are copied independently;
            ' no relationship between them is checked here, so any such rule must live in
            ' ValidaDados.
            Me.ValorTot_VRec = objVendasRecebidasInfo.ValorTot_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Juros_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Juros_VRec)
         Else
            Me.Juros_VRec = objVendasRecebidasInfo.Juros_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Multa_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Multa_VRec)
         Else
            Me.Multa_VRec = objVendasRecebidasInfo.Multa_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Desconto_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Desconto_VRec)
         Else
            Me.Desconto_VRec = objVendasRecebidasInfo.Desconto_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.User_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.User_VRec)
         Else
            Me.User_VRec = objVendasRecebidasInfo.User_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.IntExt_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.IntExt_VRec)
         Else
            Me.IntExt_VRec = objVendasRecebidasInfo.IntExt_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Data_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Data_VRec)
         Else
            Me.Data_VRec = objVendasRecebidasInfo.Data_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Status_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Status_VRec)
         Else
            Me.Status_VRec = objVendasRecebidasInfo.Status_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.UserStatus_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.UserStatus_VRec)
         Else
            Me.UserStatus_VRec = objVendasRecebidasInfo.UserStatus_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Acrescimo_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Acrescimo_VRec)
         Else
            Me.Acrescimo_VRec = objVendasRecebidasInfo.Acrescimo_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.PlanoIndexador_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.PlanoIndexador_VRec)
         Else
            Me.PlanoIndexador_VRec = objVendasRecebidasInfo.PlanoIndexador_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.JurContrato_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.JurContrato_VRec)
         Else
            Me.JurContrato_VRec = objVendasRecebidasInfo.JurContrato_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Adiantamento_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Adiantamento_VRec)
         Else
            Me.Adiantamento_VRec = objVendasRecebidasInfo.Adiantamento_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.StatusEscritura_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.StatusEscritura_VRec)
         Else
            Me.StatusEscritura_VRec = objVendasRecebidasInfo.StatusEscritura_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.StatusCobranca_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.StatusCobranca_VRec)
         Else
            Me.StatusCobranca_VRec = objVendasRecebidasInfo.StatusCobranca_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.VlrCorretagem_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.VlrCorretagem_VRec)
         Else
            Me.VlrCorretagem_VRec = objVendasRecebidasInfo.VlrCorretagem_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.VlrLiberarCorretor_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.VlrLiberarCorretor_VRec)
         Else
            Me.VlrLiberarCorretor_VRec = objVendasRecebidasInfo.VlrLiberarCorretor_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ReajusteAnual_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ReajusteAnual_VRec)
         Else
            Me.ReajusteAnual_VRec = objVendasRecebidasInfo.ReajusteAnual_VRec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.GerarResiduo_VRec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.GerarResiduo_VRec)
         Else
            Me.GerarResiduo_VRec = objVendasRecebidasInfo.GerarResiduo_VRec
         End If
         ' CarenciaAtraso_VRec and RetroagirIdx_VRec skip the null test used by neighbouring
         ' columns, so the source's typed property value is always written, never an explicit
         ' null.
         Me.CarenciaAtraso_VRec = objVendasRecebidasInfo.CarenciaAtraso_VRec
         Me.RetroagirIdx_VRec = objVendasRecebidasInfo.RetroagirIdx_VRec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataBaseResiduo_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataBaseResiduo_Vrec)
         Else
            Me.DataBaseResiduo_Vrec = objVendasRecebidasInfo.DataBaseResiduo_Vrec
         End If
         ' Like the pair above, these correction flags are copied straight from the property with
         ' no null branch.
         Me.CorrecaoAtr_VRec = objVendasRecebidasInfo.CorrecaoAtr_VRec
         Me.CorrecaoProRata_VRec = objVendasRecebidasInfo.CorrecaoProRata_VRec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Anexos_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Anexos_Vrec)
         Else
            Me.Anexos_Vrec = objVendasRecebidasInfo.Anexos_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataCessao_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataCessao_Vrec)
         Else
            Me.DataCessao_Vrec = objVendasRecebidasInfo.DataCessao_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataCancel_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataCancel_Vrec)
         Else
            Me.DataCancel_Vrec = objVendasRecebidasInfo.DataCancel_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.CodDvg_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.CodDvg_Vrec)
         Else
            Me.CodDvg_Vrec = objVendasRecebidasInfo.CodDvg_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.NumFin_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.NumFin_Vrec)
         Else
            Me.NumFin_Vrec = objVendasRecebidasInfo.NumFin_Vrec
         End If
         ' This block of columns, up to ValProvisaoLongo_VRec, is copied unconditionally. A reused
         ' row therefore always gets the info object's property values for them.
         Me.AniversarioContr_Vrec = objVendasRecebidasInfo.AniversarioContr_Vrec
         Me.CobrarTaxaBol_Vrec = objVendasRecebidasInfo.CobrarTaxaBol_Vrec
         Me.DataCad_Vrec = objVendasRecebidasInfo.DataCad_Vrec
         Me.AlmoxCentral_Vrec = objVendasRecebidasInfo.AlmoxCentral_Vrec
         Me.ObraFiscal_Vrec = objVendasRecebidasInfo.ObraFiscal_Vrec
         Me.TipoVenda_VRec = objVendasRecebidasInfo.TipoVenda_VRec
         Me.DiaRepasse_VRec = objVendasRecebidasInfo.DiaRepasse_VRec
         Me.ValProvisaoCurto_Vrec = objVendasRecebidasInfo.ValProvisaoCurto_Vrec
         Me.ValProvisaoLongo_VRec = objVendasRecebidasInfo.ValProvisaoLongo_VRec
         ' The capitalisation columns keep the nullable pattern, unlike the provision values just
         ' above, which are copied directly.
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoCurto_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoCurto_Vrec)
         Else
            Me.CapProvisaoCurto_Vrec = objVendasRecebidasInfo.CapProvisaoCurto_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoLongo_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoLongo_Vrec)
         Else
            Me.CapProvisaoLongo_Vrec = objVendasRecebidasInfo.CapProvisaoLongo_Vrec
         End If
         ' Another run of columns without a null test; changing one of them to nullable would need
         ' the IsColumnNull branch used elsewhere in this method.
         Me.CarenciaAtrasoCorrecao_Vrec = objVendasRecebidasInfo.CarenciaAtrasoCorrecao_Vrec
         Me.AntecipaCorrecao_Vrec = objVendasRecebidasInfo.AntecipaCorrecao_Vrec
         Me.CobrarJurosRecPosChave_Vrec = objVendasRecebidasInfo.CobrarJurosRecPosChave_Vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataIniContrato_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataIniContrato_Vrec)
         Else
            Me.DataIniContrato_Vrec = objVendasRecebidasInfo.DataIniContrato_Vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataFimContrato_Vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataFimContrato_Vrec)
         Else
            Me.DataFimContrato_Vrec = objVendasRecebidasInfo.DataFimContrato_Vrec
         End If
         ' TipoFianca_vrec is copied directly, while the related text, date and value fields that
         ' follow keep the nullable pattern.
         Me.TipoFianca_vrec = objVendasRecebidasInfo.TipoFianca_vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Txt1Fianca_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Txt1Fianca_vrec)
         Else
            Me.Txt1Fianca_vrec = objVendasRecebidasInfo.Txt1Fianca_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Txt2Fianca_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Txt2Fianca_vrec)
         Else
            Me.Txt2Fianca_vrec = objVendasRecebidasInfo.Txt2Fianca_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.Txt3Fianca_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.Txt3Fianca_vrec)
         Else
            Me.Txt3Fianca_vrec = objVendasRecebidasInfo.Txt3Fianca_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataFianca_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataFianca_vrec)
         Else
            Me.DataFianca_vrec = objVendasRecebidasInfo.DataFianca_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ValFianca_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ValFianca_vrec)
         Else
            Me.ValFianca_vrec = objVendasRecebidasInfo.ValFianca_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.NomeSegIncendio_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.NomeSegIncendio_vrec)
         Else
            Me.NomeSegIncendio_vrec = objVendasRecebidasInfo.NomeSegIncendio_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ApoliceSegIncendio_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ApoliceSegIncendio_vrec)
         Else
            Me.ApoliceSegIncendio_vrec = objVendasRecebidasInfo.ApoliceSegIncendio_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ValSegIncendio_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ValSegIncendio_vrec)
         Else
            Me.ValSegIncendio_vrec = objVendasRecebidasInfo.ValSegIncendio_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.DataVencSegIncendio_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.DataVencSegIncendio_vrec)
         Else
            Me.DataVencSegIncendio_vrec = objVendasRecebidasInfo.DataVencSegIncendio_vrec
         End If
         ' These three columns are written from the property with no null branch.
         Me.MultaFracionada_Vrec = objVendasRecebidasInfo.MultaFracionada_Vrec
         Me.AntecipaJurosLinear_vrec = objVendasRecebidasInfo.AntecipaJurosLinear_vrec
         Me.ValDescontoImposto_vrec = objVendasRecebidasInfo.ValDescontoImposto_vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.PeriodoMesReajuste_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.PeriodoMesReajuste_vrec)
         Else
            Me.PeriodoMesReajuste_vrec = objVendasRecebidasInfo.PeriodoMesReajuste_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.HistLanc_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.HistLanc_vrec)
         Else
            Me.HistLanc_vrec = objVendasRecebidasInfo.HistLanc_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancRec_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancRec_vrec)
         Else
            Me.HistLancRec_vrec = objVendasRecebidasInfo.HistLancRec_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancJurosCorrecao_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancJurosCorrecao_vrec)
         Else
            Me.HistLancJurosCorrecao_vrec = objVendasRecebidasInfo.HistLancJurosCorrecao_vrec
         End If
         ' Flags from ZerarCorrecaoNegativa_vrec to CorrecaoAtrasoPerson_vrec are copied without a
         ' null test.
         Me.ZerarCorrecaoNegativa_vrec = objVendasRecebidasInfo.ZerarCorrecaoNegativa_vrec
         Me.JuroAtrasoMensal_vrec = objVendasRecebidasInfo.JuroAtrasoMensal_vrec
         Me.CorrecaoCrescente_VRec = objVendasRecebidasInfo.CorrecaoCrescente_VRec
         Me.SPEDPisCofins_vrec = objVendasRecebidasInfo.SPEDPisCofins_vrec
         Me.CorrecaoAtrasoPerson_vrec = objVendasRecebidasInfo.CorrecaoAtrasoPerson_vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.ContratoCEF_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.ContratoCEF_vrec)
         Else
            Me.ContratoCEF_vrec = objVendasRecebidasInfo.ContratoCEF_vrec
         End If
         ' Activity and the four provision settlement and assignment values are assigned directly,
         ' matching the direct copy of ValProvisaoCurto_Vrec and ValProvisaoLongo_VRec above.
         Me.Atividade_vrec = objVendasRecebidasInfo.Atividade_vrec
         Me.ValProvisaoCurtoBaixa_vrec = objVendasRecebidasInfo.ValProvisaoCurtoBaixa_vrec
         Me.ValProvisaoLongoBaixa_vrec = objVendasRecebidasInfo.ValProvisaoLongoBaixa_vrec
         Me.ValProvisaoCurtoCessao_vrec = objVendasRecebidasInfo.ValProvisaoCurtoCessao_vrec
         Me.ValProvisaoLongoCessao_vrec = objVendasRecebidasInfo.ValProvisaoLongoCessao_vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoCurtoBaixa_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoCurtoBaixa_vrec)
         Else
            Me.CapProvisaoCurtoBaixa_vrec = objVendasRecebidasInfo.CapProvisaoCurtoBaixa_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoLongoBaixa_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.CapProvisaoLongoBaixa_vrec)
         Else
            Me.CapProvisaoLongoBaixa_vrec = objVendasRecebidasInfo.CapProvisaoLongoBaixa_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancBaixaProvisao_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.HistLancBaixaProvisao_vrec)
         Else
            Me.HistLancBaixaProvisao_vrec = objVendasRecebidasInfo.HistLancBaixaProvisao_vrec
         End If
         ' From Validador_vrec through RET_vrec the values are copied straight, with no null
         ' handling.
         Me.Validador_vrec = objVendasRecebidasInfo.Validador_vrec
         Me.JurosAnual_vrec = objVendasRecebidasInfo.JurosAnual_vrec
         Me.PeriodoMesJuros_vrec = objVendasRecebidasInfo.PeriodoMesJuros_vrec
         Me.ValPrestServico_vrec = objVendasRecebidasInfo.ValPrestServico_vrec
         Me.AnteciparCorrecaoProxPer_vrec = objVendasRecebidasInfo.AnteciparCorrecaoProxPer_vrec
         Me.RET_vrec = objVendasRecebidasInfo.RET_vrec
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.NumRet_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.NumRet_vrec)
         Else
            Me.NumRet_vrec = objVendasRecebidasInfo.NumRet_vrec
         End If
         If objVendasRecebidasInfo.IsColumnNull(objVendasRecebidasInfo.ColumnNames.NumCsf_vrec) Then
            Me.SetColumnNull(objVendasRecebidasInfo.ColumnNames.NumCsf_vrec)
         Else
            Me.NumCsf_vrec = objVendasRecebidasInfo.NumCsf_vrec
         End If
         ' This is the last column filled. After it the current row holds the complete state of
         ' the info object, with no save issued here.
         Me.UtilizarDescUltimaParc_vrec = objVendasRecebidasInfo.UtilizarDescUltimaParc_vrec
      Catch ex As Exception
         ' A bare Throw rethrows the same exception with its original stack trace, so callers see
         ' failures from ValidaDados or a column setter unchanged.
         Throw
      End Try
   End Sub
   ''' <summary>
   ''' Validates and then hands the whole info object to the base Insert. Unlike AddNew, it does not
   ''' look up or change the loaded rows in this method.
   ''' </summary>
   Public Sub Insert(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
      Try
         Me.ValidaDados(objVendasRecebidasInfo)

         ' Runs only if ValidaDados returned normally, so a rejected object never reaches the base
         ' insert.
         MyBase.Insert(objVendasRecebidasInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub
   ''' <summary>
   ''' Validates and then delegates to the base Alter with the full info object; the loaded rows are
   ''' not searched or repositioned here.
   ''' </summary>
   Public Sub Alter(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
      Try
         Me.ValidaDados(objVendasRecebidasInfo)

         MyBase.Alter(objVendasRecebidasInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub
   ''' <summary>
   ''' Convenience overload taking the three key values. It validates them, builds a key-only info
   ''' object and delegates to the other overload, which calls ValidaDELETE a second time with the
   ''' same values.
   ''' </summary>
   Public Sub Delete(ByVal Empresa_vrec As Int16, ByVal Num_VRec As Int32, ByVal Obra_VRec As String)
      Try
         Me.ValidaDELETE(Empresa_vrec, Num_VRec, Obra_VRec)
         ' Only the three key fields are set, so the other overload receives an object whose
         ' non-key columns are at their defaults. That is enough because both the base delete and
         ' the row search below use the key.
         Dim objVendasRecebidasInfo As New VendasRecebidasInfo
         objVendasRecebidasInfo.Empresa_vrec = Empresa_vrec
         objVendasRecebidasInfo.Num_VRec = Num_VRec
         objVendasRecebidasInfo.Obra_VRec = Obra_VRec

         Delete(objVendasRecebidasInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub
   ''' <summary>
   ''' Deletes through the base class and then removes the matching loaded row, so the in-memory
   ''' data mirrors the deletion. The caller's cursor position and filter are saved before the
   ''' search and restored after it.
   ''' </summary>
   Public Sub Delete(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
      Dim objVendasRecebidas As New VendasRecebidas
      Try
         ' Key validation runs before anything is deleted; if it throws, neither the base delete
         ' nor the local removal happens.
         Me.ValidaDELETE(objVendasRecebidasInfo.Empresa_vrec, objVendasRecebidasInfo.Num_VRec, objVendasRecebidasInfo.Obra_VRec)

         ' The base delete runs before the local row is touched. If it throws, control goes to the
         ' Catch and the loaded row is left in place.
         MyBase.Delete(objVendasRecebidasInfo)

         ' Nonzero RowCount is True. With no loaded rows there is nothing to remove, and the
         ' position save and restore are skipped too.
         If Me.RowCount Then
            ' FindByPrimaryKey moves the current row, so the caller's position and filter are
            ' stored first and put back at the end of this block.
            Me.ArmazenarPosicaoEFiltro()

            ' A fresh key-only object is built for the search, so only Empresa_vrec, Num_VRec and
            ' Obra_VRec drive the match.
            Dim objVendasRecebidasPKInfo As New VendasRecebidasInfo
            objVendasRecebidasPKInfo.Empresa_vrec = objVendasRecebidasInfo.Empresa_vrec
            objVendasRecebidasPKInfo.Num_VRec = objVendasRecebidasInfo.Num_VRec
            objVendasRecebidasPKInfo.Obra_VRec = objVendasRecebidasInfo.Obra_VRec

            Me.FindByPrimaryKey(objVendasRecebidasPKInfo)
            ' Not EOF means a loaded row with this key exists. If none is found, the block simply
            ' restores the position and the method ends.
            If Not Me.DefaultView.EOF Then
               ' Only the current record, the one the search landed on, is removed. AcceptChanges
               ' on the same record then marks that removal as accepted in the local data.
               Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
               Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' The position and filter saved above are restored here, so after a delete the
            ' caller's view of the remaining rows is as it was before the search.
            Me.RestaurarPosicaoFiltro()
         End If
      Catch ex As Exception
         ' A bare Throw rethrows the original exception with its stack trace, whether it came from
         ' validation, the base delete or the local removal.
         Throw
      End Try
   End Sub
End Class
