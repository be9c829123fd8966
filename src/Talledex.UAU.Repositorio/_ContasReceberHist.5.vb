' Maps one receivables-history row between a ContasReceberHistInfo record and the current row of
' the recordset inherited from SqlClientEntity. Rows are identified by a seven-column key:
' NumVhist, NumParc, Tipo, NumParcGer, Empresa, Obra and NumVend. AddNew and GetInfoData copy the
' same column list in opposite directions, and both treat the optional columns as nullable.
' Insert, Alter and Delete validate first and then hand the record to the base class; Delete also
' removes the matching row from the loaded set, saving and restoring the cursor position and
' filter around the lookup. The nested Parameters class builds a named, typed command parameter
' for each column each time a property is read.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' Works as an upsert on the loaded rows, not a plain append. Validation runs before the cursor
    ''' moves, so a record that fails ValidaDados leaves the current row as it was. If a loaded row
    ''' already has the same seven-column key, that row becomes current and every assignment below
    ''' overwrites it. Otherwise a blank row is appended and then filled in.
    ''' </summary>
    Public Overloads Sub AddNew(objContasReceberHistInfo As ContasReceberHistInfo)

        Try
            ' Runs before any row is created, so a failed validation never leaves a half-filled
            ' new row behind.
            ValidaDados(objContasReceberHistInfo)

            ' With no rows loaded there is nothing to find, so the key lookup is skipped and a new
            ' row is appended straight away.
            If RowCount <> 0 Then
                ' Moves the cursor onto the loaded row whose key matches the incoming record, if
                ' one exists. EOF afterwards means no row matched.
                FindByPrimaryKey(objContasReceberHistInfo)
                ' When a match is found, no row is added and the found row stays current. For
                ' example, if a row for Empresa 1, Obra "A" and the same parcel numbers is already
                ' loaded, that row is updated in place instead of being duplicated.
                If DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written first. On a row found by key they get the values they
            ' already hold; on a new row they set its identity.
            NumVhist_prc = objContasReceberHistInfo.NumVhist_prc
            NumParc_Prc = objContasReceberHistInfo.NumParc_Prc
            Tipo_Prc = objContasReceberHistInfo.Tipo_Prc
            NumParcGer_Prc = objContasReceberHistInfo.NumParcGer_Prc
            Empresa_prc = objContasReceberHistInfo.Empresa_prc
            Obra_Prc = objContasReceberHistInfo.Obra_Prc
            NumVend_prc = objContasReceberHistInfo.NumVend_prc
            Data_Prc = objContasReceberHistInfo.Data_Prc
            ' Pattern for optional columns: the source record's null flag is checked per column,
            ' and a null is written with SetColumnNull instead of assigning the typed property.
            ' This keeps a null as a null in the target row. The same check guards each column
            ' below that can be null.
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.Valor_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.Valor_Prc)
            Else
                ' Reached only when the source column holds a value, so the typed property read is
                ' on a non-null column.
                Valor_Prc = objContasReceberHistInfo.Valor_Prc
            End If
            Status_Prc = objContasReceberHistInfo.Status_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.EmBanco_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.EmBanco_Prc)
            Else
                EmBanco_Prc = objContasReceberHistInfo.EmBanco_Prc
            End If
            Origem_Prc = objContasReceberHistInfo.Origem_Prc
            Cliente_Prc = objContasReceberHistInfo.Cliente_Prc
            DataPror_Prc = objContasReceberHistInfo.DataPror_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.JurosParc_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.JurosParc_Prc)
            Else
                JurosParc_Prc = objContasReceberHistInfo.JurosParc_Prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.ComoParc_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.ComoParc_Prc)
            Else
                ComoParc_Prc = objContasReceberHistInfo.ComoParc_Prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.IdxReaj_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.IdxReaj_Prc)
            Else
                IdxReaj_Prc = objContasReceberHistInfo.IdxReaj_Prc
            End If
            ' Columns assigned with no null check are copied as they stand; this mapping treats
            ' them as always holding a value.
            AmortParc_Prc = objContasReceberHistInfo.AmortParc_Prc
            BegEndParc_Prc = objContasReceberHistInfo.BegEndParc_Prc
            DtIdxParc_Prc = objContasReceberHistInfo.DtIdxParc_Prc
            DtJurParc_Prc = objContasReceberHistInfo.DtJurParc_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.Cap_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.Cap_Prc)
            Else
                Cap_Prc = objContasReceberHistInfo.Cap_Prc
            End If
            ' TotParc_Prc and DtParc_Prc are copied without a null check, unlike the optional
            ' columns around them.
            TotParc_Prc = objContasReceberHistInfo.TotParc_Prc
            DtParc_Prc = objContasReceberHistInfo.DtParc_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.ValorResiduo_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.ValorResiduo_Prc)
            Else
                ValorResiduo_Prc = objContasReceberHistInfo.ValorResiduo_Prc
            End If
            GrupoIdx_Prc = objContasReceberHistInfo.GrupoIdx_Prc
            GrupoParc_Prc = objContasReceberHistInfo.GrupoParc_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.StatusCbr_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.StatusCbr_Prc)
            Else
                StatusCbr_Prc = objContasReceberHistInfo.StatusCbr_Prc
            End If
            ' The Cap* columns in this block have no null check, while CapTaxaBol_prc,
            ' CapDescontoCondicional_prc and Cap_Prc are checked.
            CapCorrecaoAtr_Prc = objContasReceberHistInfo.CapCorrecaoAtr_Prc
            CapJuros_Prc = objContasReceberHistInfo.CapJuros_Prc
            CapCorrecao_Prc = objContasReceberHistInfo.CapCorrecao_Prc
            CapMulta_Prc = objContasReceberHistInfo.CapMulta_Prc
            CapJurosAtr_Prc = objContasReceberHistInfo.CapJurosAtr_Prc
            CapAcrescimo_Prc = objContasReceberHistInfo.CapAcrescimo_Prc
            CapDesconto_Prc = objContasReceberHistInfo.CapDesconto_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.Anexos_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.Anexos_Prc)
            Else
                Anexos_Prc = objContasReceberHistInfo.Anexos_Prc
            End If
            CapDescontoAntec_Prc = objContasReceberHistInfo.CapDescontoAntec_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.CapTaxaBol_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.CapTaxaBol_prc)
            Else
                CapTaxaBol_prc = objContasReceberHistInfo.CapTaxaBol_prc
            End If
            ValorTaxaBol_prc = objContasReceberHistInfo.ValorTaxaBol_prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.NumCtp_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.NumCtp_prc)
            Else
                NumCtp_prc = objContasReceberHistInfo.NumCtp_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.OrigemCusta_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.OrigemCusta_prc)
            Else
                OrigemCusta_prc = objContasReceberHistInfo.OrigemCusta_prc
            End If
            ' The Cobrar* and RepassarLocador_prc columns are copied directly with no null
            ' handling.
            CobrarMulta_prc = objContasReceberHistInfo.CobrarMulta_prc
            CobrarJurosAtr_prc = objContasReceberHistInfo.CobrarJurosAtr_prc
            CobrarTxAdm_prc = objContasReceberHistInfo.CobrarTxAdm_prc
            CobrarImposto_prc = objContasReceberHistInfo.CobrarImposto_prc
            CobrarCorrecao_prc = objContasReceberHistInfo.CobrarCorrecao_prc
            CobrarCPMF_prc = objContasReceberHistInfo.CobrarCPMF_prc
            RepassarLocador_prc = objContasReceberHistInfo.RepassarLocador_prc
            ValDescontoCusta_prc = objContasReceberHistInfo.ValDescontoCusta_prc
            CapDescontoCusta_prc = objContasReceberHistInfo.CapDescontoCusta_prc
            ValDescontoImposto_prc = objContasReceberHistInfo.ValDescontoImposto_prc
            TotParcGrupo_prc = objContasReceberHistInfo.TotParcGrupo_prc
            ' DataCad_Prc and DtJurosComJuros_Prc are assigned unconditionally, so the source
            ' record must carry values for them.
            DataCad_Prc = objContasReceberHistInfo.DataCad_Prc
            DtJurosComJuros_Prc = objContasReceberHistInfo.DtJurosComJuros_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.Obs_Prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.Obs_Prc)
            Else
                Obs_Prc = objContasReceberHistInfo.Obs_Prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.DataIniPeriodoAluguel_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.DataIniPeriodoAluguel_prc)
            Else
                DataIniPeriodoAluguel_prc = objContasReceberHistInfo.DataIniPeriodoAluguel_prc
            End If
            CapRepasse_Prc = objContasReceberHistInfo.CapRepasse_Prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.NumeroBanco_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.NumeroBanco_prc)
            Else
                NumeroBanco_prc = objContasReceberHistInfo.NumeroBanco_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.ContaBanco_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.ContaBanco_prc)
            Else
                ContaBanco_prc = objContasReceberHistInfo.ContaBanco_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.NumPcb_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.NumPcb_prc)
            Else
                NumPcb_prc = objContasReceberHistInfo.NumPcb_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.DataSegJuros_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.DataSegJuros_prc)
            Else
                DataSegJuros_prc = objContasReceberHistInfo.DataSegJuros_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.PorcSegJuros_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.PorcSegJuros_prc)
            Else
                PorcSegJuros_prc = objContasReceberHistInfo.PorcSegJuros_prc
            End If
            ' The carência and pro-rata columns are copied directly; the interleaved
            ' TipoSeguro_prc column is the nullable one.
            CarenciaAtraso_prc = objContasReceberHistInfo.CarenciaAtraso_prc
            CarenciaAtrasoCorrecao_prc = objContasReceberHistInfo.CarenciaAtrasoCorrecao_prc
            CobrarJurosProRata_prc = objContasReceberHistInfo.CobrarJurosProRata_prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.TipoSeguro_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.TipoSeguro_prc)
            Else
                TipoSeguro_prc = objContasReceberHistInfo.TipoSeguro_prc
            End If
            CobrarJurosProRataPrimeiroMes_prc = objContasReceberHistInfo.CobrarJurosProRataPrimeiroMes_prc
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.CapDescontoCondicional_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.CapDescontoCondicional_prc)
            Else
                CapDescontoCondicional_prc = objContasReceberHistInfo.CapDescontoCondicional_prc
            End If
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.Renegociada_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.Renegociada_prc)
            Else
                Renegociada_prc = objContasReceberHistInfo.Renegociada_prc
            End If
            ' Last column in the copy; it matches the last column read by GetInfoData, so the two
            ' methods stay symmetric.
            If objContasReceberHistInfo.IsColumnNull(objContasReceberHistInfo.ColumnNames.NumMdrPreferencial_prc) Then
                SetColumnNull(objContasReceberHistInfo.ColumnNames.NumMdrPreferencial_prc)
            Else
                NumMdrPreferencial_prc = objContasReceberHistInfo.NumMdrPreferencial_prc
            End If

        Catch ex As Exception
            ' Throw with no argument re-raises the same exception with its original stack trace,
            ' so callers see where the failure began.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the record and passes it to the base Insert. This method itself does no key lookup
    ''' on the loaded rows, unlike AddNew.
    ''' </summary>
    Public Sub Insert(objContasReceberHistInfo As ContasReceberHistInfo)
        Try
            ValidaDados(objContasReceberHistInfo)
            ' Runs only after ValidaDados returns normally; a validation exception skips the base
            ' call.
            MyBase.Insert(objContasReceberHistInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation must pass before the base Alter is given the record.
    ''' </summary>
    Public Sub Alter(objContasReceberHistInfo As ContasReceberHistInfo)
        Try
            ValidaDados(objContasReceberHistInfo)

            MyBase.Alter(objContasReceberHistInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that takes the seven key values directly. It builds a key-only record
    ''' and delegates to the record overload below, which validates the same values again before
    ''' deleting.
    ''' </summary>
    Public Sub Delete(Empresa_prc As Short, NumParcGer_Prc As Integer, NumParc_Prc As Integer, NumVend_prc As Integer, NumVhist_prc As Integer, Obra_Prc As String, Tipo_Prc As String)
        Try
            ' Validates the raw key values before any record is built, so invalid input fails here
            ' without reaching the base delete.
            ValidaDELETE(Empresa_prc, NumParcGer_Prc, NumParc_Prc, NumVend_prc, NumVhist_prc, Obra_Prc, Tipo_Prc)
            ' Only the key fields are set on this record; the other columns keep whatever a new
            ' ContasReceberHistInfo holds. That is enough because the delete path reads only the
            ' key.
            Dim objContasReceberHistInfo = New ContasReceberHistInfo()
            objContasReceberHistInfo.NumVhist_prc = NumVhist_prc
            objContasReceberHistInfo.NumParc_Prc = NumParc_Prc
            objContasReceberHistInfo.Tipo_Prc = Tipo_Prc
            objContasReceberHistInfo.NumParcGer_Prc = NumParcGer_Prc
            objContasReceberHistInfo.Empresa_prc = Empresa_prc
            objContasReceberHistInfo.Obra_Prc = Obra_Prc
            objContasReceberHistInfo.NumVend_prc = NumVend_prc
            ' Passing the key-only record runs the full delete path, including removing the row
            ' from the loaded set.
            Delete(objContasReceberHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in a fixed order: validate the key, delete through the base class, then remove the
    ''' same row from the locally loaded set. The last step makes the in-memory rows match the
    ''' deletion without a reload.
    ''' </summary>
    Public Sub Delete(objContasReceberHistInfo As ContasReceberHistInfo)
        Dim mcContasReceberHist As New ContasReceberHist
        Try

            ' Validation takes the seven key fields from the record, so a record with other fields
            ' unset is still valid input.
            ValidaDELETE(objContasReceberHistInfo.Empresa_prc, objContasReceberHistInfo.NumParcGer_Prc, objContasReceberHistInfo.NumParc_Prc, objContasReceberHistInfo.NumVend_prc, objContasReceberHistInfo.NumVhist_prc, objContasReceberHistInfo.Obra_Prc, objContasReceberHistInfo.Tipo_Prc)
            MyBase.Delete(objContasReceberHistInfo)
            ' The local sync is needed only when rows are loaded; with zero rows the base delete
            ' is the whole operation.
            If RowCount <> 0 Then
                ' FindByPrimaryKey below moves the cursor, so the caller's position and filter are
                ' saved here and put back by RestaurarPosicaoFiltro afterwards.
                ArmazenarPosicaoEFiltro()
                ' A separate key-only record is built so the lookup matches on the seven key
                ' columns alone.
                Dim objContasReceberHistInfoKey As New ContasReceberHistInfo()
                objContasReceberHistInfoKey.NumVhist_prc = objContasReceberHistInfo.NumVhist_prc
                objContasReceberHistInfoKey.NumParc_Prc = objContasReceberHistInfo.NumParc_Prc
                objContasReceberHistInfoKey.Tipo_Prc = objContasReceberHistInfo.Tipo_Prc
                objContasReceberHistInfoKey.NumParcGer_Prc = objContasReceberHistInfo.NumParcGer_Prc
                objContasReceberHistInfoKey.Empresa_prc = objContasReceberHistInfo.Empresa_prc
                objContasReceberHistInfoKey.Obra_Prc = objContasReceberHistInfo.Obra_Prc
                objContasReceberHistInfoKey.NumVend_prc = objContasReceberHistInfo.NumVend_prc
                ' Positions on the loaded row with this key; EOF afterwards means the row was
                ' never loaded or is already gone.
                FindByPrimaryKey(objContasReceberHistInfoKey)
                ' Only a found row is removed, so deleting a key that is not in the loaded set
                ' leaves the rows as they were.
                If Not DefaultView.EOF Then
                    ' Removes only the current row, the one FindByPrimaryKey positioned on, and no
                    ' other row in the view.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the removal for the current row only, so other pending edits in the
                    ' loaded set are not touched.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, returning the cursor and filter to the
                ' state saved by ArmazenarPosicaoEFiltro.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a record from the row under the cursor. When the view is at BOF or EOF, the
    ''' record comes back with no fields assigned.
    ''' </summary>
    Public Function GetInfoData() As ContasReceberHistInfo

        ' A fresh record is built on every call, so later cursor moves do not change a record
        ' returned earlier.
        Dim objContasReceberHistInfo As New ContasReceberHistInfo
        With objContasReceberHistInfo
            ' The fields are read unless the cursor is at BOF or EOF.
            If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
                ' The seven key columns are copied first without null checks, mirroring the order
                ' AddNew uses for writing.
                .NumVhist_prc = NumVhist_prc
                .NumParc_Prc = NumParc_Prc
                .Tipo_Prc = Tipo_Prc
                .NumParcGer_Prc = NumParcGer_Prc
                .Empresa_prc = Empresa_prc
                .Obra_Prc = Obra_Prc
                .NumVend_prc = NumVend_prc
                .Data_Prc = Data_Prc
                ' Optional columns are checked by column name. A null column leaves the record's
                ' field unassigned instead of reading the typed property. Each name string must
                ' match the column name exactly, or the check tests a different column.
                If Not IsColumnNull("Valor_Prc") Then
                    .Valor_Prc = Valor_Prc
                End If
                .Status_Prc = Status_Prc
                If Not IsColumnNull("EmBanco_Prc") Then
                    .EmBanco_Prc = EmBanco_Prc
                End If
                .Origem_Prc = Origem_Prc
                .Cliente_Prc = Cliente_Prc
                .DataPror_Prc = DataPror_Prc
                If Not IsColumnNull("JurosParc_Prc") Then
                    .JurosParc_Prc = JurosParc_Prc
                End If
                If Not IsColumnNull("ComoParc_Prc") Then
                    .ComoParc_Prc = ComoParc_Prc
                End If
                If Not IsColumnNull("IdxReaj_Prc") Then
                    .IdxReaj_Prc = IdxReaj_Prc
                End If
                ' Columns read without a check are taken from the current row as they stand, the
                ' same set AddNew writes without a check.
                .AmortParc_Prc = AmortParc_Prc
                .BegEndParc_Prc = BegEndParc_Prc
                .DtIdxParc_Prc = DtIdxParc_Prc
                .DtJurParc_Prc = DtJurParc_Prc
                If Not IsColumnNull("Cap_Prc") Then
                    .Cap_Prc = Cap_Prc
                End If
                .TotParc_Prc = TotParc_Prc
                .DtParc_Prc = DtParc_Prc
                If Not IsColumnNull("ValorResiduo_Prc") Then
                    .ValorResiduo_Prc = ValorResiduo_Prc
                End If
                .GrupoIdx_Prc = GrupoIdx_Prc
                .GrupoParc_Prc = GrupoParc_Prc
                If Not IsColumnNull("StatusCbr_Prc") Then
                    .StatusCbr_Prc = StatusCbr_Prc
                End If
                ' The Cap* block is read unconditionally, matching the unconditional writes in
                ' AddNew.
                .CapCorrecaoAtr_Prc = CapCorrecaoAtr_Prc
                .CapJuros_Prc = CapJuros_Prc
                .CapCorrecao_Prc = CapCorrecao_Prc
                .CapMulta_Prc = CapMulta_Prc
                .CapJurosAtr_Prc = CapJurosAtr_Prc
                .CapAcrescimo_Prc = CapAcrescimo_Prc
                .CapDesconto_Prc = CapDesconto_Prc
                If Not IsColumnNull("Anexos_Prc") Then
                    .Anexos_Prc = Anexos_Prc
                End If
                .CapDescontoAntec_Prc = CapDescontoAntec_Prc
                If Not IsColumnNull("CapTaxaBol_prc") Then
                    .CapTaxaBol_prc = CapTaxaBol_prc
                End If
                .ValorTaxaBol_prc = ValorTaxaBol_prc
                If Not IsColumnNull("NumCtp_prc") Then
                    .NumCtp_prc = NumCtp_prc
                End If
                If Not IsColumnNull("OrigemCusta_prc") Then
                    .OrigemCusta_prc = OrigemCusta_prc
                End If
                ' The Cobrar* flags are copied straight from the row with no null handling.
                .CobrarMulta_prc = CobrarMulta_prc
                .CobrarJurosAtr_prc = CobrarJurosAtr_prc
                .CobrarTxAdm_prc = CobrarTxAdm_prc
                .CobrarImposto_prc = CobrarImposto_prc
                .CobrarCorrecao_prc = CobrarCorrecao_prc
                .CobrarCPMF_prc = CobrarCPMF_prc
                .RepassarLocador_prc = RepassarLocador_prc
                .ValDescontoCusta_prc = ValDescontoCusta_prc
                .CapDescontoCusta_prc = CapDescontoCusta_prc
                .ValDescontoImposto_prc = ValDescontoImposto_prc
                .TotParcGrupo_prc = TotParcGrupo_prc
                .DataCad_Prc = DataCad_Prc
                .DtJurosComJuros_Prc = DtJurosComJuros_Prc
                ' Obs_Prc is optional, so a null observation leaves the record's field in its
                ' unassigned state.
                If Not IsColumnNull("Obs_Prc") Then
                    .Obs_Prc = Obs_Prc
                End If
                If Not IsColumnNull("DataIniPeriodoAluguel_prc") Then
                    .DataIniPeriodoAluguel_prc = DataIniPeriodoAluguel_prc
                End If
                .CapRepasse_Prc = CapRepasse_Prc
                If Not IsColumnNull("NumeroBanco_prc") Then
                    .NumeroBanco_prc = NumeroBanco_prc
                End If
                If Not IsColumnNull("ContaBanco_prc") Then
                    .ContaBanco_prc = ContaBanco_prc
                End If
                If Not IsColumnNull("NumPcb_prc") Then
                    .NumPcb_prc = NumPcb_prc
                End If
                If Not IsColumnNull("DataSegJuros_prc") Then
                    .DataSegJuros_prc = DataSegJuros_prc
                End If
                If Not IsColumnNull("PorcSegJuros_prc") Then
                    .PorcSegJuros_prc = PorcSegJuros_prc
                End If
                ' The carência and pro-rata settings are read directly; only TipoSeguro_prc among
                ' them is guarded.
                .CarenciaAtraso_prc = CarenciaAtraso_prc
                .CarenciaAtrasoCorrecao_prc = CarenciaAtrasoCorrecao_prc
                .CobrarJurosProRata_prc = CobrarJurosProRata_prc
                If Not IsColumnNull("TipoSeguro_prc") Then
                    .TipoSeguro_prc = TipoSeguro_prc
                End If
                .CobrarJurosProRataPrimeiroMes_prc = CobrarJurosProRataPrimeiroMes_prc
                If Not IsColumnNull("CapDescontoCondicional_prc") Then
                    .CapDescontoCondicional_prc = CapDescontoCondicional_prc
                End If
                If Not IsColumnNull("Renegociada_prc") Then
                    .Renegociada_prc = Renegociada_prc
                End If
                If Not IsColumnNull("NumMdrPreferencial_prc") Then
                    .NumMdrPreferencial_prc = NumMdrPreferencial_prc
                End If
            End If
        End With

        ' Returns the record in every case; at BOF or EOF callers get it with no field assigned,
        ' not Nothing.
        GetInfoData = objContasReceberHistInfo

    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters

        ''' <summary>
        ''' Each Get calls CriaADODBAParameter again rather than returning a cached object. The
        ''' parameter name is "@" plus the column name, and a size of 0 is passed for fixed-width
        ''' types such as Int and DateTime.
        ''' </summary>
        Public Shared ReadOnly Property NumVhist_prc As UAUADODB.Parameter
            Get
                NumVhist_prc = UAUADODBUtil.CriaADODBAParameter("@NumVhist_prc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumParc_Prc is one of the seven key columns; it is typed Int, the same as NumVhist_prc.
        ''' </summary>
        Public Shared ReadOnly Property NumParc_Prc As UAUADODB.Parameter
            Get
                NumParc_Prc = UAUADODBUtil.CriaADODBAParameter("@NumParc_Prc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Tipo_Prc is a key column typed VarChar with size 3, matching the string key value that
        ''' Delete passes through.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_Prc As UAUADODB.Parameter
            Get
                Tipo_Prc = UAUADODBUtil.CriaADODBAParameter("@Tipo_Prc", SqlDbType.VarChar, 3)
            End Get
        End Property

        ''' <summary>
        ''' NumParcGer_Prc is another key column, typed Int to match the Integer parameter of the
        ''' Delete overload.
        ''' </summary>
        Public Shared ReadOnly Property NumParcGer_Prc As UAUADODB.Parameter
            Get
                NumParcGer_Prc = UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Prc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt matches the Short type of Empresa_prc in the Delete overload.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_prc As UAUADODB.Parameter
            Get
                Empresa_prc = UAUADODBUtil.CriaADODBAParameter("@Empresa_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Obra_Prc is a key column typed VarChar with size 5, the same width used for ComoParc_Prc
        ''' and IdxReaj_Prc.
        ''' </summary>
        Public Shared ReadOnly Property Obra_Prc As UAUADODB.Parameter
            Get
                Obra_Prc = UAUADODBUtil.CriaADODBAParameter("@Obra_Prc", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' NumVend_prc completes the seven-column key and is typed Int.
        ''' </summary>
        Public Shared ReadOnly Property NumVend_prc As UAUADODB.Parameter
            Get
                NumVend_prc = UAUADODBUtil.CriaADODBAParameter("@NumVend_prc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Data_Prc is typed DateTime with size 0, as are the other date columns below.
        ''' </summary>
        Public Shared ReadOnly Property Data_Prc As UAUADODB.Parameter
            Get
                Data_Prc = UAUADODBUtil.CriaADODBAParameter("@Data_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Prc As UAUADODB.Parameter
            Get
                ' This overload takes a DataTypeEnum type plus precision and scale instead of a
                ' SqlDbType. With 18 and 6, a value can have up to 12 digits before the point and
                ' 6 after, for example 123456789012.123456.
                Valor_Prc = UAUADODBUtil.CriaADODBAParameter("@Valor_Prc", DataTypeEnum.adNumeric, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Prc As UAUADODB.Parameter
            Get
                ' Status_Prc and EmBanco_Prc use TinyInt, which holds 0 to 255.
                Status_Prc = UAUADODBUtil.CriaADODBAParameter("@Status_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmBanco_Prc As UAUADODB.Parameter
            Get
                EmBanco_Prc = UAUADODBUtil.CriaADODBAParameter("@EmBanco_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_Prc As UAUADODB.Parameter
            Get
                ' Origem_Prc and Cliente_Prc both use Int.
                Origem_Prc = UAUADODBUtil.CriaADODBAParameter("@Origem_Prc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cliente_Prc As UAUADODB.Parameter
            Get
                Cliente_Prc = UAUADODBUtil.CriaADODBAParameter("@Cliente_Prc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataPror_Prc As UAUADODB.Parameter
            Get
                DataPror_Prc = UAUADODBUtil.CriaADODBAParameter("@DataPror_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosParc_Prc As UAUADODB.Parameter
            Get
                ' Precision 18 with scale 15 leaves 3 integer digits. Values up to
                ' 999.999999999999999 fit, so this column holds small rates rather than large
                ' amounts.
                JurosParc_Prc = UAUADODBUtil.CriaADODBAParameter("@JurosParc_Prc", DataTypeEnum.adNumeric, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ComoParc_Prc As UAUADODB.Parameter
            Get
                ' Size 5 matches the width used for Obra_Prc and IdxReaj_Prc.
                ComoParc_Prc = UAUADODBUtil.CriaADODBAParameter("@ComoParc_Prc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property IdxReaj_Prc As UAUADODB.Parameter
            Get
                IdxReaj_Prc = UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Prc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property AmortParc_Prc As UAUADODB.Parameter
            Get
                ' AmortParc_Prc and BegEndParc_Prc use TinyInt, which holds 0 to 255.
                AmortParc_Prc = UAUADODBUtil.CriaADODBAParameter("@AmortParc_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BegEndParc_Prc As UAUADODB.Parameter
            Get
                BegEndParc_Prc = UAUADODBUtil.CriaADODBAParameter("@BegEndParc_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtIdxParc_Prc As UAUADODB.Parameter
            Get
                ' DtIdxParc_Prc and DtJurParc_Prc are typed DateTime with size 0.
                DtIdxParc_Prc = UAUADODBUtil.CriaADODBAParameter("@DtIdxParc_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurParc_Prc As UAUADODB.Parameter
            Get
                DtJurParc_Prc = UAUADODBUtil.CriaADODBAParameter("@DtJurParc_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Prc As UAUADODB.Parameter
            Get
                ' Cap_Prc is VarChar with size 30, wider than the five-character code columns.
                Cap_Prc = UAUADODBUtil.CriaADODBAParameter("@Cap_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TotParc_Prc As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767, which bounds the parcel total this parameter can
                ' carry.
                TotParc_Prc = UAUADODBUtil.CriaADODBAParameter("@TotParc_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtParc_Prc As UAUADODB.Parameter
            Get
                DtParc_Prc = UAUADODBUtil.CriaADODBAParameter("@DtParc_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorResiduo_Prc As UAUADODB.Parameter
            Get
                ' Same numeric shape as Valor_Prc: precision 18, scale 6.
                ValorResiduo_Prc = UAUADODBUtil.CriaADODBAParameter("@ValorResiduo_Prc", DataTypeEnum.adNumeric, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoIdx_Prc As UAUADODB.Parameter
            Get
                ' GrupoIdx_Prc and GrupoParc_Prc both use SmallInt.
                GrupoIdx_Prc = UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoParc_Prc As UAUADODB.Parameter
            Get
                GrupoParc_Prc = UAUADODBUtil.CriaADODBAParameter("@GrupoParc_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusCbr_Prc As UAUADODB.Parameter
            Get
                ' StatusCbr_Prc has the widest text size here, VarChar with size 255.
                StatusCbr_Prc = UAUADODBUtil.CriaADODBAParameter("@StatusCbr_Prc", SqlDbType.VarChar, 255)
            End Get
        End Property
    End Class

End Class
