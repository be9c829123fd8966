' Maps one company-level eSocial configuration record, keyed by the SmallInt Empresa_empes,
' between an EmpresaESocialInfo data object and the row cursor inherited from SqlClientEntity.
' AddNew copies an info object into the current row, and it reuses the loaded row with the same
' key when there is one. GetInfoData does the reverse and reads the current row back into a fresh
' info object. Insert and Alter check the object with ValidaDados and pass it to the base class.
' Both Delete overloads check with ValidaDELETE and then remove the matching row from the loaded
' view as well. The nested Parameters class supplies typed, named command parameters for the
' columns.
Partial Public MustInherit Class _EmpresaESocial
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Fills a row in the loaded set from the info object. The copy below writes to whichever row
    ''' is current after the lookup. When the key is already loaded, that existing row is
    ''' overwritten field by field, so no second row with the same key is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)

        Try

            ' If ValidaDados throws, the exception leaves the method before any lookup or new row,
            ' so the cursor stays where it was.
            Me.ValidaDados(objEmpresaESocialInfo)

            ' RowCount is tested directly as a condition, so any nonzero count takes this branch.
            ' For example, with 3 rows loaded and key 7 among them, FindByPrimaryKey positions on
            ' that row and AddNew is skipped. With key 8 absent, the search ends at EOF and a new
            ' row is appended. With 0 rows there is nothing to search, so a row is added at once.
            If MyBase.RowCount Then
                MyBase.FindByPrimaryKey(objEmpresaESocialInfo)
                ' EOF after the search is the not-found signal. Only then is a row created, which
                ' keeps the key unique within the loaded set.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied without a check, so it must be set on the info object. On the
            ' found-row path this writes back the same value. On the new-row path it gives the row
            ' its identity.
            Empresa_empes = objEmpresaESocialInfo.Empresa_empes
            ' Each nullable column follows this pattern. A NULL in the info object becomes an
            ' explicit NULL in the row through SetColumnNull, instead of a default value being
            ' assigned. This way a reused row does not keep an old value in that column. The name
            ' comes from the info object's ColumnNames, so source and target stay aligned.
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.CodSoftwareHouse_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.CodSoftwareHouse_empes)
            Else
                CodSoftwareHouse_empes = objEmpresaESocialInfo.CodSoftwareHouse_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.CodClasTributaria_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.CodClasTributaria_empes)
            Else
                CodClasTributaria_empes = objEmpresaESocialInfo.CodClasTributaria_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.TipoClasTributaria_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.TipoClasTributaria_empes)
            Else
                TipoClasTributaria_empes = objEmpresaESocialInfo.TipoClasTributaria_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndCooperativa_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndCooperativa_empes)
            Else
                IndCooperativa_empes = objEmpresaESocialInfo.IndCooperativa_empes

            End If
            ' IndConstrutora_empes and IndDadosIsencao_empes are copied without a null check.
            ' Whatever the info object holds, including its default when never set, is written to
            ' the row.
            IndConstrutora_empes = objEmpresaESocialInfo.IndConstrutora_empes

            IndDadosIsencao_empes = objEmpresaESocialInfo.IndDadosIsencao_empes

            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.SiglaMinisterio_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.SiglaMinisterio_empes)
            Else
                SiglaMinisterio_empes = objEmpresaESocialInfo.SiglaMinisterio_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.NumCertificado_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.NumCertificado_empes)
            Else
                NumCertificado_empes = objEmpresaESocialInfo.NumCertificado_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DataEmissaoCert_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DataEmissaoCert_empes)
            Else
                DataEmissaoCert_empes = objEmpresaESocialInfo.DataEmissaoCert_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DataVenctoCert_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DataVenctoCert_empes)
            Else
                DataVenctoCert_empes = objEmpresaESocialInfo.DataVenctoCert_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.NumProtRenovacao_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.NumProtRenovacao_empes)
            Else
                NumProtRenovacao_empes = objEmpresaESocialInfo.NumProtRenovacao_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DataProtRenovacao_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DataProtRenovacao_empes)
            Else
                DataProtRenovacao_empes = objEmpresaESocialInfo.DataProtRenovacao_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DataDOU_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DataDOU_empes)
            Else
                DataDOU_empes = objEmpresaESocialInfo.DataDOU_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.NumPagDOU_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.NumPagDOU_empes)
            Else
                NumPagDOU_empes = objEmpresaESocialInfo.NumPagDOU_empes

            End If
            ' From here through UsrAlt_empes, the FGTS, debit, SMS, schedule and audit fields are
            ' also copied unconditionally. A value never set on the info object still overwrites
            ' the row.
            IndInfoFGTS_empes = objEmpresaESocialInfo.IndInfoFGTS_empes

            FinanciamentoFGTS_empes = objEmpresaESocialInfo.FinanciamentoFGTS_empes

            DebitoAutomatico_empes = objEmpresaESocialInfo.DebitoAutomatico_empes

            AvisoSMS_empes = objEmpresaESocialInfo.AvisoSMS_empes

            AgendaRecolhimento_empes = objEmpresaESocialInfo.AgendaRecolhimento_empes

            ' DataAlt_empes and UsrAlt_empes are taken from the caller as given. This method does
            ' not fill in the current time or user itself.
            DataAlt_empes = objEmpresaESocialInfo.DataAlt_empes

            UsrAlt_empes = objEmpresaESocialInfo.UsrAlt_empes

            ' IndAcordoIsencaoMulta_empes sits among unconditional copies but is nullable. Its
            ' null check is what lets a NULL reach the row here.
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndAcordoIsencaoMulta_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndAcordoIsencaoMulta_empes)
            Else
                IndAcordoIsencaoMulta_empes = objEmpresaESocialInfo.IndAcordoIsencaoMulta_empes

            End If
            ' InfoComplementares_empes is another unconditional copy, and GetInfoData also reads
            ' it without a null check.
            InfoComplementares_empes = objEmpresaESocialInfo.InfoComplementares_empes

            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndSocioOstensivo_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndSocioOstensivo_empes)
            Else
                IndSocioOstensivo_empes = objEmpresaESocialInfo.IndSocioOstensivo_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndSituacaoEspecial_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndSituacaoEspecial_empes)
            Else
                IndSituacaoEspecial_empes = objEmpresaESocialInfo.IndSituacaoEspecial_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndSitucaoPesFis_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndSitucaoPesFis_empes)
            Else
                IndSitucaoPesFis_empes = objEmpresaESocialInfo.IndSitucaoPesFis_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.ProcMenorAprendiz_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.ProcMenorAprendiz_empes)
            Else
                ProcMenorAprendiz_empes = objEmpresaESocialInfo.ProcMenorAprendiz_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.ProcJudTerceiro_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.ProcJudTerceiro_empes)
            Else
                ProcJudTerceiro_empes = objEmpresaESocialInfo.ProcJudTerceiro_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.RegistroPonto_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.RegistroPonto_empes)
            Else
                RegistroPonto_empes = objEmpresaESocialInfo.RegistroPonto_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndContratoAprendiz_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndContratoAprendiz_empes)
            Else
                IndContratoAprendiz_empes = objEmpresaESocialInfo.IndContratoAprendiz_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndEntidadeEducativa_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndEntidadeEducativa_empes)
            Else
                IndEntidadeEducativa_empes = objEmpresaESocialInfo.IndEntidadeEducativa_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndContDeficiencia_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndContDeficiencia_empes)
            Else
                IndContDeficiencia_empes = objEmpresaESocialInfo.IndContDeficiencia_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndTrabalhoTemporario_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndTrabalhoTemporario_empes)
            Else
                IndTrabalhoTemporario_empes = objEmpresaESocialInfo.IndTrabalhoTemporario_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.NumRegTrabalhoTemporario_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.NumRegTrabalhoTemporario_empes)
            Else
                NumRegTrabalhoTemporario_empes = objEmpresaESocialInfo.NumRegTrabalhoTemporario_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.NumProcDeficiencia_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.NumProcDeficiencia_empes)
            Else
                NumProcDeficiencia_empes = objEmpresaESocialInfo.NumProcDeficiencia_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndContrSubstituida_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndContrSubstituida_empes)
            Else
                IndContrSubstituida_empes = objEmpresaESocialInfo.IndContrSubstituida_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndDesFolha_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndDesFolha_empes)
            Else
                IndDesFolha_empes = objEmpresaESocialInfo.IndDesFolha_empes

            End If
            ' The four DtInicioFn and TipoAmbFn pairs are checked column by column. One member of
            ' a pair can be NULL while the other holds a value.
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF1_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF1_empes)
            Else
                DtInicioF1_empes = objEmpresaESocialInfo.DtInicioF1_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF1_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF1_empes)
            Else
                TipoAmbF1_empes = objEmpresaESocialInfo.TipoAmbF1_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF2_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF2_empes)
            Else
                DtInicioF2_empes = objEmpresaESocialInfo.DtInicioF2_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF2_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF2_empes)
            Else
                TipoAmbF2_empes = objEmpresaESocialInfo.TipoAmbF2_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF3_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF3_empes)
            Else
                DtInicioF3_empes = objEmpresaESocialInfo.DtInicioF3_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF3_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF3_empes)
            Else
                TipoAmbF3_empes = objEmpresaESocialInfo.TipoAmbF3_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF4_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DtInicioF4_empes)
            Else
                DtInicioF4_empes = objEmpresaESocialInfo.DtInicioF4_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF4_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.TipoAmbF4_empes)
            Else
                TipoAmbF4_empes = objEmpresaESocialInfo.TipoAmbF4_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.DtSEFIPAlocacao_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.DtSEFIPAlocacao_empes)
            Else
                DtSEFIPAlocacao_empes = objEmpresaESocialInfo.DtSEFIPAlocacao_empes

            End If
            If (objEmpresaESocialInfo.IsColumnNull(objEmpresaESocialInfo.ColumnNames.IndOptRegEletron_empes)) Then
                MyBase.SetColumnNull(objEmpresaESocialInfo.ColumnNames.IndOptRegEletron_empes)
            Else
                IndOptRegEletron_empes = objEmpresaESocialInfo.IndOptRegEletron_empes

            End If

        Catch ex As System.Exception
            ' A bare Throw rethrows the same exception with its original stack trace. A failure
            ' part-way through the copy leaves the fields assigned so far already set in the row.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, Insert passes the whole info object to the base class instead of copying
    ''' columns here. What gets written is decided by the base implementation.
    ''' </summary>
    Public Sub Insert(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)

        Try

            ' ValidaDados runs before the base call, so data it rejects by throwing never reaches
            ' MyBase.Insert.
            Me.ValidaDados(objEmpresaESocialInfo)

            MyBase.Insert(objEmpresaESocialInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Alter applies the same ValidaDados check as Insert and AddNew, then delegates to the base
    ''' Alter with the same object.
    ''' </summary>
    Public Sub Alter(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)

        Try

            Me.ValidaDados(objEmpresaESocialInfo)

            MyBase.Alter(objEmpresaESocialInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deleting by key needs only the key. A bare info object is built with just Empresa_empes set,
    ''' leaving every other field at its constructor default, and the work goes to the object
    ''' overload. ValidaDELETE therefore runs twice on this path, once here and once in that
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_empes As Int16)

        Try
            ' Validation comes before the object is built, so a key rejected by throwing never
            ' reaches either Delete.
            Me.ValidaDELETE(Empresa_empes)
            Dim objEmpresaESocialInfo As New EmpresaESocialInfo()
            objEmpresaESocialInfo.Empresa_empes = Empresa_empes
            Me.Delete(objEmpresaESocialInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through the base Delete, then deletes the same key from the loaded view
    ''' so the loaded rows stay in step. The cursor position and filter are saved before the search
    ''' and restored after it, so the caller keeps their place.
    ''' </summary>
    Public Sub Delete(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)
        Dim Temp As EmpresaESocial
        Temp = New EmpresaESocial()
        Try
            ' Only the key is passed to ValidaDELETE, so the check can depend on Empresa_empes
            ' alone.
            Me.ValidaDELETE(objEmpresaESocialInfo.Empresa_empes)

            ' The base Delete runs before the in-memory cleanup. If it throws, the loaded row is
            ' left in place.
            MyBase.Delete(objEmpresaESocialInfo)

            ' With nothing loaded there is no row to drop and no position to save, so the whole
            ' sync step is skipped.
            If MyBase.RowCount Then
                ' FindByPrimaryKey moves the cursor, so position and filter are saved first.
                ' RestaurarPosicaoFiltro is reached whether or not a row was found, but not if an
                ' exception is raised between the two calls.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh object that carries only the key, so the other fields of
                ' the caller's object play no part in finding the row.
                Dim objInfoTemp As New EmpresaESocialInfo()
                objInfoTemp.Empresa_empes = objEmpresaESocialInfo.Empresa_empes
                MyBase.FindByPrimaryKey(objInfoTemp)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the current
                    ' record. Pending changes on other loaded rows are not accepted along with it.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a data object from the current row. EOF or BOF is true when there is no current
    ''' row. In that case the object comes back with just its constructor defaults, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As EmpresaESocialInfo
        Dim objEmpresaESocialInfo As New EmpresaESocialInfo()

        ' Or evaluates both flags, and either one true means there is no current row. An empty
        ' set, where both are true, skips every copy below.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            ' The key is copied without a null check, matching AddNew.
            objEmpresaESocialInfo.Empresa_empes = Empresa_empes
            ' For a NULL column the info field is left unset, so it keeps its default. These
            ' names are plain strings and must match the column names exactly; AddNew uses
            ' ColumnNames instead.
            If Not MyBase.IsColumnNull("CodSoftwareHouse_empes") Then
                objEmpresaESocialInfo.CodSoftwareHouse_empes = CodSoftwareHouse_empes

            End If
            If Not MyBase.IsColumnNull("CodClasTributaria_empes") Then
                objEmpresaESocialInfo.CodClasTributaria_empes = CodClasTributaria_empes

            End If
            If Not MyBase.IsColumnNull("TipoClasTributaria_empes") Then
                objEmpresaESocialInfo.TipoClasTributaria_empes = TipoClasTributaria_empes

            End If
            If Not MyBase.IsColumnNull("IndCooperativa_empes") Then
                objEmpresaESocialInfo.IndCooperativa_empes = IndCooperativa_empes

            End If
            ' The columns read here without IsColumnNull are the same ones AddNew writes
            ' unconditionally. The two methods treat the same set of columns as always present.
            objEmpresaESocialInfo.IndConstrutora_empes = IndConstrutora_empes

            objEmpresaESocialInfo.IndDadosIsencao_empes = IndDadosIsencao_empes

            If Not MyBase.IsColumnNull("SiglaMinisterio_empes") Then
                objEmpresaESocialInfo.SiglaMinisterio_empes = SiglaMinisterio_empes

            End If
            If Not MyBase.IsColumnNull("NumCertificado_empes") Then
                objEmpresaESocialInfo.NumCertificado_empes = NumCertificado_empes

            End If
            If Not MyBase.IsColumnNull("DataEmissaoCert_empes") Then
                objEmpresaESocialInfo.DataEmissaoCert_empes = DataEmissaoCert_empes

            End If
            If Not MyBase.IsColumnNull("DataVenctoCert_empes") Then
                objEmpresaESocialInfo.DataVenctoCert_empes = DataVenctoCert_empes

            End If
            If Not MyBase.IsColumnNull("NumProtRenovacao_empes") Then
                objEmpresaESocialInfo.NumProtRenovacao_empes = NumProtRenovacao_empes

            End If
            If Not MyBase.IsColumnNull("DataProtRenovacao_empes") Then
                objEmpresaESocialInfo.DataProtRenovacao_empes = DataProtRenovacao_empes

            End If
            If Not MyBase.IsColumnNull("DataDOU_empes") Then
                objEmpresaESocialInfo.DataDOU_empes = DataDOU_empes

            End If
            If Not MyBase.IsColumnNull("NumPagDOU_empes") Then
                objEmpresaESocialInfo.NumPagDOU_empes = NumPagDOU_empes

            End If
            ' The FGTS and audit fields are read straight from the row properties. A NULL in one
            ' of these columns is not filtered here, so what comes back depends on how the
            ' property getter handles it.
            objEmpresaESocialInfo.IndInfoFGTS_empes = IndInfoFGTS_empes

            objEmpresaESocialInfo.FinanciamentoFGTS_empes = FinanciamentoFGTS_empes

            objEmpresaESocialInfo.DebitoAutomatico_empes = DebitoAutomatico_empes

            objEmpresaESocialInfo.AvisoSMS_empes = AvisoSMS_empes

            objEmpresaESocialInfo.AgendaRecolhimento_empes = AgendaRecolhimento_empes

            objEmpresaESocialInfo.DataAlt_empes = DataAlt_empes

            objEmpresaESocialInfo.UsrAlt_empes = UsrAlt_empes

            If Not MyBase.IsColumnNull("IndAcordoIsencaoMulta_empes") Then
                objEmpresaESocialInfo.IndAcordoIsencaoMulta_empes = IndAcordoIsencaoMulta_empes

            End If
            ' InfoComplementares_empes is read unconditionally, like the FGTS block above.
            objEmpresaESocialInfo.InfoComplementares_empes = InfoComplementares_empes

            If Not MyBase.IsColumnNull("IndSocioOstensivo_empes") Then
                objEmpresaESocialInfo.IndSocioOstensivo_empes = IndSocioOstensivo_empes

            End If
            If Not MyBase.IsColumnNull("IndSituacaoEspecial_empes") Then
                objEmpresaESocialInfo.IndSituacaoEspecial_empes = IndSituacaoEspecial_empes

            End If
            If Not MyBase.IsColumnNull("IndSitucaoPesFis_empes") Then
                objEmpresaESocialInfo.IndSitucaoPesFis_empes = IndSitucaoPesFis_empes

            End If
            If Not MyBase.IsColumnNull("ProcMenorAprendiz_empes") Then
                objEmpresaESocialInfo.ProcMenorAprendiz_empes = ProcMenorAprendiz_empes

            End If
            If Not MyBase.IsColumnNull("ProcJudTerceiro_empes") Then
                objEmpresaESocialInfo.ProcJudTerceiro_empes = ProcJudTerceiro_empes

            End If
            If Not MyBase.IsColumnNull("RegistroPonto_empes") Then
                objEmpresaESocialInfo.RegistroPonto_empes = RegistroPonto_empes

            End If
            If Not MyBase.IsColumnNull("IndContratoAprendiz_empes") Then
                objEmpresaESocialInfo.IndContratoAprendiz_empes = IndContratoAprendiz_empes

            End If
            If Not MyBase.IsColumnNull("IndEntidadeEducativa_empes") Then
                objEmpresaESocialInfo.IndEntidadeEducativa_empes = IndEntidadeEducativa_empes

            End If
            If Not MyBase.IsColumnNull("IndContDeficiencia_empes") Then
                objEmpresaESocialInfo.IndContDeficiencia_empes = IndContDeficiencia_empes

            End If
            If Not MyBase.IsColumnNull("IndTrabalhoTemporario_empes") Then
                objEmpresaESocialInfo.IndTrabalhoTemporario_empes = IndTrabalhoTemporario_empes

            End If
            If Not MyBase.IsColumnNull("NumRegTrabalhoTemporario_empes") Then
                objEmpresaESocialInfo.NumRegTrabalhoTemporario_empes = NumRegTrabalhoTemporario_empes

            End If
            If Not MyBase.IsColumnNull("NumProcDeficiencia_empes") Then
                objEmpresaESocialInfo.NumProcDeficiencia_empes = NumProcDeficiencia_empes

            End If
            If Not MyBase.IsColumnNull("IndContrSubstituida_empes") Then
                objEmpresaESocialInfo.IndContrSubstituida_empes = IndContrSubstituida_empes

            End If
            If Not MyBase.IsColumnNull("IndDesFolha_empes") Then
                objEmpresaESocialInfo.IndDesFolha_empes = IndDesFolha_empes

            End If
            If Not MyBase.IsColumnNull("DtInicioF1_empes") Then
                objEmpresaESocialInfo.DtInicioF1_empes = DtInicioF1_empes

            End If
            If Not MyBase.IsColumnNull("TipoAmbF1_empes") Then
                objEmpresaESocialInfo.TipoAmbF1_empes = TipoAmbF1_empes

            End If
            If Not MyBase.IsColumnNull("DtInicioF2_empes") Then
                objEmpresaESocialInfo.DtInicioF2_empes = DtInicioF2_empes

            End If
            If Not MyBase.IsColumnNull("TipoAmbF2_empes") Then
                objEmpresaESocialInfo.TipoAmbF2_empes = TipoAmbF2_empes

            End If
            If Not MyBase.IsColumnNull("DtInicioF3_empes") Then
                objEmpresaESocialInfo.DtInicioF3_empes = DtInicioF3_empes

            End If
            If Not MyBase.IsColumnNull("TipoAmbF3_empes") Then
                objEmpresaESocialInfo.TipoAmbF3_empes = TipoAmbF3_empes

            End If
            If Not MyBase.IsColumnNull("DtInicioF4_empes") Then
                objEmpresaESocialInfo.DtInicioF4_empes = DtInicioF4_empes

            End If
            If Not MyBase.IsColumnNull("TipoAmbF4_empes") Then
                objEmpresaESocialInfo.TipoAmbF4_empes = TipoAmbF4_empes

            End If
            If Not MyBase.IsColumnNull("DtSEFIPAlocacao_empes") Then
                objEmpresaESocialInfo.DtSEFIPAlocacao_empes = DtSEFIPAlocacao_empes

            End If
            If Not MyBase.IsColumnNull("IndOptRegEletron_empes") Then
                objEmpresaESocialInfo.IndOptRegEletron_empes = IndOptRegEletron_empes

            End If

        End If

        ' The object is built fresh on every call. Changing it does not touch the current row
        ' until it is passed back through AddNew, Insert or Alter.
        Return objEmpresaESocialInfo

    End Function


    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters

        ''' <summary>
        ''' Each shared property calls CriaADODBAParameter on every access instead of holding a
        ''' parameter in a field. Whether each call yields a new object is up to that factory. Names
        ''' are the column names prefixed with @, and the SqlDbType and size follow the column's
        ''' type.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_empes() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 key taken by the Delete overload.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_empes", SqlDbType.SmallInt, 0)
            End Get

        End Property

        Public Shared ReadOnly Property CodSoftwareHouse_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodSoftwareHouse_empes", SqlDbType.Int, 0)
            End Get

        End Property

        Public Shared ReadOnly Property CodClasTributaria_empes() As UAUADODB.Parameter
            Get
                ' VarChar is the only type here given a nonzero size, and that size is the
                ' declared length. It is 20 for this column, 8 for SiglaMinisterio_empes, and 40
                ' for the certificate and renewal protocol numbers.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodClasTributaria_empes", SqlDbType.VarChar, 20)
            End Get

        End Property

        Public Shared ReadOnly Property TipoClasTributaria_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoClasTributaria_empes", SqlDbType.SmallInt, 0)
            End Get

        End Property

        Public Shared ReadOnly Property IndCooperativa_empes() As UAUADODB.Parameter
            Get
                ' TinyInt, like the Int, SmallInt, Bit and DateTime parameters, uses size 0
                ' because the type alone fixes its width.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IndCooperativa_empes", SqlDbType.TinyInt, 0)
            End Get

        End Property

        Public Shared ReadOnly Property IndConstrutora_empes() As UAUADODB.Parameter
            Get
                ' The Bit parameters here cover IndConstrutora_empes, IndDadosIsencao_empes,
                ' IndInfoFGTS_empes and FinanciamentoFGTS_empes. AddNew and GetInfoData copy all
                ' four without a null check.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IndConstrutora_empes", SqlDbType.Bit, 0)
            End Get

        End Property

        Public Shared ReadOnly Property IndDadosIsencao_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IndDadosIsencao_empes", SqlDbType.Bit, 0)
            End Get

        End Property

        Public Shared ReadOnly Property SiglaMinisterio_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@SiglaMinisterio_empes", SqlDbType.VarChar, 8)
            End Get

        End Property

        Public Shared ReadOnly Property NumCertificado_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCertificado_empes", SqlDbType.VarChar, 40)
            End Get

        End Property

        Public Shared ReadOnly Property DataEmissaoCert_empes() As UAUADODB.Parameter
            Get
                ' All the date columns map to DateTime with size 0, including the certificate
                ' issue and expiry dates, the renewal protocol date and the DOU date.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmissaoCert_empes", SqlDbType.DateTime, 0)
            End Get

        End Property

        Public Shared ReadOnly Property DataVenctoCert_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenctoCert_empes", SqlDbType.DateTime, 0)
            End Get

        End Property

        Public Shared ReadOnly Property NumProtRenovacao_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumProtRenovacao_empes", SqlDbType.VarChar, 40)
            End Get

        End Property

        Public Shared ReadOnly Property DataProtRenovacao_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataProtRenovacao_empes", SqlDbType.DateTime, 0)
            End Get

        End Property

        Public Shared ReadOnly Property DataDOU_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataDOU_empes", SqlDbType.DateTime, 0)
            End Get

        End Property

        Public Shared ReadOnly Property NumPagDOU_empes() As UAUADODB.Parameter
            Get
                ' NumPagDOU_empes is an Int parameter, the same type as CodSoftwareHouse_empes.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumPagDOU_empes", SqlDbType.Int, 0)
            End Get

        End Property

        Public Shared ReadOnly Property IndInfoFGTS_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IndInfoFGTS_empes", SqlDbType.Bit, 0)
            End Get

        End Property

        Public Shared ReadOnly Property FinanciamentoFGTS_empes() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@FinanciamentoFGTS_empes", SqlDbType.Bit, 0)
            End Get

        End Property


    End Class

End Class
