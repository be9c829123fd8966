' Maps one row of the ProvDescFunc recordset, held by the SqlClientEntity base, to and from a
' ProvDescFuncInfo object, and defines ADO parameters for its columns. AddNew validates the
' object, then either reuses the row whose key matches or appends a new one, and copies every
' column into that current row. Insert and Alter validate and pass the whole object to the base
' class. Delete validates the key, deletes through the base class, and then also removes the
' matching row from the loaded recordset without moving the caller's cursor or filter. GetInfoData
' copies the current row back into a new object, and the nested Parameters class returns one ADO
' parameter definition per column.
Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc

    Inherits SqlClientEntity

#Region "Métodos"

#Region "Add New"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Preenche os dados do <see cref="ProvDescFuncInfo">objProvDescFuncInfo</see> informado na tabela com AddNew
    ''' </summary>
    ''' <param name="objProvDescFuncInfo">Objeto a ser inserido na tabela.</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub AddNew(ByVal objProvDescFuncInfo As ProvDescFuncInfo)

        ' Every method here wraps its work in Try/Catch with a bare Throw, which rethrows the same
        ' exception with its original stack trace. These blocks add no handling, so any validation
        ' or data error reaches the caller unchanged.
        Try
            ' Validation runs before the recordset is touched. An invalid object therefore raises
            ' before FindByPrimaryKey moves the cursor and before any row is appended, so a failed
            ' call leaves no half-filled row behind.
            ValidaDados(objProvDescFuncInfo)

            ' With an empty recordset there is nothing to search, so the key lookup is skipped and
            ' a row is always appended. With rows loaded, the lookup lets a second AddNew for the
            ' same key overwrite the existing row instead of adding a duplicate.
            If RowCount <> 0 Then
                ' The lookup uses the key fields of the incoming object. The Delete overloads
                ' treat CodEmp_PDFunc, CodProvDesc_PDFunc and NumCapRH_PDFunc as the primary key.
                ' On a match the cursor is left on that row, and every assignment below then edits
                ' it in place.
                FindByPrimaryKey(objProvDescFuncInfo)
                ' EOF after the search means no row matched, and only then is a new row appended.
                ' Example: with a row keyed (1, 10, 500) loaded, a search for (1, 10, 501) ends at
                ' EOF and a row is added, while a search for (1, 10, 500) stops on the existing
                ' row, which is then overwritten.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Columns assigned without an IsColumnNull check are copied exactly as the object
            ' holds them. The same set is read back without a check in GetInfoData, so these
            ' columns are treated as always having a value in both directions.
            Me.CodProvDesc_PDFunc = objProvDescFuncInfo.CodProvDesc_PDFunc
            Me.NumCapRH_PDFunc = objProvDescFuncInfo.NumCapRH_PDFunc
            Me.Descricao_PDFunc = objProvDescFuncInfo.Descricao_PDFunc
            Me.Tipo_PDFunc = objProvDescFuncInfo.Tipo_PDFunc
            Me.TipoCalculo_PDFunc = objProvDescFuncInfo.TipoCalculo_PDFunc
            Me.QtdeValor_PDFunc = objProvDescFuncInfo.QtdeValor_PDFunc
            Me.Porcentual_PDFunc = objProvDescFuncInfo.Porcentual_PDFunc
            Me.BaseCalculo_PDFunc = objProvDescFuncInfo.BaseCalculo_PDFunc
            Me.HoraExtraDSR_PDFunc = objProvDescFuncInfo.HoraExtraDSR_PDFunc
            Me.PorcDSR_PDFunc = objProvDescFuncInfo.PorcDSR_PDFunc
            Me.RAIS_PDFunc = objProvDescFuncInfo.RAIS_PDFunc
            Me.CategDirf_PDFunc = objProvDescFuncInfo.CategDirf_PDFunc
            Me.Rescisao_PDFunc = objProvDescFuncInfo.Rescisao_PDFunc
            Me.Irrf_PDFunc = objProvDescFuncInfo.Irrf_PDFunc
            Me.Inss_PDFunc = objProvDescFuncInfo.Inss_PDFunc
            Me.Fgts_PDFunc = objProvDescFuncInfo.Fgts_PDFunc
            Me.DecTerceiro_PDFunc = objProvDescFuncInfo.DecTerceiro_PDFunc
            Me.Ferias_PDFunc = objProvDescFuncInfo.Ferias_PDFunc
            Me.PensaoAl_PDFunc = objProvDescFuncInfo.PensaoAl_PDFunc
            Me.ContSindical_PDFunc = objProvDescFuncInfo.ContSindical_PDFunc
            Me.BaseAdtoQuinz_PDFunc = objProvDescFuncInfo.BaseAdtoQuinz_PDFunc
            Me.AtInat_PDFunc = objProvDescFuncInfo.AtInat_PDFunc
            Me.VerbaIrrf_PDFunc = objProvDescFuncInfo.VerbaIrrf_PDFunc
            Me.VerbaDec_PDFunc = objProvDescFuncInfo.VerbaDec_PDFunc
            Me.VerbaInss_PDFunc = objProvDescFuncInfo.VerbaInss_PDFunc
            Me.Fixo_PDFunc = objProvDescFuncInfo.Fixo_PDFunc
            Me.ValorLimite_PDFunc = objProvDescFuncInfo.ValorLimite_PDFunc
            Me.ValorExterno_PDFunc = objProvDescFuncInfo.ValorExterno_PDFunc
            Me.Instituto_PDFunc = objProvDescFuncInfo.Instituto_PDFunc
            Me.UsrCad_PDFunc = objProvDescFuncInfo.UsrCad_PDFunc
            Me.DataCad_PDFunc = objProvDescFuncInfo.DataCad_PDFunc
            ' Nullable columns follow one pattern: a null in the object becomes SetColumnNull on
            ' the row instead of a read of the typed property. On a row reused from the key
            ' lookup, this clears any old value in that column, so the row ends up matching the
            ' object rather than keeping stale data.
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodEntidade_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodEntidade_PDFunc)
            Else
                Me.CodEntidade_PDFunc = objProvDescFuncInfo.CodEntidade_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.Cap_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.Cap_PDFunc)
            Else
                Me.Cap_PDFunc = objProvDescFuncInfo.Cap_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.UsrAlt_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.UsrAlt_PDFunc)
            Else
                Me.UsrAlt_PDFunc = objProvDescFuncInfo.UsrAlt_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DataAlt_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DataAlt_PDFunc)
            Else
                Me.DataAlt_PDFunc = objProvDescFuncInfo.DataAlt_PDFunc
            End If
            ' Retencao_PDFunc sits among the nullable columns but is copied without a null check,
            ' like the other always-present columns.
            Me.Retencao_PDFunc = objProvDescFuncInfo.Retencao_PDFunc
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodTv_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodTv_PDFunc)
            Else
                Me.CodTv_PDFunc = objProvDescFuncInfo.CodTv_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodPesFav_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodPesFav_PDFunc)
            Else
                Me.CodPesFav_PDFunc = objProvDescFuncInfo.CodPesFav_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.ChequeNominal_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.ChequeNominal_PDFunc)
            Else
                Me.ChequeNominal_PDFunc = objProvDescFuncInfo.ChequeNominal_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrab_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrab_PDFunc)
            Else
                Me.DiasTrab_PDFunc = objProvDescFuncInfo.DiasTrab_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodEventoRes_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodEventoRes_PDFunc)
            Else
                Me.CodEventoRes_PDFunc = objProvDescFuncInfo.CodEventoRes_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.Anexos_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.Anexos_PDFunc)
            Else
                Me.Anexos_PDFunc = objProvDescFuncInfo.Anexos_PDFunc
            End If
            ' Salario_PDFunc is copied unconditionally, so a value is written to the row even
            ' where the neighbouring columns use the null pattern.
            Me.Salario_PDFunc = objProvDescFuncInfo.Salario_PDFunc
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.NumProcINSS_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.NumProcINSS_PDFunc)
            Else
                Me.NumProcINSS_PDFunc = objProvDescFuncInfo.NumProcINSS_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.NumProcIRRF_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.NumProcIRRF_PDFunc)
            Else
                Me.NumProcIRRF_PDFunc = objProvDescFuncInfo.NumProcIRRF_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.NumProcFGTS_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.NumProcFGTS_PDFunc)
            Else
                Me.NumProcFGTS_PDFunc = objProvDescFuncInfo.NumProcFGTS_PDFunc
            End If
            ' VerbaIrrfPlr_PDFunc is also copied without a null check, matching its unconditional
            ' read in GetInfoData.
            Me.VerbaIrrfPlr_PDFunc = objProvDescFuncInfo.VerbaIrrfPlr_PDFunc
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DiasHoras_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DiasHoras_PDFunc)
            Else
                Me.DiasHoras_PDFunc = objProvDescFuncInfo.DiasHoras_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodIncINSS_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodIncINSS_PDFunc)
            Else
                Me.CodIncINSS_PDFunc = objProvDescFuncInfo.CodIncINSS_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodIncIRRF_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodIncIRRF_PDFunc)
            Else
                Me.CodIncIRRF_PDFunc = objProvDescFuncInfo.CodIncIRRF_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodIncFGTS_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodIncFGTS_PDFunc)
            Else
                Me.CodIncFGTS_PDFunc = objProvDescFuncInfo.CodIncFGTS_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.ExtensaoDecisao_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.ExtensaoDecisao_PDFunc)
            Else
                Me.ExtensaoDecisao_PDFunc = objProvDescFuncInfo.ExtensaoDecisao_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.InicioValidade_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.InicioValidade_PDFunc)
            Else
                Me.InicioValidade_PDFunc = objProvDescFuncInfo.InicioValidade_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.TerminoValidade_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.TerminoValidade_PDFunc)
            Else
                Me.TerminoValidade_PDFunc = objProvDescFuncInfo.TerminoValidade_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescFolha_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescFolha_PDFunc)
            Else
                Me.DiasTrabDescFolha_PDFunc = objProvDescFuncInfo.DiasTrabDescFolha_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescAdiant_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescAdiant_PDFunc)
            Else
                Me.DiasTrabDescAdiant_PDFunc = objProvDescFuncInfo.DiasTrabDescAdiant_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescRescisao_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.DiasTrabDescRescisao_PDFunc)
            Else
                Me.DiasTrabDescRescisao_PDFunc = objProvDescFuncInfo.DiasTrabDescRescisao_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CapEstorno_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CapEstorno_PDFunc)
            Else
                Me.CapEstorno_PDFunc = objProvDescFuncInfo.CapEstorno_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.Observacao_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.Observacao_PDFunc)
            Else
                Me.Observacao_PDFunc = objProvDescFuncInfo.Observacao_PDFunc
            End If
            ' CodEmp_PDFunc is a key column but is written late. The order does not affect which
            ' row is edited, because the key lookup already ran against the incoming object before
            ' any field was copied.
            Me.CodEmp_PDFunc = objProvDescFuncInfo.CodEmp_PDFunc
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.CodEventoPonto_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.CodEventoPonto_PDFunc)
            Else
                Me.CodEventoPonto_PDFunc = objProvDescFuncInfo.CodEventoPonto_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.Natureza_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.Natureza_PDFunc)
            Else
                Me.Natureza_PDFunc = objProvDescFuncInfo.Natureza_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.Alocacao_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.Alocacao_PDFunc)
            Else
                Me.Alocacao_PDFunc = objProvDescFuncInfo.Alocacao_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.AlocacaoDiasTrabDesc_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.AlocacaoDiasTrabDesc_PDFunc)
            Else
                Me.AlocacaoDiasTrabDesc_PDFunc = objProvDescFuncInfo.AlocacaoDiasTrabDesc_PDFunc
            End If
            If (objProvDescFuncInfo.IsColumnNull(objProvDescFuncInfo.ColumnNames.IncImp_PDFunc)) Then
                Me.SetColumnNull(objProvDescFuncInfo.ColumnNames.IncImp_PDFunc)
            Else
                Me.IncImp_PDFunc = objProvDescFuncInfo.IncImp_PDFunc
            End If
        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the stack trace. By this point the cursor may
            ' already sit on a found or appended row whose fields are only partly copied.
            Throw
        End Try


    End Sub
#End Region

#Region "Insert"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insere o <see cref="ProvDescFuncInfo">objProvDescFuncInfo</see> informado na tabela.
    ''' </summary>
    ''' <param name="objProvDescFuncInfo">Objeto a ser inserido na tabela.</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Insert(ByVal objProvDescFuncInfo As ProvDescFuncInfo)

        ' Unlike AddNew, Insert does no key lookup on the loaded recordset. After validation the
        ' whole object goes to the base Insert, so any duplicate-key check is left to that call or
        ' to the database.
        Try
            ' ValidaDados is the same check AddNew and Alter use, so all three write paths reject
            ' the same input before anything is sent.
            ValidaDados(objProvDescFuncInfo)
            MyBase.Insert(objProvDescFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Atualiza a tabela com os dados do <see cref="ProvDescFuncInfo">objProvDescFuncInfo</see> informado.
    ''' </summary>
    ''' <param name="objProvDescFuncInfo">Objeto com os dados a serem atualizados.</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Alter(ByVal objProvDescFuncInfo As ProvDescFuncInfo)

        ' Alter follows the same order as Insert: validate first, then hand the whole object to
        ' the base Alter. It does not move the cursor of the loaded recordset itself.
        Try
            ' A validation failure here stops the update before the base class is called.
            ValidaDados(objProvDescFuncInfo)
            MyBase.Alter(objProvDescFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Apaga o registro referente a primaryKey informada.
    ''' </summary>
    ''' <param name="CodEmp_PDFunc">Chave primária.</param>
    ''' <param name="CodProvDesc_PDFunc">Chave primária.</param>
    ''' <param name="NumCapRH_PDFunc">Chave primária.</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Delete(ByVal CodEmp_PDFunc As Short, ByVal CodProvDesc_PDFunc As Short, ByVal NumCapRH_PDFunc As Integer)

        ' This overload builds a key-only object and forwards it to the object overload.
        ' ValidaDELETE therefore runs twice for the same key, once here and once there, and both
        ' runs must pass before anything is deleted.
        Try
            ValidaDELETE(CodEmp_PDFunc, CodProvDesc_PDFunc, NumCapRH_PDFunc)
            ' Only the three key fields are set. Every other field keeps the state a new
            ' ProvDescFuncInfo has, which is enough for the object overload because it reads only
            ' the key from the object.
            Dim objProvDescFuncInfo As ProvDescFuncInfo = New ProvDescFuncInfo()
            objProvDescFuncInfo.CodEmp_PDFunc = CodEmp_PDFunc
            objProvDescFuncInfo.CodProvDesc_PDFunc = CodProvDesc_PDFunc
            objProvDescFuncInfo.NumCapRH_PDFunc = NumCapRH_PDFunc
            ' This call goes to the object overload below, so the local recordset row is also
            ' removed, not only the one handled by the base Delete.
            Delete(objProvDescFuncInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Apaga o registro informado.
    ''' </summary>
    ''' <param name="objProvDescFuncInfo">Registro a ser apagado.</param>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Delete(ByVal objProvDescFuncInfo As ProvDescFuncInfo)
        'método alterado para trabalhar com registro marcado como delecao no banco.
        Dim objProvDescFuncDAC As ProvDescFunc = New ProvDescFunc()

        ' Order matters here: validate the key, delete through the base class, then mirror the
        ' deletion in the loaded recordset so later reads through this entity no longer see the
        ' row.
        Try
            ' The key values passed in are checked before any delete is attempted. If this throws,
            ' neither the base Delete nor the local removal runs.
            ValidaDELETE(objProvDescFuncInfo.CodEmp_PDFunc, objProvDescFuncInfo.CodProvDesc_PDFunc, objProvDescFuncInfo.NumCapRH_PDFunc)
            ' Only the base class handles the object here. The steps below touch only the rows
            ' already loaded into this entity.
            MyBase.Delete(objProvDescFuncInfo)
            ' The local removal is skipped when nothing is loaded. Otherwise the current position
            ' and filter are stored first, because FindByPrimaryKey moves the cursor and they must
            ' be put back once the matching row is gone.
            If Me.RowCount <> 0 Then
                'Inclui das chaves primárias
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh key object holding only the three key fields is used for the search, so
                ' the lookup does not depend on the other values the caller's object carries.
                Dim key As ProvDescFuncInfo = New ProvDescFuncInfo()
                key.CodEmp_PDFunc = objProvDescFuncInfo.CodEmp_PDFunc
                key.CodProvDesc_PDFunc = objProvDescFuncInfo.CodProvDesc_PDFunc
                key.NumCapRH_PDFunc = objProvDescFuncInfo.NumCapRH_PDFunc
                ' Like the lookup in AddNew, this leaves the cursor on the matching row, or at EOF
                ' when the loaded rows do not contain the key.
                MyBase.FindByPrimaryKey(key)
                ' When the key is not among the loaded rows, nothing is removed locally and the
                ' code goes straight on to restore the position and filter.
                If Not Me.DefaultView.EOF Then
                    'marca como delecao.
                    Me.DefaultView.Delete([AffectEnum].adAffectCurrent)
                    ' Both the Delete and this AcceptChanges call pass adAffectCurrent, so they
                    ' act only on the found row. Pending edits on other rows of the recordset are
                    ' left as they were.
                    Me.AcceptChanges([AffectEnum].adAffectCurrent)
                End If
                ' This runs whether or not the row was found, which gives the caller back the same
                ' position and filter it had before Delete. If the lookup or the local delete
                ' throws, this line is skipped.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' Exceptions from validation, the base Delete or the local removal all reach the
            ' caller unchanged.
            Throw
        End Try

    End Sub
#End Region

#End Region

#Region "GetInfoDataMethod"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Retorna o registro da tabela, conforme o filtro especificado.
    ''' </summary>
    ''' <returns>Objeto contendo o registro da tabela.</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetInfoData() As ProvDescFuncInfo
        ' A new object is built on every call, so a caller may change the result without affecting
        ' the row or any object returned earlier.
        Dim objProvDescFuncInfo As New ProvDescFuncInfo()
        ' Fields are read only when neither EOF nor BOF is true; in ADO one of them is set
        ' when the recordset has no current row. In that case the new object is returned with
        ' no field filled.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            ' The columns copied without a null check here are the same ones AddNew writes without
            ' a check. An object taken from GetInfoData and passed back to AddNew therefore writes
            ' the same values to the same columns.
            objProvDescFuncInfo.CodProvDesc_PDFunc = Me.CodProvDesc_PDFunc
            objProvDescFuncInfo.NumCapRH_PDFunc = Me.NumCapRH_PDFunc
            objProvDescFuncInfo.Descricao_PDFunc = Me.Descricao_PDFunc
            objProvDescFuncInfo.Tipo_PDFunc = Me.Tipo_PDFunc
            objProvDescFuncInfo.TipoCalculo_PDFunc = Me.TipoCalculo_PDFunc
            objProvDescFuncInfo.QtdeValor_PDFunc = Me.QtdeValor_PDFunc
            objProvDescFuncInfo.Porcentual_PDFunc = Me.Porcentual_PDFunc
            objProvDescFuncInfo.BaseCalculo_PDFunc = Me.BaseCalculo_PDFunc
            objProvDescFuncInfo.HoraExtraDSR_PDFunc = Me.HoraExtraDSR_PDFunc
            objProvDescFuncInfo.PorcDSR_PDFunc = Me.PorcDSR_PDFunc
            objProvDescFuncInfo.RAIS_PDFunc = Me.RAIS_PDFunc
            objProvDescFuncInfo.CategDirf_PDFunc = Me.CategDirf_PDFunc
            objProvDescFuncInfo.Rescisao_PDFunc = Me.Rescisao_PDFunc
            objProvDescFuncInfo.Irrf_PDFunc = Me.Irrf_PDFunc
            objProvDescFuncInfo.Inss_PDFunc = Me.Inss_PDFunc
            objProvDescFuncInfo.Fgts_PDFunc = Me.Fgts_PDFunc
            objProvDescFuncInfo.DecTerceiro_PDFunc = Me.DecTerceiro_PDFunc
            objProvDescFuncInfo.Ferias_PDFunc = Me.Ferias_PDFunc
            objProvDescFuncInfo.PensaoAl_PDFunc = Me.PensaoAl_PDFunc
            objProvDescFuncInfo.ContSindical_PDFunc = Me.ContSindical_PDFunc
            objProvDescFuncInfo.BaseAdtoQuinz_PDFunc = Me.BaseAdtoQuinz_PDFunc
            objProvDescFuncInfo.AtInat_PDFunc = Me.AtInat_PDFunc
            objProvDescFuncInfo.VerbaIrrf_PDFunc = Me.VerbaIrrf_PDFunc
            objProvDescFuncInfo.VerbaDec_PDFunc = Me.VerbaDec_PDFunc
            objProvDescFuncInfo.VerbaInss_PDFunc = Me.VerbaInss_PDFunc
            objProvDescFuncInfo.Fixo_PDFunc = Me.Fixo_PDFunc
            objProvDescFuncInfo.ValorLimite_PDFunc = Me.ValorLimite_PDFunc
            objProvDescFuncInfo.ValorExterno_PDFunc = Me.ValorExterno_PDFunc
            objProvDescFuncInfo.Instituto_PDFunc = Me.Instituto_PDFunc
            objProvDescFuncInfo.UsrCad_PDFunc = Me.UsrCad_PDFunc
            ' DataCad_PDFunc is the last of the always-present columns in this first block. The
            ' remaining columns mix checked and unchecked copies in the same order AddNew uses.
            objProvDescFuncInfo.DataCad_PDFunc = Me.DataCad_PDFunc
            ' For a null column the property is not read, and the object's field keeps the state a
            ' new ProvDescFuncInfo has.
            If Not Me.IsColumnNull("CodEntidade_PDFunc") Then
                ' Here the null checks pass column names as string literals, while AddNew uses
                ' ColumnNames. If a column is renamed, both places must change together.
                objProvDescFuncInfo.CodEntidade_PDFunc = Me.CodEntidade_PDFunc
            End If
            If Not Me.IsColumnNull("Cap_PDFunc") Then
                objProvDescFuncInfo.Cap_PDFunc = Me.Cap_PDFunc
            End If
            If Not Me.IsColumnNull("UsrAlt_PDFunc") Then
                objProvDescFuncInfo.UsrAlt_PDFunc = Me.UsrAlt_PDFunc
            End If
            If Not Me.IsColumnNull("DataAlt_PDFunc") Then
                objProvDescFuncInfo.DataAlt_PDFunc = Me.DataAlt_PDFunc
            End If
            ' Retencao_PDFunc is read without a null check, the same as in AddNew.
            objProvDescFuncInfo.Retencao_PDFunc = Me.Retencao_PDFunc
            If Not Me.IsColumnNull("CodTv_PDFunc") Then
                objProvDescFuncInfo.CodTv_PDFunc = Me.CodTv_PDFunc
            End If
            If Not Me.IsColumnNull("CodPesFav_PDFunc") Then
                objProvDescFuncInfo.CodPesFav_PDFunc = Me.CodPesFav_PDFunc
            End If
            If Not Me.IsColumnNull("ChequeNominal_PDFunc") Then
                objProvDescFuncInfo.ChequeNominal_PDFunc = Me.ChequeNominal_PDFunc
            End If
            If Not Me.IsColumnNull("DiasTrab_PDFunc") Then
                objProvDescFuncInfo.DiasTrab_PDFunc = Me.DiasTrab_PDFunc
            End If
            If Not Me.IsColumnNull("CodEventoRes_PDFunc") Then
                objProvDescFuncInfo.CodEventoRes_PDFunc = Me.CodEventoRes_PDFunc
            End If
            If Not Me.IsColumnNull("Anexos_PDFunc") Then
                objProvDescFuncInfo.Anexos_PDFunc = Me.Anexos_PDFunc
            End If
            ' Salario_PDFunc is read unconditionally, matching its unconditional write in AddNew.
            objProvDescFuncInfo.Salario_PDFunc = Me.Salario_PDFunc
            If Not Me.IsColumnNull("NumProcINSS_PDFunc") Then
                objProvDescFuncInfo.NumProcINSS_PDFunc = Me.NumProcINSS_PDFunc
            End If
            If Not Me.IsColumnNull("NumProcIRRF_PDFunc") Then
                objProvDescFuncInfo.NumProcIRRF_PDFunc = Me.NumProcIRRF_PDFunc
            End If
            If Not Me.IsColumnNull("NumProcFGTS_PDFunc") Then
                objProvDescFuncInfo.NumProcFGTS_PDFunc = Me.NumProcFGTS_PDFunc
            End If
            ' VerbaIrrfPlr_PDFunc is read unconditionally, matching AddNew.
            objProvDescFuncInfo.VerbaIrrfPlr_PDFunc = Me.VerbaIrrfPlr_PDFunc
            If Not Me.IsColumnNull("DiasHoras_PDFunc") Then
                objProvDescFuncInfo.DiasHoras_PDFunc = Me.DiasHoras_PDFunc
            End If
            If Not Me.IsColumnNull("CodIncINSS_PDFunc") Then
                objProvDescFuncInfo.CodIncINSS_PDFunc = Me.CodIncINSS_PDFunc
            End If
            If Not Me.IsColumnNull("CodIncIRRF_PDFunc") Then
                objProvDescFuncInfo.CodIncIRRF_PDFunc = Me.CodIncIRRF_PDFunc
            End If
            If Not Me.IsColumnNull("CodIncFGTS_PDFunc") Then
                objProvDescFuncInfo.CodIncFGTS_PDFunc = Me.CodIncFGTS_PDFunc
            End If
            If Not Me.IsColumnNull("ExtensaoDecisao_PDFunc") Then
                objProvDescFuncInfo.ExtensaoDecisao_PDFunc = Me.ExtensaoDecisao_PDFunc
            End If
            If Not Me.IsColumnNull("InicioValidade_PDFunc") Then
                objProvDescFuncInfo.InicioValidade_PDFunc = Me.InicioValidade_PDFunc
            End If
            If Not Me.IsColumnNull("TerminoValidade_PDFunc") Then
                objProvDescFuncInfo.TerminoValidade_PDFunc = Me.TerminoValidade_PDFunc
            End If
            If Not Me.IsColumnNull("DiasTrabDescFolha_PDFunc") Then
                objProvDescFuncInfo.DiasTrabDescFolha_PDFunc = Me.DiasTrabDescFolha_PDFunc
            End If
            If Not Me.IsColumnNull("DiasTrabDescAdiant_PDFunc") Then
                objProvDescFuncInfo.DiasTrabDescAdiant_PDFunc = Me.DiasTrabDescAdiant_PDFunc
            End If
            If Not Me.IsColumnNull("DiasTrabDescRescisao_PDFunc") Then
                objProvDescFuncInfo.DiasTrabDescRescisao_PDFunc = Me.DiasTrabDescRescisao_PDFunc
            End If
            If Not Me.IsColumnNull("CapEstorno_PDFunc") Then
                objProvDescFuncInfo.CapEstorno_PDFunc = Me.CapEstorno_PDFunc
            End If
            If Not Me.IsColumnNull("Observacao_PDFunc") Then
                objProvDescFuncInfo.Observacao_PDFunc = Me.Observacao_PDFunc
            End If
            ' CodEmp_PDFunc is copied here, after most other columns. Together with
            ' CodProvDesc_PDFunc and NumCapRH_PDFunc it gives the returned object the full key
            ' that Delete and AddNew search by.
            objProvDescFuncInfo.CodEmp_PDFunc = Me.CodEmp_PDFunc
            If Not Me.IsColumnNull("CodEventoPonto_PDFunc") Then
                objProvDescFuncInfo.CodEventoPonto_PDFunc = Me.CodEventoPonto_PDFunc
            End If
            If Not Me.IsColumnNull("Natureza_PDFunc") Then
                objProvDescFuncInfo.Natureza_PDFunc = Me.Natureza_PDFunc
            End If
            If Not Me.IsColumnNull("Alocacao_PDFunc") Then
                objProvDescFuncInfo.Alocacao_PDFunc = Me.Alocacao_PDFunc
            End If
            If Not Me.IsColumnNull("AlocacaoDiasTrabDesc_PDFunc") Then
                objProvDescFuncInfo.AlocacaoDiasTrabDesc_PDFunc = Me.AlocacaoDiasTrabDesc_PDFunc
            End If
            If Not Me.IsColumnNull("IncImp_PDFunc") Then
                objProvDescFuncInfo.IncImp_PDFunc = Me.IncImp_PDFunc
            End If
        End If
        ' When there is no current row, the object is still returned rather than Nothing. Its key
        ' fields then hold only their initial values, so callers cannot tell a missing row from a
        ' result by checking for Nothing.
        Return objProvDescFuncInfo
    End Function
#End Region

#Region "Classe Parameters"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Contém as definições de ADODB.Parameter para cada coluna da tabela
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Partial Public Class Parameters

#Region "Constantes que representam as colunas do banco de dados"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna CodProvDesc_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property CodProvDesc_PDFunc() As Parameter
            Get
                ' Each getter calls CriaADODBAParameter again on every access instead of caching a
                ' value. The parameter name is the column name with an @ prefix, and size 0 is
                ' passed for the fixed-width integer types.
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDFunc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna NumCapRH_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property NumCapRH_PDFunc() As Parameter
            Get
                ' NumCapRH_PDFunc uses Int, while CodProvDesc_PDFunc and CodEmp_PDFunc are
                ' declared Short in the Delete signature. This parameter's type matches the
                ' Integer NumCapRH_PDFunc key argument.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna Descricao_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property Descricao_PDFunc() As Parameter
            Get
                ' The size 50 caps the text carried by this parameter. Changing the column length
                ' means changing this number as well.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_PDFunc", SqlDbType.VarChar, 50)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna Tipo_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property Tipo_PDFunc() As Parameter
            Get
                ' Size 1 holds a single character. The other one-character VarChar columns below,
                ' QtdeValor_PDFunc and HoraExtraDSR_PDFunc, use the same pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna TipoCalculo_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property TipoCalculo_PDFunc() As Parameter
            Get
                ' TinyInt columns, like the other numeric types here, pass 0 as their size.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCalculo_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna QtdeValor_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property QtdeValor_PDFunc() As Parameter
            Get
                ' QtdeValor_PDFunc is a one-character VarChar column, so its parameter size is 1.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeValor_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna Porcentual_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property Porcentual_PDFunc() As Parameter
            Get
                ' This column uses the ADO DataTypeEnum instead of SqlDbType and passes two more
                ' numbers, 18 and the Short literal 6S, through a four-argument overload of
                ' CriaADODBAParameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_PDFunc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna BaseCalculo_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property BaseCalculo_PDFunc() As Parameter
            Get
                ' BaseCalculo_PDFunc uses the same TinyInt, size 0 definition as
                ' TipoCalculo_PDFunc.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseCalculo_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna HoraExtraDSR_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property HoraExtraDSR_PDFunc() As Parameter
            Get
                ' HoraExtraDSR_PDFunc is another single-character VarChar parameter of size 1.
                Return UAUADODBUtil.CriaADODBAParameter("@HoraExtraDSR_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna PorcDSR_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property PorcDSR_PDFunc() As Parameter
            Get
                ' PorcDSR_PDFunc is defined exactly like Porcentual_PDFunc: adDouble with the
                ' extra arguments 18 and 6S.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDSR_PDFunc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna RAIS_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property RAIS_PDFunc() As Parameter
            Get
                ' RAIS_PDFunc is a TinyInt parameter with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@RAIS_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna CategDirf_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property CategDirf_PDFunc() As Parameter
            Get
                ' CategDirf_PDFunc follows the same TinyInt, size 0 pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@CategDirf_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Definições de UAUADODB.Parameter para a coluna Rescisao_PDFunc
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared ReadOnly Property Rescisao_PDFunc() As Parameter
            Get
                ' Rescisao_PDFunc is the last column given a parameter definition in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Rescisao_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property

#End Region

    End Class
#End Region

End Class
