' Writes provento/desconto history records for the class, using the row set it inherits from
' SqlClientEntity, whose row count, current position and filter every method here shares. AddNew
' works only on that in-memory set: it looks up the primary key of an info object, edits the
' matching loaded row if one is found and otherwise appends a new row, then copies every column
' across. Insert, Alter and both Delete overloads pass the info object to the base class only
' after a validation call succeeds. The info-based Delete also removes the matching row from the
' loaded set, so the cached rows stay in step with the deletion.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Copies an info object into the entity's current row, editing the loaded row with the same
    ''' primary key instead of adding a duplicate. ValidaDados runs first, so invalid data raises
    ''' before any row is added or changed. Within this method the values are only assigned to the
    ''' entity's columns. Nothing here sends them to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo)
        Try
            ValidaDados(objHistoricoProvDescEmpInfo)
            ' With no rows loaded there is nothing for FindByPrimaryKey to match, so the lookup is
            ' skipped and a new row is appended straight away.
            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objHistoricoProvDescEmpInfo)
                ' EOF after the lookup means no loaded row has this key. When a row does match,
                ' AddNew is not called and the cursor stays on that row, so the assignments below
                ' overwrite it. For example, calling this twice with the same key on a loaded set
                ' leaves one row holding the second call's values, not two rows.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The columns from here through DataCad_PDEmp are copied without a null check. A null
            ' is tested for only on the guarded columns further down.
            Me.CodProvDesc_PDEmp = objHistoricoProvDescEmpInfo.CodProvDesc_PDEmp
            Me.CodEmp_PDEmp = objHistoricoProvDescEmpInfo.CodEmp_PDEmp
            Me.Descricao_PDEmp = objHistoricoProvDescEmpInfo.Descricao_PDEmp
            Me.Tipo_PDEmp = objHistoricoProvDescEmpInfo.Tipo_PDEmp
            Me.TipoCalculo_PDEmp = objHistoricoProvDescEmpInfo.TipoCalculo_PDEmp
            Me.QtdeValor_PDEmp = objHistoricoProvDescEmpInfo.QtdeValor_PDEmp
            Me.Porcentual_PDEmp = objHistoricoProvDescEmpInfo.Porcentual_PDEmp
            Me.BaseCalculo_PDEmp = objHistoricoProvDescEmpInfo.BaseCalculo_PDEmp
            Me.HoraExtraDSR_PDEmp = objHistoricoProvDescEmpInfo.HoraExtraDSR_PDEmp
            Me.PorcDSR_PDEmp = objHistoricoProvDescEmpInfo.PorcDSR_PDEmp
            Me.RAIS_PDEmp = objHistoricoProvDescEmpInfo.RAIS_PDEmp
            Me.CategDirf_PDEmp = objHistoricoProvDescEmpInfo.CategDirf_PDEmp
            Me.Rescisao_PDEmp = objHistoricoProvDescEmpInfo.Rescisao_PDEmp
            Me.Irrf_PDEmp = objHistoricoProvDescEmpInfo.Irrf_PDEmp
            Me.Inss_PDEmp = objHistoricoProvDescEmpInfo.Inss_PDEmp
            Me.Fgts_PDEmp = objHistoricoProvDescEmpInfo.Fgts_PDEmp
            Me.DecTerceiro_PDEmp = objHistoricoProvDescEmpInfo.DecTerceiro_PDEmp
            Me.Ferias_PDEmp = objHistoricoProvDescEmpInfo.Ferias_PDEmp
            Me.PensaoAl_PDEmp = objHistoricoProvDescEmpInfo.PensaoAl_PDEmp
            Me.ContSindical_PDEmp = objHistoricoProvDescEmpInfo.ContSindical_PDEmp
            Me.BaseAdtoQuinz_PDEmp = objHistoricoProvDescEmpInfo.BaseAdtoQuinz_PDEmp
            Me.AtInat_PDEmp = objHistoricoProvDescEmpInfo.AtInat_PDEmp
            Me.VerbaIrrf_PDEmp = objHistoricoProvDescEmpInfo.VerbaIrrf_PDEmp
            Me.VerbaDec_PDEmp = objHistoricoProvDescEmpInfo.VerbaDec_PDEmp
            Me.VerbaInss_PDEmp = objHistoricoProvDescEmpInfo.VerbaInss_PDEmp
            Me.Fixo_PDEmp = objHistoricoProvDescEmpInfo.Fixo_PDEmp
            Me.ValorLimite_PDEmp = objHistoricoProvDescEmpInfo.ValorLimite_PDEmp
            Me.ValorExterno_PDEmp = objHistoricoProvDescEmpInfo.ValorExterno_PDEmp
            Me.Instituto_PDEmp = objHistoricoProvDescEmpInfo.Instituto_PDEmp
            Me.UsrCad_PDEmp = objHistoricoProvDescEmpInfo.UsrCad_PDEmp
            Me.DataCad_PDEmp = objHistoricoProvDescEmpInfo.DataCad_PDEmp
            ' Each guarded column follows one pattern. If the source column is null, the target
            ' column is set to null through SetColumnNull and the typed property is never read.
            ' Otherwise the value is copied. A null in the info object therefore becomes a null in
            ' the row rather than a converted default. New nullable columns should follow the same
            ' pattern.
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEntidade_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEntidade_PDEmp)
            Else
                Me.CodEntidade_PDEmp = objHistoricoProvDescEmpInfo.CodEntidade_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Cap_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Cap_PDEmp)
            Else
                Me.Cap_PDEmp = objHistoricoProvDescEmpInfo.Cap_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.UsrAlt_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.UsrAlt_PDEmp)
            Else
                Me.UsrAlt_PDEmp = objHistoricoProvDescEmpInfo.UsrAlt_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DataAlt_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DataAlt_PDEmp)
            Else
                Me.DataAlt_PDEmp = objHistoricoProvDescEmpInfo.DataAlt_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Retencao_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Retencao_PDEmp)
            Else
                Me.Retencao_PDEmp = objHistoricoProvDescEmpInfo.Retencao_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodTv_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodTv_PDEmp)
            Else
                Me.CodTv_PDEmp = objHistoricoProvDescEmpInfo.CodTv_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodPesFav_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodPesFav_PDEmp)
            Else
                Me.CodPesFav_PDEmp = objHistoricoProvDescEmpInfo.CodPesFav_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.ChequeNominal_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.ChequeNominal_PDEmp)
            Else
                Me.ChequeNominal_PDEmp = objHistoricoProvDescEmpInfo.ChequeNominal_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrab_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrab_PDEmp)
            Else
                Me.DiasTrab_PDEmp = objHistoricoProvDescEmpInfo.DiasTrab_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEventoRes_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEventoRes_PDEmp)
            Else
                Me.CodEventoRes_PDEmp = objHistoricoProvDescEmpInfo.CodEventoRes_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEventoPonto_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEventoPonto_PDEmp)
            Else
                Me.CodEventoPonto_PDEmp = objHistoricoProvDescEmpInfo.CodEventoPonto_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Anexos_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Anexos_PDEmp)
            Else
                Me.Anexos_PDEmp = objHistoricoProvDescEmpInfo.Anexos_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Salario_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Salario_PDEmp)
            Else
                Me.Salario_PDEmp = objHistoricoProvDescEmpInfo.Salario_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Natureza_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Natureza_PDEmp)
            Else
                Me.Natureza_PDEmp = objHistoricoProvDescEmpInfo.Natureza_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcINSS_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcINSS_PDEmp)
            Else
                Me.NumProcINSS_PDEmp = objHistoricoProvDescEmpInfo.NumProcINSS_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcIRRF_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcIRRF_PDEmp)
            Else
                Me.NumProcIRRF_PDEmp = objHistoricoProvDescEmpInfo.NumProcIRRF_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcFGTS_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.NumProcFGTS_PDEmp)
            Else
                Me.NumProcFGTS_PDEmp = objHistoricoProvDescEmpInfo.NumProcFGTS_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.VerbaIrrfPlr_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.VerbaIrrfPlr_PDEmp)
            Else
                Me.VerbaIrrfPlr_PDEmp = objHistoricoProvDescEmpInfo.VerbaIrrfPlr_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasHoras_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasHoras_PDEmp)
            Else
                Me.DiasHoras_PDEmp = objHistoricoProvDescEmpInfo.DiasHoras_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncINSS_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncINSS_PDEmp)
            Else
                Me.CodIncINSS_PDEmp = objHistoricoProvDescEmpInfo.CodIncINSS_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncIRRF_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncIRRF_PDEmp)
            Else
                Me.CodIncIRRF_PDEmp = objHistoricoProvDescEmpInfo.CodIncIRRF_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncFGTS_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodIncFGTS_PDEmp)
            Else
                Me.CodIncFGTS_PDEmp = objHistoricoProvDescEmpInfo.CodIncFGTS_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.ExtensaoDecisao_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.ExtensaoDecisao_PDEmp)
            Else
                Me.ExtensaoDecisao_PDEmp = objHistoricoProvDescEmpInfo.ExtensaoDecisao_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.InicioValidade_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.InicioValidade_PDEmp)
            Else
                Me.InicioValidade_PDEmp = objHistoricoProvDescEmpInfo.InicioValidade_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.TerminoValidade_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.TerminoValidade_PDEmp)
            Else
                Me.TerminoValidade_PDEmp = objHistoricoProvDescEmpInfo.TerminoValidade_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescFolha_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescFolha_PDEmp)
            Else
                Me.DiasTrabDescFolha_PDEmp = objHistoricoProvDescEmpInfo.DiasTrabDescFolha_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescAdiant_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescAdiant_PDEmp)
            Else
                Me.DiasTrabDescAdiant_PDEmp = objHistoricoProvDescEmpInfo.DiasTrabDescAdiant_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescRescisao_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescRescisao_PDEmp)
            Else
                Me.DiasTrabDescRescisao_PDEmp = objHistoricoProvDescEmpInfo.DiasTrabDescRescisao_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CapEstorno_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CapEstorno_PDEmp)
            Else
                Me.CapEstorno_PDEmp = objHistoricoProvDescEmpInfo.CapEstorno_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Observacao_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Observacao_PDEmp)
            Else
                Me.Observacao_PDEmp = objHistoricoProvDescEmpInfo.Observacao_PDEmp
            End If
            ' DataInicio_PDEmp is copied without the null check used for the columns around it, in
            ' the same way as the unguarded block above.
            Me.DataInicio_PDEmp = objHistoricoProvDescEmpInfo.DataInicio_PDEmp
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DataTermino_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.DataTermino_PDEmp)
            Else
                Me.DataTermino_PDEmp = objHistoricoProvDescEmpInfo.DataTermino_PDEmp
            End If
            ' Acao_PDEmp is also copied directly, between the guarded DataTermino_PDEmp and
            ' CodEvento_PDEmp.
            Me.Acao_PDEmp = objHistoricoProvDescEmpInfo.Acao_PDEmp
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEvento_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.CodEvento_PDEmp)
            Else
                Me.CodEvento_PDEmp = objHistoricoProvDescEmpInfo.CodEvento_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Alocacao_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.Alocacao_PDEmp)
            Else
                Me.Alocacao_PDEmp = objHistoricoProvDescEmpInfo.Alocacao_PDEmp
            End If
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.AlocacaoDiasTrabDesc_PDEmp)
            Else
                Me.AlocacaoDiasTrabDesc_PDEmp = objHistoricoProvDescEmpInfo.AlocacaoDiasTrabDesc_PDEmp
            End If
            ' TipoHistorico_PDEmp is copied directly. IncImp_PDEmp after it is the last guarded
            ' column.
            Me.TipoHistorico_PDEmp = objHistoricoProvDescEmpInfo.TipoHistorico_PDEmp
            If objHistoricoProvDescEmpInfo.IsColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.IncImp_PDEmp) Then
                Me.SetColumnNull(objHistoricoProvDescEmpInfo.ColumnNames.IncImp_PDEmp)
            Else
                Me.IncImp_PDEmp = objHistoricoProvDescEmpInfo.IncImp_PDEmp
            End If

        Catch e As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see exactly what ValidaDados, the lookup or a column setter raised. The Try/Catch
            ' adds no handling of its own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, lets the base class insert it, then returns the Num_PDEmp value
    ''' the object holds once MyBase.Insert has returned. The result depends on that call having
    ''' filled in Num_PDEmp. If the value lies outside the Integer range, CInt raises
    ''' OverflowException instead of returning a truncated number.
    ''' </summary>
    Public Function Insert(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo) As Integer
        Try
            Me.ValidaDados(objHistoricoProvDescEmpInfo)
            ' The same info object passed in is handed to the base class, so anything the insert
            ' writes back to it is visible to the caller and to the Return line below.
            Call MyBase.Insert(objHistoricoProvDescEmpInfo)

            Return CInt(objHistoricoProvDescEmpInfo.Num_PDEmp)
        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and then delegates the update to the base class. Unlike the info-based Delete,
    ''' this method does not look up or change the locally loaded row for the record.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo)
        Try
            Me.ValidaDados(objHistoricoProvDescEmpInfo)
            Call MyBase.Alter(objHistoricoProvDescEmpInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone by building an info object that carries only Num_PDEmp. Shadows hides
    ''' every base-class Delete with this name from callers of this type. ValidaDELETE runs here and
    ''' again inside the overload called below, so it runs twice for the same key. Any side effect
    ''' it has would happen twice.
    ''' </summary>
    Public Shadows Sub Delete(ByVal Num_PDEmp As Long)
        Try
            Me.ValidaDELETE(Num_PDEmp)
            Dim objHistoricoProvDescEmpInfo As New HistoricoProvDescEmpInfo
            objHistoricoProvDescEmpInfo.Num_PDEmp = Num_PDEmp
            ' Overload resolution picks the info-based Delete declared below, not the base-class
            ' method, because the argument is a HistoricoProvDescEmpInfo.
            Me.Delete(objHistoricoProvDescEmpInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record through the base class and then removes the same record from the loaded
    ''' row set, so the set does not keep showing a row that was just deleted. Validation comes
    ''' first. If ValidaDELETE or MyBase.Delete throws, the local rows are left untouched.
    ''' </summary>
    Public Shadows Sub Delete(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo)

        Dim objTable As New HistoricoProvDescEmp
        Try
            Me.ValidaDELETE(objHistoricoProvDescEmpInfo.Num_PDEmp)
            Call MyBase.Delete(objHistoricoProvDescEmpInfo)
            ' With no rows loaded there is nothing cached to remove, so the position save, the
            ' lookup and the restore are all skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved
                ' here and put back at RestaurarPosicaoFiltro. The caller's view of the row set is
                ' then the same as before, minus the deleted row.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only Num_PDEmp is used so that the lookup goes by
                ' the key alone, whatever other values the caller's object carries.
                Dim objFindHistoricoProvDescEmpInfo As New HistoricoProvDescEmpInfo
                objFindHistoricoProvDescEmpInfo.Num_PDEmp = objHistoricoProvDescEmpInfo.Num_PDEmp
                Me.FindByPrimaryKey(objFindHistoricoProvDescEmpInfo)
                ' EOF means the deleted record was not among the loaded rows, for example when a
                ' filtered or partial set was loaded. In that case the cached set is left as it
                ' is.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row the lookup positioned on. Any
                    ' other loaded rows are not affected.
                    Call Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change at once for the current row keeps it from staying in
                    ' the set as a pending deletion that a later batch update would try to send
                    ' again.
                    Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs only when the set had rows, which is the same case in which
                ' ArmazenarPosicaoEFiltro ran, so a restore never happens without a matching save.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

End Class
