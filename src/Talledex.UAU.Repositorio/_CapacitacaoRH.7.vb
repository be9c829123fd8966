' Copies one CapacitacaoRHInfo object onto a row of this entity's loaded recordset. If a loaded
' row has the same Num_CapRH, that row is updated; otherwise a new row is added. AddNew runs
' ValidaDados first, then uses FindByPrimaryKey and the EOF flag of the ADO recordset behind
' DefaultView to choose between the matched row and a new one. Every later write goes to whatever
' row is current, so the cursor position is the state these steps share, and any row chosen
' earlier through Item is replaced by the row the lookup lands on. Columns are written by name
' through the typed properties, nullable columns are cleared through SetColumnNull, and the row is
' left unsaved.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
    Inherits SqlClientEntity

#Region "Métodos para Inserir, Excluir, Atualizar, Consultar Capacitação_RH"

    ''' <summary>
    ''' Fills the current row of this entity from objCapacitacaoRHInfo. That row is either a new
    ''' one or the existing row whose key matches. When a match is found, its values are
    ''' overwritten, so calling this twice with the same key updates one row instead of adding a
    ''' second. This method makes no save call; the caller must save afterwards for the row to
    ''' be stored.
    ''' </summary>
    Public Overloads Sub AddNew(objCapacitacaoRHInfo As CapacitacaoRHInfo)
        ' Any exception is passed on unchanged, so the caller sees the same error from
        ' validation, the lookup or a column setter.
        Try

            ' ValidaDados runs before the lookup and before MyBase.AddNew. If it throws, no
            ' row has been added and the recordset has not been moved.
            ValidaDados(objCapacitacaoRHInfo)

            ' With no rows loaded there is nothing to match, so the lookup is skipped and a
            ' new row is added directly.
            If Me.RowCount <> 0 Then
                ' The lookup moves the recordset. The row it lands on is the one every
                ' assignment below writes to.
                Me.FindByPrimaryKey(objCapacitacaoRHInfo)
                ' EOF after the lookup means no row matched the key, so a new row is needed.
                ' If DefaultView is not a UAUADODB.RecordsetClass, the cast throws
                ' InvalidCastException before any row is added.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' This runs only when there was no match. When a match was found, no row
                    ' is added and the matching row stays current, so its values are replaced
                    ' rather than duplicated.
                    MyBase.AddNew()
                End If
            Else
                ' ADO makes the newly added row current, so the assignments below fill it.
                MyBase.AddNew()
            End If

            ' The key column is set first and with no null check. If a later assignment
            ' throws, the columns already assigned keep their new values on the current row;
            ' nothing here undoes them.
            Me.Num_CapRH = objCapacitacaoRHInfo.Num_CapRH
            ' Each nullable column follows the same rule. A null in the source becomes a
            ' database null through SetColumnNull; otherwise the value is copied. Clearing the
            ' column explicitly matters when an existing row was found: skipping the
            ' assignment would keep the value already stored. A new nullable column needs both
            ' branches to behave the same way.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodPes_CapRH) Then
                ' SetColumnNull is called on this entity with a name taken from the source's
                ' ColumnNames. The null lands on the right column only because both sides use the
                ' same column name string. CodPes_CapRH is the first nullable column written. By
                ' this point the key has already been set on the current row, whether that row was
                ' matched or newly added.
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodPes_CapRH)
            Else
                ' The source's typed getter is read only in this branch, after IsColumnNull has
                ' returned false, so it is never asked for a value that is a database null. A
                ' typed property cannot carry such a null, which is why the check comes first. The
                ' same guard applies to every Else branch below.
                Me.CodPes_CapRH = objCapacitacaoRHInfo.CodPes_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DtAdimissao_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DtAdimissao_CapRH)
            Else
                ' Admission and dismissal dates are written one after the other with no comparison
                ' between them. A dismissal date earlier than the admission date passes through
                ' unchanged, and either date can be null while the other holds a value.
                Me.DtAdimissao_CapRH = objCapacitacaoRHInfo.DtAdimissao_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DtDemissao_CapRH) Then
                ' Suppose a matched row already holds a dismissal date and the source has none.
                ' IsColumnNull returns true and this call clears the stored date. Once the caller
                ' saves, the row has no dismissal date rather than the old one.
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DtDemissao_CapRH)
            Else
                Me.DtDemissao_CapRH = objCapacitacaoRHInfo.DtDemissao_CapRH
            End If
            ' Assignment goes by column name, so swapping two of these blocks would not change the
            ' stored row. The column order still follows CreateParameters, where position does
            ' matter. Keeping both lists in the same order makes it easier to add a new column at
            ' matching positions in each.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.MotivoDemi_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.MotivoDemi_CapRH)
            Else
                Me.MotivoDemi_CapRH = objCapacitacaoRHInfo.MotivoDemi_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Curr_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Curr_CapRH)
            Else
                Me.Curr_CapRH = objCapacitacaoRHInfo.Curr_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Anexos_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Anexos_CapRH)
            Else
                Me.Anexos_CapRH = objCapacitacaoRHInfo.Anexos_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAdiant_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAdiant_CapRH)
            Else
                ' No range is checked on the percentage, so a value such as 150 or -5 is copied as
                ' given. The only validation on this path is ValidaDados, which ran before the
                ' lookup and before any column was touched.
                Me.PorcAdiant_CapRH = objCapacitacaoRHInfo.PorcAdiant_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Adiant_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Adiant_CapRH)
            Else
                Me.Adiant_CapRH = objCapacitacaoRHInfo.Adiant_CapRH
            End If
            ' Empresa_CapRH and Obra_CapRH are copied as two independent columns. Nothing here
            ' checks that they belong together, and either can be null while the other holds a
            ' value. The EmpresaProc_CapRh/ObraProc_CapRh and EmpAdmissao_CapRH/ObraAdmissao_CapRH
            ' pairs further down follow the same rule.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Empresa_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Empresa_CapRH)
            Else
                Me.Empresa_CapRH = objCapacitacaoRHInfo.Empresa_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Obra_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Obra_CapRH)
            Else
                Me.Obra_CapRH = objCapacitacaoRHInfo.Obra_CapRH
            End If
            ' CodSitR_CapRH and CodSitF_CapRH, written two steps apart, are separate columns with
            ' separate null checks. Clearing one never affects the other.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodSitR_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodSitR_CapRH)
            Else
                Me.CodSitR_CapRH = objCapacitacaoRHInfo.CodSitR_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodCTrab_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodCTrab_CapRH)
            Else
                Me.CodCTrab_CapRH = objCapacitacaoRHInfo.CodCTrab_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodSitF_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodSitF_CapRH)
            Else
                Me.CodSitF_CapRH = objCapacitacaoRHInfo.CodSitF_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodPesSind_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodPesSind_CapRh)
            Else
                Me.CodPesSind_CapRh = objCapacitacaoRHInfo.CodPesSind_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodRes_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodRes_CapRh)
            Else
                Me.CodRes_CapRh = objCapacitacaoRHInfo.CodRes_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodVinc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodVinc_CapRh)
            Else
                Me.CodVinc_CapRh = objCapacitacaoRHInfo.CodVinc_CapRh
            End If
            ' CodMov_CapRh and CodMovRes_CapRH, set much later, are separate columns, each with
            ' its own null check. Setting or clearing one leaves the other exactly as the source
            ' gives it.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodMov_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodMov_CapRh)
            Else
                Me.CodMov_CapRh = objCapacitacaoRHInfo.CodMov_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodCargo_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodCargo_CapRh)
            Else
                Me.CodCargo_CapRh = objCapacitacaoRHInfo.CodCargo_CapRh
            End If
            ' Identifiers such as NumFunc_CapRh, MatFunc_CapRh, NumCartao_CapRh and
            ' NumCracha_CapRh are copied without any lookup. Nothing on this path checks whether
            ' another loaded row already uses the same value.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumFunc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumFunc_CapRh)
            Else
                Me.NumFunc_CapRh = objCapacitacaoRHInfo.NumFunc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.MatFunc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.MatFunc_CapRh)
            Else
                Me.MatFunc_CapRh = objCapacitacaoRHInfo.MatFunc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.PisPasep_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.PisPasep_CapRh)
            Else
                Me.PisPasep_CapRh = objCapacitacaoRHInfo.PisPasep_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.SerieCT_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.SerieCT_CapRh)
            Else
                Me.SerieCT_CapRh = objCapacitacaoRHInfo.SerieCT_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NacaoCT_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NacaoCT_CapRh)
            Else
                Me.NacaoCT_CapRh = objCapacitacaoRHInfo.NacaoCT_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.UfCt_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.UfCt_CapRh)
            Else
                Me.UfCt_CapRh = objCapacitacaoRHInfo.UfCt_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ContSindical_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ContSindical_CapRh)
            Else
                Me.ContSindical_CapRh = objCapacitacaoRHInfo.ContSindical_CapRh
            End If
            ' ContSindical_CapRh and ContSindicalMes_CapRh are copied as separate values. A null
            ' month in the source clears only the month column and leaves the contribution value
            ' as the source gives it.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ContSindicalMes_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ContSindicalMes_CapRh)
            Else
                Me.ContSindicalMes_CapRh = objCapacitacaoRHInfo.ContSindicalMes_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ContInss_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ContInss_CapRh)
            Else
                Me.ContInss_CapRh = objCapacitacaoRHInfo.ContInss_CapRh
            End If
            ' OptFGTS_CapRh is nullable here, unlike Funcionario_CapRH and Estagiario_CapRH
            ' further down, which have no null branch. A null option in the source therefore
            ' clears the option stored on a matched row instead of leaving it in place.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.OptFGTS_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.OptFGTS_CapRh)
            Else
                Me.OptFGTS_CapRh = objCapacitacaoRHInfo.OptFGTS_CapRh
            End If
            ' The option and return dates are copied independently of OptFGTS_CapRh, so either
            ' one can be null whatever the option flag holds.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataOpcFgts_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataOpcFgts_CapRh)
            Else
                Me.DataOpcFgts_CapRh = objCapacitacaoRHInfo.DataOpcFgts_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRetFgts_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRetFgts_CapRh)
            Else
                Me.DataRetFgts_CapRh = objCapacitacaoRHInfo.DataRetFgts_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoSal_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoSal_CapRh)
            Else
                Me.TipoSal_CapRh = objCapacitacaoRHInfo.TipoSal_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.HoraTrab_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.HoraTrab_CapRh)
            Else
                Me.HoraTrab_CapRh = objCapacitacaoRHInfo.HoraTrab_CapRh
            End If
            ' DataRescisao_CapRh is independent of DtDemissao_CapRH, written earlier. One call can
            ' set one of them and clear the other, and both outcomes are stored as given.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRescisao_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRescisao_CapRh)
            Else
                Me.DataRescisao_CapRh = objCapacitacaoRHInfo.DataRescisao_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.AdicAdiant_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.AdicAdiant_CapRh)
            Else
                Me.AdicAdiant_CapRh = objCapacitacaoRHInfo.AdicAdiant_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.FeriasVenc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.FeriasVenc_CapRh)
            Else
                Me.FeriasVenc_CapRh = objCapacitacaoRHInfo.FeriasVenc_CapRh
            End If
            ' DepIrrf_CapRh, DepSalFam_CapRh and Dependente_CapRh are three separate columns, and
            ' none is computed from the others here. For example, a source with DepIrrf_CapRh 2
            ' and Dependente_CapRh 0 stores exactly 2 and 0.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DepIrrf_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DepIrrf_CapRh)
            Else
                Me.DepIrrf_CapRh = objCapacitacaoRHInfo.DepIrrf_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DepSalFam_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DepSalFam_CapRh)
            Else
                Me.DepSalFam_CapRh = objCapacitacaoRHInfo.DepSalFam_CapRh
            End If
            ' HoraTrab_CapRh and HoraTrabSem_CapRh are copied as separate values. No relation
            ' between them is computed or checked here.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.HoraTrabSem_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.HoraTrabSem_CapRh)
            Else
                Me.HoraTrabSem_CapRh = objCapacitacaoRHInfo.HoraTrabSem_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.BaseInss_Caprh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.BaseInss_Caprh)
            Else
                Me.BaseInss_Caprh = objCapacitacaoRHInfo.BaseInss_Caprh
            End If
            ' Each base and the amount beside it are stored as given; no amount is computed from
            ' its base on this path. A base of 1000 with an amount of 0 is written as 1000 and 0.
            ' A null amount with a non-null base clears only the amount.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.RecInss_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.RecInss_CapRh)
            Else
                Me.RecInss_CapRh = objCapacitacaoRHInfo.RecInss_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.BaseIrrf_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.BaseIrrf_CapRh)
            Else
                Me.BaseIrrf_CapRh = objCapacitacaoRHInfo.BaseIrrf_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.RecIrrf_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.RecIrrf_CapRh)
            Else
                Me.RecIrrf_CapRh = objCapacitacaoRHInfo.RecIrrf_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.VerbaFixa_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.VerbaFixa_CapRh)
            Else
                Me.VerbaFixa_CapRh = objCapacitacaoRHInfo.VerbaFixa_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Dependente_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Dependente_CapRh)
            Else
                Me.Dependente_CapRh = objCapacitacaoRHInfo.Dependente_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ArredAnt_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ArredAnt_CapRh)
            Else
                Me.ArredAnt_CapRh = objCapacitacaoRHInfo.ArredAnt_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumCartao_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumCartao_CapRh)
            Else
                Me.NumCartao_CapRh = objCapacitacaoRHInfo.NumCartao_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAlim_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAlim_CapRh)
            Else
                Me.PorcAlim_CapRh = objCapacitacaoRHInfo.PorcAlim_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CartaoPonto_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CartaoPonto_CapRh)
            Else
                Me.CartaoPonto_CapRh = objCapacitacaoRHInfo.CartaoPonto_CapRh
            End If
            ' Null and zero stay distinct for these accumulated amounts. A null in the source
            ' clears the column through SetColumnNull, while a 0 goes through the Else branch and
            ' stores zero, so code that reads the row later can tell the two apart.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ValFgtsAc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ValFgtsAc_CapRh)
            Else
                Me.ValFgtsAc_CapRh = objCapacitacaoRHInfo.ValFgtsAc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.TxConvencao_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.TxConvencao_CapRh)
            Else
                Me.TxConvencao_CapRh = objCapacitacaoRHInfo.TxConvencao_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ValDecTercAc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ValDecTercAc_CapRh)
            Else
                Me.ValDecTercAc_CapRh = objCapacitacaoRHInfo.ValDecTercAc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ValSaldoDev_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ValSaldoDev_CapRh)
            Else
                Me.ValSaldoDev_CapRh = objCapacitacaoRHInfo.ValSaldoDev_CapRh
            End If
            ' QtdeFerias_CapRh, FeriasVenc_CapRh and DataFerias_CapRh can each be cleared on their
            ' own. FeriasColetivas_CapRh further down is always assigned, so a null from the
            ' source never reaches that column through SetColumnNull.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.QtdeFerias_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.QtdeFerias_CapRh)
            Else
                Me.QtdeFerias_CapRh = objCapacitacaoRHInfo.QtdeFerias_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumCracha_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumCracha_CapRh)
            Else
                Me.NumCracha_CapRh = objCapacitacaoRHInfo.NumCracha_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataFerias_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataFerias_CapRh)
            Else
                Me.DataFerias_CapRh = objCapacitacaoRHInfo.DataFerias_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ValeRef_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ValeRef_CapRh)
            Else
                Me.ValeRef_CapRh = objCapacitacaoRHInfo.ValeRef_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRetLic_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataRetLic_CapRh)
            Else
                Me.DataRetLic_CapRh = objCapacitacaoRHInfo.DataRetLic_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.SegVida_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.SegVida_CapRh)
            Else
                Me.SegVida_CapRh = objCapacitacaoRHInfo.SegVida_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ValeTransp_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ValeTransp_CapRh)
            Else
                Me.ValeTransp_CapRh = objCapacitacaoRHInfo.ValeTransp_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.LivroReg_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.LivroReg_CapRh)
            Else
                Me.LivroReg_CapRh = objCapacitacaoRHInfo.LivroReg_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.FolhaReg_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.FolhaReg_CapRh)
            Else
                Me.FolhaReg_CapRh = objCapacitacaoRHInfo.FolhaReg_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CartTrab_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CartTrab_CapRh)
            Else
                Me.CartTrab_CapRh = objCapacitacaoRHInfo.CartTrab_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataAfastCorr_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataAfastCorr_CapRh)
            Else
                Me.DataAfastCorr_CapRh = objCapacitacaoRHInfo.DataAfastCorr_CapRh
            End If
            ' DvSerieCt_CapRh is copied, not computed from SerieCT_CapRh, which is set earlier.
            ' Changing only SerieCT_CapRh in the source leaves this column at whatever value the
            ' caller supplied, so the caller must keep the two in agreement.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DvSerieCt_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DvSerieCt_CapRh)
            Else
                Me.DvSerieCt_CapRh = objCapacitacaoRHInfo.DvSerieCt_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NomeAbrev_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NomeAbrev_CapRh)
            Else
                Me.NomeAbrev_CapRh = objCapacitacaoRHInfo.NomeAbrev_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.MatInss_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.MatInss_CapRh)
            Else
                Me.MatInss_CapRh = objCapacitacaoRHInfo.MatInss_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Substituicao_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Substituicao_CapRh)
            Else
                Me.Substituicao_CapRh = objCapacitacaoRHInfo.Substituicao_CapRh
            End If
            ' NumHor_CapRH and NumHorTr_CapRh, set further down, are separate columns, each
            ' with its own null check.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumHor_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumHor_CapRH)
            Else
                Me.NumHor_CapRH = objCapacitacaoRHInfo.NumHor_CapRH
            End If
            ' Foto_CapRH follows the same null rule as the other columns. If the source has no
            ' photo, a photo already stored on a matched row is cleared instead of kept.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.Foto_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.Foto_CapRH)
            Else
                Me.Foto_CapRH = objCapacitacaoRHInfo.Foto_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.AtInat_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.AtInat_CapRH)
            Else
                Me.AtInat_CapRH = objCapacitacaoRHInfo.AtInat_CapRH
            End If
            ' Funcionario_CapRH has no null branch. It is always assigned from the source, so
            ' a null there never goes through SetColumnNull.
            Me.Funcionario_CapRH = objCapacitacaoRHInfo.Funcionario_CapRH
            ' The two day counts are copied separately and never combined. A source with 45 and 45
            ' stores 45 in DiasContratoExp_CapRH and 45 in DiasContratoExpProrr_CapRH, not a total
            ' of 90. A null for the second clears only that column.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DiasContratoExp_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DiasContratoExp_CapRH)
            Else
                Me.DiasContratoExp_CapRH = objCapacitacaoRHInfo.DiasContratoExp_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DiasContratoExpProrr_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DiasContratoExpProrr_CapRH)
            Else
                Me.DiasContratoExpProrr_CapRH = objCapacitacaoRHInfo.DiasContratoExpProrr_CapRH
            End If
            ' Estagiario_CapRH is likewise always assigned, with no null branch.
            Me.Estagiario_CapRH = objCapacitacaoRHInfo.Estagiario_CapRH
            ' ContConfederativa_CapRh and ContAssociativa_CapRh are independent of each other and
            ' of ContSindical_CapRh. No total across them is computed on this path.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ContConfederativa_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ContConfederativa_CapRh)
            Else
                Me.ContConfederativa_CapRh = objCapacitacaoRHInfo.ContConfederativa_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ContAssociativa_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ContAssociativa_CapRh)
            Else
                Me.ContAssociativa_CapRh = objCapacitacaoRHInfo.ContAssociativa_CapRh
            End If
            ' PorcAlimFGTSRes_CapRh is a separate column from PorcAlim_CapRh, with its own null
            ' check. Neither is derived from the other, and no range is checked, so any non-null
            ' value reaches the setter as given.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAlimFGTSRes_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.PorcAlimFGTSRes_CapRh)
            Else
                Me.PorcAlimFGTSRes_CapRh = objCapacitacaoRHInfo.PorcAlimFGTSRes_CapRh
            End If
            ' TipoContrato_CapRh is copied with no check against a list of allowed values. Any
            ' non-null value the source holds is passed to the setter, as with TipoSal_CapRh
            ' earlier and TipoEmissao_CapRH later.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoContrato_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoContrato_CapRh)
            Else
                Me.TipoContrato_CapRh = objCapacitacaoRHInfo.TipoContrato_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodDep_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodDep_CapRh)
            Else
                Me.CodDep_CapRh = objCapacitacaoRHInfo.CodDep_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.CodMovRes_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.CodMovRes_CapRH)
            Else
                Me.CodMovRes_CapRH = objCapacitacaoRHInfo.CodMovRes_CapRH
            End If
            ' The change date and user are taken as given by the caller. No date or user is
            ' set here, so they record a change only if the caller fills them.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataAlt_CapRh) Then
                ' Suppose a matched row holds a change date and the caller sends the object with
                ' DataAlt_CapRh null. This call clears the stored date, so an update that leaves
                ' the field empty erases the earlier change date instead of keeping it.
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataAlt_CapRh)
            Else
                Me.DataAlt_CapRh = objCapacitacaoRHInfo.DataAlt_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.UsrAlt_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.UsrAlt_CapRh)
            Else
                Me.UsrAlt_CapRh = objCapacitacaoRHInfo.UsrAlt_CapRh
            End If
            ' EmpresaProc_CapRh and ObraProc_CapRh are a further pair, copied the same way as
            ' Empresa_CapRH and Obra_CapRH but with no link to them. All three pairs can hold
            ' different values on the same row.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.EmpresaProc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.EmpresaProc_CapRh)
            Else
                Me.EmpresaProc_CapRh = objCapacitacaoRHInfo.EmpresaProc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ObraProc_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ObraProc_CapRh)
            Else
                Me.ObraProc_CapRh = objCapacitacaoRHInfo.ObraProc_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoEmissao_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.TipoEmissao_CapRH)
            Else
                Me.TipoEmissao_CapRH = objCapacitacaoRHInfo.TipoEmissao_CapRH
            End If
            ' DataEmissaoCT_CapRH and TipoEmissao_CapRH, set just above, are independent. Either
            ' can be cleared while the other keeps a value.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataEmissaoCT_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataEmissaoCT_CapRH)
            Else
                Me.DataEmissaoCT_CapRH = objCapacitacaoRHInfo.DataEmissaoCT_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.OcorrenciaSefip_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.OcorrenciaSefip_CapRH)
            Else
                Me.OcorrenciaSefip_CapRH = objCapacitacaoRHInfo.OcorrenciaSefip_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.MotivoEstabilidade_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.MotivoEstabilidade_CapRh)
            Else
                Me.MotivoEstabilidade_CapRh = objCapacitacaoRHInfo.MotivoEstabilidade_CapRh
            End If
            ' No rule ties MotivoEstabilidade_CapRh to DataTermEstab_CapRh here. A reason can be
            ' stored with a null end date, and an end date with a null reason.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.DataTermEstab_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.DataTermEstab_CapRh)
            Else
                Me.DataTermEstab_CapRh = objCapacitacaoRHInfo.DataTermEstab_CapRh
            End If
            ' NumEndBeneficio_CapRh and MatriculaBeneficio_CapRh are copied as two unrelated
            ' columns, each with its own null check.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumEndBeneficio_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumEndBeneficio_CapRh)
            Else
                Me.NumEndBeneficio_CapRh = objCapacitacaoRHInfo.NumEndBeneficio_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.MatriculaBeneficio_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.MatriculaBeneficio_CapRh)
            Else
                Me.MatriculaBeneficio_CapRh = objCapacitacaoRHInfo.MatriculaBeneficio_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.RegimeJornada_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.RegimeJornada_CapRh)
            Else
                Me.RegimeJornada_CapRh = objCapacitacaoRHInfo.RegimeJornada_CapRh
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.NumHorTr_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.NumHorTr_CapRh)
            Else
                Me.NumHorTr_CapRh = objCapacitacaoRHInfo.NumHorTr_CapRh
            End If
            ' FeriasColetivas_CapRh is always assigned, with no null branch.
            Me.FeriasColetivas_CapRh = objCapacitacaoRHInfo.FeriasColetivas_CapRh
            ' If a setter from here on throws after a row was newly added, that row stays in the
            ' recordset holding the columns written so far. The Catch rethrows without removing
            ' it.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.EmpAdmissao_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.EmpAdmissao_CapRH)
            Else
                Me.EmpAdmissao_CapRH = objCapacitacaoRHInfo.EmpAdmissao_CapRH
            End If
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.ObraAdmissao_CapRH) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.ObraAdmissao_CapRH)
            Else
                Me.ObraAdmissao_CapRH = objCapacitacaoRHInfo.ObraAdmissao_CapRH
            End If
            ' BancoHora_CapRh is the last nullable column. After it, the only columns left are
            ' those assigned without a null branch.
            If objCapacitacaoRHInfo.IsColumnNull(objCapacitacaoRHInfo.ColumnNames.BancoHora_CapRh) Then
                Me.SetColumnNull(objCapacitacaoRHInfo.ColumnNames.BancoHora_CapRh)
            Else
                Me.BancoHora_CapRh = objCapacitacaoRHInfo.BancoHora_CapRh
            End If
            ' ContabilizaPagadora_CapRh and IndicaCalculoIRRF_CapRh are the last columns set.
            ' Both are always assigned, with no null branch.
            Me.ContabilizaPagadora_CapRh = objCapacitacaoRHInfo.ContabilizaPagadora_CapRh
            ' Nothing after this assignment moves the recordset. The row just filled is still
            ' current when AddNew returns, so the caller can read it back or change it before
            ' saving.
            Me.IndicaCalculoIRRF_CapRh = objCapacitacaoRHInfo.IndicaCalculoIRRF_CapRh

        Catch ex As System.Exception
            ' Throw with no operand rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

#End Region

End Class
