' Copies an EmpRHInfo into the entity's loaded row set, and passes inserts, alterations and
' deletions to the SqlClientEntity base class once validation has run. AddNew works as an
' in-memory upsert: it reuses the loaded row whose Empresa_erh matches, or appends a new one, then
' copies every column. Insert and Alter validate and hand the whole info object to the base class.
' Delete validates with ValidaDELETE, deletes through the base class, and then removes the
' matching row from the loaded view while saving and restoring the caller's position and filter.
' In every method validation runs first, so a validation exception stops the call before any row
' is created, changed or removed.
Option Strict Off

Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpRH
    Inherits SqlClientEntity

    ''' <summary>
    ''' Fills the current row from objEmpRHInfo. The row is either the loaded row with the same
    ''' Empresa_erh key or a newly added one, so calling this twice with the same key updates one
    ''' row rather than creating two. Columns that are null in the source are set to null here
    ''' rather than copied.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpRHInfo As EmpRHInfo)

        Try

            ' Validation comes before any row is added or selected, so an exception here leaves
            ' the loaded rows and the current position as they were.
            ValidaDados(objEmpRHInfo)

            ' When no rows are loaded there is nothing to match, so the key search is skipped and
            ' a new row is appended at once.
            If RowCount <> 0 Then
                ' The search uses the key held in objEmpRHInfo. For example, with rows 1 and 3
                ' loaded, key 3 finds row 3 and the fields below overwrite it, while key 2 reaches
                ' EOF and a row is appended.
                FindByPrimaryKey(objEmpRHInfo)
                ' EOF after the search means no loaded row has this key. Otherwise the found row
                ' stays current and is reused.
                If DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied without a null check, so the source must always carry Empresa_erh.
            Empresa_erh = objEmpRHInfo.Empresa_erh
            ' Each nullable column follows the same pattern. IsColumnNull is checked on the
            ' source, and a null becomes SetColumnNull on the destination instead of a read of the
            ' typed property. An existing row that is being reused therefore has its old value
            ' cleared rather than left in place.
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NatEst_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NatEst_erh)
            Else
                NatEst_erh = objEmpRHInfo.NatEst_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.AtvEco_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.AtvEco_erh)
            Else
                AtvEco_erh = objEmpRHInfo.AtvEco_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CnaeFisc_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CnaeFisc_erh)
            Else
                CnaeFisc_erh = objEmpRHInfo.CnaeFisc_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodGPS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodGPS_erh)
            Else
                CodGPS_erh = objEmpRHInfo.CodGPS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodFPAS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodFPAS_erh)
            Else
                CodFPAS_erh = objEmpRHInfo.CodFPAS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodTerc_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodTerc_erh)
            Else
                CodTerc_erh = objEmpRHInfo.CodTerc_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodFGTS_erh)
            Else
                CodFGTS_erh = objEmpRHInfo.CodFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DtEncAtv_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DtEncAtv_erh)
            Else
                DtEncAtv_erh = objEmpRHInfo.DtEncAtv_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcFGTS_erh)
            Else
                PorcFGTS_erh = objEmpRHInfo.PorcFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcEmp_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcEmp_erh)
            Else
                PorcEmp_erh = objEmpRHInfo.PorcEmp_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSEBRAE_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSEBRAE_erh)
            Else
                PorcSEBRAE_erh = objEmpRHInfo.PorcSEBRAE_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcFAEREA_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcFAEREA_erh)
            Else
                PorcFAEREA_erh = objEmpRHInfo.PorcFAEREA_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcDPC_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcDPC_erh)
            Else
                PorcDPC_erh = objEmpRHInfo.PorcDPC_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcINCRA_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcINCRA_erh)
            Else
                PorcINCRA_erh = objEmpRHInfo.PorcINCRA_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSESI_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSESI_erh)
            Else
                PorcSESI_erh = objEmpRHInfo.PorcSESI_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSESC_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSESC_erh)
            Else
                PorcSESC_erh = objEmpRHInfo.PorcSESC_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSEST_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSEST_erh)
            Else
                PorcSEST_erh = objEmpRHInfo.PorcSEST_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSENAR_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSENAR_erh)
            Else
                PorcSENAR_erh = objEmpRHInfo.PorcSENAR_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSENAI_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSENAI_erh)
            Else
                PorcSENAI_erh = objEmpRHInfo.PorcSENAI_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSENAC_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSENAC_erh)
            Else
                PorcSENAC_erh = objEmpRHInfo.PorcSENAC_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSENAT_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSENAT_erh)
            Else
                PorcSENAT_erh = objEmpRHInfo.PorcSENAT_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcEDUC_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcEDUC_erh)
            Else
                PorcEDUC_erh = objEmpRHInfo.PorcEDUC_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSESCOOP_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSESCOOP_erh)
            Else
                PorcSESCOOP_erh = objEmpRHInfo.PorcSESCOOP_erh
            End If
            ' PartcPAT_erh is assigned directly with no null test, like the key. A null in the
            ' source is not passed through as a null for this column.
            PartcPAT_erh = objEmpRHInfo.PartcPAT_erh
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumeroBancoFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumeroBancoFGTS_erh)
            Else
                NumeroBancoFGTS_erh = objEmpRHInfo.NumeroBancoFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.ContaBancoFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.ContaBancoFGTS_erh)
            Else
                ContaBancoFGTS_erh = objEmpRHInfo.ContaBancoFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.BancoFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.BancoFGTS_erh)
            Else
                BancoFGTS_erh = objEmpRHInfo.BancoFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.AgenciaFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.AgenciaFGTS_erh)
            Else
                AgenciaFGTS_erh = objEmpRHInfo.AgenciaFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcOutros_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcOutros_erh)
            Else
                PorcOutros_erh = objEmpRHInfo.PorcOutros_erh
            End If
            ' PisPasep_erh and PorteEmp_erh are also copied without a null test, so the source
            ' must supply both of them.
            PisPasep_erh = objEmpRHInfo.PisPasep_erh
            PorteEmp_erh = objEmpRHInfo.PorteEmp_erh
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodPesResp_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodPesResp_erh)
            Else
                CodPesResp_erh = objEmpRHInfo.CodPesResp_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodPesDir_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodPesDir_erh)
            Else
                CodPesDir_erh = objEmpRHInfo.CodPesDir_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcTerc_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcTerc_erh)
            Else
                PorcTerc_erh = objEmpRHInfo.PorcTerc_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcSAT_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcSAT_erh)
            Else
                PorcSAT_erh = objEmpRHInfo.PorcSAT_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodEmpRE_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodEmpRE_erh)
            Else
                CodEmpRE_erh = objEmpRHInfo.CodEmpRE_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodEmpSeqRE_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodEmpSeqRE_erh)
            Else
                CodEmpSeqRE_erh = objEmpRHInfo.CodEmpSeqRE_erh
            End If
            ' MesComercial_erh is assigned unconditionally, as are the key and the other
            ' non-nullable columns.
            MesComercial_erh = objEmpRHInfo.MesComercial_erh
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcINSSEmp_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcINSSEmp_erh)
            Else
                PorcINSSEmp_erh = objEmpRHInfo.PorcINSSEmp_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.MatINSS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.MatINSS_erh)
            Else
                MatINSS_erh = objEmpRHInfo.MatINSS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcMultaFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcMultaFGTS_erh)
            Else
                PorcMultaFGTS_erh = objEmpRHInfo.PorcMultaFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodNatJur_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodNatJur_erh)
            Else
                CodNatJur_erh = objEmpRHInfo.CodNatJur_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodAtvEco_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodAtvEco_erh)
            Else
                CodAtvEco_erh = objEmpRHInfo.CodAtvEco_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.EmpresaMatriz_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.EmpresaMatriz_erh)
            Else
                EmpresaMatriz_erh = objEmpRHInfo.EmpresaMatriz_erh
            End If
            ' Tipo_erh is copied directly. The accounting type on the next line follows the
            ' nullable pattern.
            Tipo_erh = objEmpRHInfo.Tipo_erh
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.TipoContabil_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.TipoContabil_erh)
            Else
                TipoContabil_erh = objEmpRHInfo.TipoContabil_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NomeAgFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NomeAgFGTS_erh)
            Else
                NomeAgFGTS_erh = objEmpRHInfo.NomeAgFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumEndFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumEndFGTS_erh)
            Else
                NumEndFGTS_erh = objEmpRHInfo.NumEndFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumBrrFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumBrrFGTS_erh)
            Else
                NumBrrFGTS_erh = objEmpRHInfo.NumBrrFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumLogrFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumLogrFGTS_erh)
            Else
                NumLogrFGTS_erh = objEmpRHInfo.NumLogrFGTS_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NatDeclarante_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NatDeclarante_erh)
            Else
                NatDeclarante_erh = objEmpRHInfo.NatDeclarante_erh
            End If
            ' The person codes for the responsible person, the director and the payroll
            ' responsible all follow the same rule: a null in the source clears the column.
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodPesRespFolha_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodPesRespFolha_erh)
            Else
                CodPesRespFolha_erh = objEmpRHInfo.CodPesRespFolha_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CentralizarFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CentralizarFGTS_erh)
            Else
                CentralizarFGTS_erh = objEmpRHInfo.CentralizarFGTS_erh
            End If
            ' The payroll month, last month and approval date columns are copied one by one, so a
            ' null in any one of them clears only that column.
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DataMesFolha_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DataMesFolha_erh)
            Else
                DataMesFolha_erh = objEmpRHInfo.DataMesFolha_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DataUltMes_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DataUltMes_erh)
            Else
                DataUltMes_erh = objEmpRHInfo.DataUltMes_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.UsrAprovMesFolha_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.UsrAprovMesFolha_erh)
            Else
                UsrAprovMesFolha_erh = objEmpRHInfo.UsrAprovMesFolha_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DataAprovMesFolha_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DataAprovMesFolha_erh)
            Else
                DataAprovMesFolha_erh = objEmpRHInfo.DataAprovMesFolha_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcFAP_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcFAP_erh)
            Else
                PorcFAP_erh = objEmpRHInfo.PorcFAP_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumProcFAP_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumProcFAP_erh)
            Else
                NumProcFAP_erh = objEmpRHInfo.NumProcFAP_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.NumProcRAT_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.NumProcRAT_erh)
            Else
                NumProcRAT_erh = objEmpRHInfo.NumProcRAT_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.CodTercsSusp_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.CodTercsSusp_erh)
            Else
                CodTercsSusp_erh = objEmpRHInfo.CodTercsSusp_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.IndContribuicao_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.IndContribuicao_erh)
            Else
                IndContribuicao_erh = objEmpRHInfo.IndContribuicao_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.TipoLotacaoTrib_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.TipoLotacaoTrib_erh)
            Else
                TipoLotacaoTrib_erh = objEmpRHInfo.TipoLotacaoTrib_erh
            End If
            ' The eSocial columns (production date, send flag and environment type) are handled
            ' like the others and are not checked against one another here.
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DtProducaoeSocial_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DtProducaoeSocial_erh)
            Else
                DtProducaoeSocial_erh = objEmpRHInfo.DtProducaoeSocial_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.EnviarESocial_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.EnviarESocial_erh)
            Else
                EnviarESocial_erh = objEmpRHInfo.EnviarESocial_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.TipoAmbienteES_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.TipoAmbienteES_erh)
            Else
                TipoAmbienteES_erh = objEmpRHInfo.TipoAmbienteES_erh
            End If
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.DataInicio_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.DataInicio_erh)
            Else
                DataInicio_erh = objEmpRHInfo.DataInicio_erh
            End If
            ' This is the last column copied. Adding a column to EmpRHInfo needs a matching block
            ' here, or AddNew will leave that column at whatever the row held before.
            If objEmpRHInfo.IsColumnNull(objEmpRHInfo.ColumnNames.PorcContribSocialFGTS_erh) Then
                SetColumnNull(objEmpRHInfo.ColumnNames.PorcContribSocialFGTS_erh)
            Else
                PorcContribSocialFGTS_erh = objEmpRHInfo.PorcContribSocialFGTS_erh
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace. The catch adds
            ' nothing, so callers see exactly what validation or the column setters raised.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Unlike AddNew, this does not search the loaded rows or copy columns here. After validation
    ''' the whole info object goes to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objEmpRHInfo As EmpRHInfo)
        Try
            ValidaDados(objEmpRHInfo)
            ' Any exception from the base insert passes to the caller unchanged through the
            ' rethrow below.
            MyBase.Insert(objEmpRHInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then delegates to the base Alter, which receives the complete info object. No
    ''' key lookup happens in this method.
    ''' </summary>
    Public Sub Alter(ByVal objEmpRHInfo As EmpRHInfo)
        Try
            ValidaDados(objEmpRHInfo)
            MyBase.Alter(objEmpRHInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload for when only the key is known. It builds an info object that holds
    ''' just Empresa_erh and passes it to the object-based Delete.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_erh As Int16)
        Try
            ' The key is checked here before the info object is built. The overload it calls runs
            ' ValidaDELETE again on the same key.
            ValidaDELETE(Empresa_erh)
            Dim objEmpRHInfo As New EmpRHInfo
            ' Only the key is set on the new info object. The other columns stay at their
            ' defaults, so the delete path below must rely only on Empresa_erh.
            objEmpRHInfo.Empresa_erh = Empresa_erh
            Delete(objEmpRHInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record through the base class and then keeps the loaded rows consistent by
    ''' removing the local copy with the same key, if one is loaded.
    ''' </summary>
    Public Sub Delete(ByVal objEmpRHInfo As EmpRHInfo)


        Dim objEmpRH As New EmpRH


        Try

            ' Validation of the key happens before anything is deleted. If it throws, neither the
            ' database path nor the local rows are touched.
            ValidaDELETE(objEmpRHInfo.Empresa_erh)

            ' The base delete runs before the in-memory cleanup, so a failure in it leaves the
            ' loaded row in place.
            MyBase.Delete(objEmpRHInfo)


            ' Local cleanup is only attempted when rows are loaded. With none loaded there is no
            ' copy to remove.
            If RowCount <> 0 Then

                ' The key search below moves the current position and may change the view. Saving
                ' them first lets the caller's cursor and filter be put back afterwards.
                ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the key keeps the search independent of
                ' whatever other values the caller's object holds.
                Dim objEmpRHLocalizarInfo As New EmpRHInfo

                objEmpRHLocalizarInfo.Empresa_erh = objEmpRHInfo.Empresa_erh

                ' The base search is called directly here, which puts the matching row, if any, at
                ' the current position of DefaultView.
                MyBase.FindByPrimaryKey(objEmpRHLocalizarInfo)

                ' Reaching EOF means the record was not in the loaded set, so nothing local needs
                ' to be removed.
                If Not DefaultView.EOF() Then
                    ' This removes the current row from the view, which is the one the search just
                    ' found.
                    DefaultView.Delete()
                    ' Accepting changes straight away finalises the local removal, so the row does
                    ' not stay behind as a pending change for a record that has already been
                    ' deleted.
                    Me.AcceptChanges()
                End If

                ' Puts back the position and filter saved above. It runs only when the search and
                ' removal complete without an exception.
                RestaurarPosicaoFiltro()

            End If


        Catch ex As Exception
            ' Rethrows unchanged. An exception raised after the save and before the restore leaves
            ' the view where the search left it.
            Throw
        End Try
    End Sub

End Class
