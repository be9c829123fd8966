' Copies the fields of a unit-detail info object into the current row of a SqlClientEntity-backed
' row set and reads them back out, and puts validation in front of the base class's insert, alter
' and delete. AddNew runs ValidaDados, then either reuses the loaded row whose key matches the
' info or appends a new row, and writes every column, setting nullable ones to null when the info
' reports null. Insert and Alter validate and then hand the info to the base class. Delete
' validates the key, deletes through the base class, then drops the matching loaded row while
' saving and restoring position and filter. GetInfoData reads the current row into a new info, and
' the nested Parameters class builds ADODB parameter objects for the columns.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.Util

Partial Public MustInherit Class _UnidadeDetalhe
    Inherits SqlClientEntity
#Region "[ CODIGO NAO ALTERAR ]"


#Region "[ AddNew ]"

    ''' <summary>
    ''' Works as an upsert on the loaded rows, keyed on Empresa_udt, Prod_udt and NumPer_udt, the
    ''' same three fields Delete uses. With three rows loaded and one of them matching the key, no
    ''' row is appended and the assignments below overwrite that row. With no match, a new row is
    ''' appended and filled. Nothing in this method sends the row to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)

        Try

            ' Validation runs before any row is appended or positioned. If ValidaDados throws, the
            ' loaded data is left as it was.
            Call ValidaDados(objUnidadeDetalheInfo)

            ' With no rows loaded there is nothing to match, so a new row is appended without a
            ' lookup.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' The lookup moves the current position. When a match is found, every assignment
                ' below lands on the existing row, so the same key never yields a second loaded
                ' row through this method.
                Me.FindByPrimaryKey(objUnidadeDetalheInfo)
                ' Being at EOF after the lookup is the only case treated as no match, and only
                ' then is a row appended.
                If Me.DefaultView.EOF Then MyBase.AddNew()

            End If

            ' The key and the other columns assigned directly here take the info's values with no
            ' null test, unlike the nullable columns handled below.
            Empresa_udt = objUnidadeDetalheInfo.Empresa_udt
            Prod_udt = objUnidadeDetalheInfo.Prod_udt
            NumPer_udt = objUnidadeDetalheInfo.NumPer_udt
            ComplEnd_udt = objUnidadeDetalheInfo.ComplEnd_udt


            ' Nullable columns are set to null explicitly instead of being skipped. When an
            ' existing row is being reused, this clears a value left from before, so the row ends
            ' up matching the info rather than keeping a stale value.
            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ReferEnd_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ReferEnd_udt)
            Else
                ReferEnd_udt = objUnidadeDetalheInfo.ReferEnd_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.DiasAlugar_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.DiasAlugar_udt)
            Else
                DiasAlugar_udt = objUnidadeDetalheInfo.DiasAlugar_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcTaxaAdm_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcTaxaAdm_udt)
            Else
                PorcTaxaAdm_udt = objUnidadeDetalheInfo.PorcTaxaAdm_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ValCondominio_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ValCondominio_udt)
            Else
                ValCondominio_udt = objUnidadeDetalheInfo.ValCondominio_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.CodPesCapta_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.CodPesCapta_udt)
            Else
                CodPesCapta_udt = objUnidadeDetalheInfo.CodPesCapta_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.DataCapta_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.DataCapta_udt)
            Else
                DataCapta_udt = objUnidadeDetalheInfo.DataCapta_udt
            End If

            ' UsrCad_udt, DataCad_udt and TipoContrato_udt have no null branch and are copied as
            ' they are, like the key.
            UsrCad_udt = objUnidadeDetalheInfo.UsrCad_udt
            DataCad_udt = objUnidadeDetalheInfo.DataCad_udt
            TipoContrato_udt = objUnidadeDetalheInfo.TipoContrato_udt


            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumEdf_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumEdf_udt)
            Else
                NumEdf_udt = objUnidadeDetalheInfo.NumEdf_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumFin_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumFin_udt)
            Else
                NumFin_udt = objUnidadeDetalheInfo.NumFin_udt
            End If

            ' These two columns are also copied without a null check.
            NumBrrLogBrr_udt = objUnidadeDetalheInfo.NumBrrLogBrr_udt
            NumLogrLogBrr_udt = objUnidadeDetalheInfo.NumLogrLogBrr_udt


            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.Anuncio_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.Anuncio_udt)
            Else
                Anuncio_udt = objUnidadeDetalheInfo.Anuncio_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.CodPesRespon_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.CodPesRespon_udt)
            Else
                CodPesRespon_udt = objUnidadeDetalheInfo.CodPesRespon_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ReterPrimAluguel_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ReterPrimAluguel_udt)
            Else
                ReterPrimAluguel_udt = objUnidadeDetalheInfo.ReterPrimAluguel_udt
            End If

            ' Copied unconditionally. TipoImovel_Udt keeps its mixed-case name here and in
            ' GetInfoData, so both sides must use the same spelling.
            NaoDeclaraDimob_udt = objUnidadeDetalheInfo.NaoDeclaraDimob_udt
            TipoImovel_Udt = objUnidadeDetalheInfo.TipoImovel_Udt


            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.Descr_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.Descr_udt)
            Else
                Descr_udt = objUnidadeDetalheInfo.Descr_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeParcPrimAluguel_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeParcPrimAluguel_udt)
            Else
                QtdeParcPrimAluguel_udt = objUnidadeDetalheInfo.QtdeParcPrimAluguel_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcPrimAluguel_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcPrimAluguel_udt)
            Else
                PorcPrimAluguel_udt = objUnidadeDetalheInfo.PorcPrimAluguel_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeAnuncio_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeAnuncio_udt)
            Else
                QtdeAnuncio_udt = objUnidadeDetalheInfo.QtdeAnuncio_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeQuarto_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeQuarto_udt)
            Else
                QtdeQuarto_udt = objUnidadeDetalheInfo.QtdeQuarto_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeSuite_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeSuite_udt)
            Else
                QtdeSuite_udt = objUnidadeDetalheInfo.QtdeSuite_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeGaragem_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.QtdeGaragem_udt)
            Else
                QtdeGaragem_udt = objUnidadeDetalheInfo.QtdeGaragem_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoUnidShop_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoUnidShop_udt)
            Else
                TipoUnidShop_udt = objUnidadeDetalheInfo.TipoUnidShop_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumLojaShop_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumLojaShop_udt)
            Else
                NumLojaShop_udt = objUnidadeDetalheInfo.NumLojaShop_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.FrenteShop_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.FrenteShop_udt)
            Else
                FrenteShop_udt = objUnidadeDetalheInfo.FrenteShop_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.LarguraShop_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.LarguraShop_udt)
            Else
                LarguraShop_udt = objUnidadeDetalheInfo.LarguraShop_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ProfundShop_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ProfundShop_udt)
            Else
                ProfundShop_udt = objUnidadeDetalheInfo.ProfundShop_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.AreaUtilConstruida_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.AreaUtilConstruida_udt)
            Else
                AreaUtilConstruida_udt = objUnidadeDetalheInfo.AreaUtilConstruida_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumFatorLocal_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumFatorLocal_udt)
            Else
                NumFatorLocal_udt = objUnidadeDetalheInfo.NumFatorLocal_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.DataContrato_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.DataContrato_udt)
            Else
                DataContrato_udt = objUnidadeDetalheInfo.DataContrato_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.UnidadesCRD_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.UnidadesCRD_udt)
            Else
                UnidadesCRD_udt = objUnidadeDetalheInfo.UnidadesCRD_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ValorM2_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ValorM2_udt)
            Else
                ValorM2_udt = objUnidadeDetalheInfo.ValorM2_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcentCRD_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.PorcentCRD_udt)
            Else
                PorcentCRD_udt = objUnidadeDetalheInfo.PorcentCRD_udt
            End If

            ' AreaTotalConstruida_udt, AreaTerreno_udt and QtdeBanheiros_udt have no null branch
            ' and sit among the nullable columns. When reordering this block, keep each column's
            ' null handling with that column.
            AreaTotalConstruida_udt = objUnidadeDetalheInfo.AreaTotalConstruida_udt

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumEnd_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumEnd_udt)
            Else
                NumEnd_udt = objUnidadeDetalheInfo.NumEnd_udt
            End If
            AreaTerreno_udt = objUnidadeDetalheInfo.AreaTerreno_udt
            QtdeBanheiros_udt = objUnidadeDetalheInfo.QtdeBanheiros_udt

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoImovelDAI_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoImovelDAI_udt)
            Else
                TipoImovelDAI_udt = objUnidadeDetalheInfo.TipoImovelDAI_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumQT_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumQT_udt)
            Else
                NumQT_udt = objUnidadeDetalheInfo.NumQT_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.Pavimento_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.Pavimento_udt)
            Else
                Pavimento_udt = objUnidadeDetalheInfo.Pavimento_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.IdentificacaoOnus_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.IdentificacaoOnus_udt)
            Else
                IdentificacaoOnus_udt = objUnidadeDetalheInfo.IdentificacaoOnus_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.ClassificacaoDirecionamento_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.ClassificacaoDirecionamento_udt)
            Else
                ClassificacaoDirecionamento_udt = objUnidadeDetalheInfo.ClassificacaoDirecionamento_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.StatusUnidade_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.StatusUnidade_udt)
            Else
                StatusUnidade_udt = objUnidadeDetalheInfo.StatusUnidade_udt
            End If

            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoUnidMultipropriedade_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.TipoUnidMultipropriedade_udt)
            Else
                TipoUnidMultipropriedade_udt = objUnidadeDetalheInfo.TipoUnidMultipropriedade_udt
            End If

            ' NumUnidFisica_udt is the last column written. A column added to the table needs a
            ' matching step here and in GetInfoData, or it is neither stored nor read back.
            If objUnidadeDetalheInfo.IsColumnNull(objUnidadeDetalheInfo.ColumnNames.NumUnidFisica_udt) Then
                SetColumnNull(objUnidadeDetalheInfo.ColumnNames.NumUnidFisica_udt)
            Else
                NumUnidFisica_udt = objUnidadeDetalheInfo.NumUnidFisica_udt
            End If


        Catch ex As Exception
            ' The bare Throw passes the original exception up with its stack intact. Nothing rolls
            ' back, so a failure part-way through leaves the current row with the columns assigned
            ' before the failing one.
            Throw
        End Try


    End Sub

#End Region

#Region "[ Insert ]"

    ''' <summary>
    ''' Validates, then passes the whole info to the base Insert. Unlike AddNew, it does not touch
    ''' the loaded rows here.
    ''' </summary>
    Public Sub Insert(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)

        Try
            Call ValidaDados(objUnidadeDetalheInfo)
            MyBase.Insert(objUnidadeDetalheInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "[ Alter ]"

    ''' <summary>
    ''' Same validate-then-delegate order as Insert. A failing ValidaDados stops the call before
    ''' MyBase.Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)

        Try
            Call ValidaDados(objUnidadeDetalheInfo)
            MyBase.Alter(objUnidadeDetalheInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "[ Delete ]"


    ''' <summary>
    ''' Builds an info holding only the three key fields and forwards it to the info overload. That
    ''' overload calls ValidaDELETE again, so the key is validated twice on this path.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_udt As Int16, ByVal NumPer_udt As Int32, ByVal Prod_udt As Int32)
        Try

            Call ValidaDELETE(Empresa_udt, NumPer_udt, Prod_udt)

            Dim _UnidadeDetalheInfo As New UnidadeDetalheInfo
            _UnidadeDetalheInfo.Empresa_udt = Empresa_udt
            _UnidadeDetalheInfo.Prod_udt = Prod_udt
            _UnidadeDetalheInfo.NumPer_udt = NumPer_udt

            Me.Delete(_UnidadeDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, through the base call, and only then removes the matching
    ''' loaded row. If the base delete throws, the loaded rows are left untouched.
    ''' </summary>
    Public Sub Delete(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)

        Dim objUnidadeDetalhe As New UnidadeDetalhe

        Try

            ' ValidaDELETE takes the key in the order Empresa, NumPer, Prod, which differs from
            ' the order in which the key fields are assigned elsewhere in this file.
            Call ValidaDELETE(objUnidadeDetalheInfo.Empresa_udt, objUnidadeDetalheInfo.NumPer_udt, objUnidadeDetalheInfo.Prod_udt)

            ' The base class receives the caller's info, so its key fields decide which database
            ' row is deleted.
            Call MyBase.Delete(objUnidadeDetalheInfo)


            ' With no rows loaded there is nothing to remove locally. ArmazenarPosicaoEFiltro and
            ' RestaurarPosicaoFiltro bracket the lookup because FindByPrimaryKey moves the current
            ' position.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the key is used for the lookup, so the caller's other
                ' field values play no part in finding the row.
                Dim _UnidadeDetalheInfo As New UnidadeDetalheInfo
                _UnidadeDetalheInfo.Empresa_udt = objUnidadeDetalheInfo.Empresa_udt
                _UnidadeDetalheInfo.Prod_udt = objUnidadeDetalheInfo.Prod_udt
                _UnidadeDetalheInfo.NumPer_udt = objUnidadeDetalheInfo.NumPer_udt
                Me.FindByPrimaryKey(_UnidadeDetalheInfo)

                ' If the deleted key was never loaded, the view is at EOF and the loaded rows are
                ' left as they are.
                If Not Me.DefaultView.EOF Then
                    ' This removes only the loaded row. The database side was already handled by
                    ' MyBase.Delete, and AcceptChanges follows straight after the removal.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                ' Restoring happens only when no exception was raised after the position was
                ' stored. An exception from the lookup or the removal skips it.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "[ GetInfoData ]"
    ''' <summary>
    ''' Reads the row at the current position, which may be the one AddNew or FindByPrimaryKey left
    ''' current, into a newly created info. The caller gets a separate object each call, so editing
    ''' it does not change the loaded row until it is passed back through AddNew, Insert or Alter.
    ''' </summary>
    Public Function GetInfoData() As UnidadeDetalheInfo

        Dim _UnidadeDetalheInfo As New UnidadeDetalheInfo

        ' A view with no current row (EOF or BOF) returns a fresh info with nothing copied. In
        ' that case the result cannot be told apart from a row holding the info's initial values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' The key and the columns that AddNew writes without a null test are read here without
            ' one too, mirroring that method column for column.
            _UnidadeDetalheInfo.Empresa_udt = Empresa_udt
            _UnidadeDetalheInfo.Prod_udt = Prod_udt
            _UnidadeDetalheInfo.NumPer_udt = NumPer_udt
            _UnidadeDetalheInfo.ComplEnd_udt = ComplEnd_udt
            ' A null column is not copied, so that info field keeps a fresh object's initial
            ' value.
            If Not Me.IsColumnNull("ReferEnd_udt") Then _UnidadeDetalheInfo.ReferEnd_udt = ReferEnd_udt
            If Not Me.IsColumnNull("DiasAlugar_udt") Then _UnidadeDetalheInfo.DiasAlugar_udt = DiasAlugar_udt
            If Not Me.IsColumnNull("PorcTaxaAdm_udt") Then _UnidadeDetalheInfo.PorcTaxaAdm_udt = PorcTaxaAdm_udt
            If Not Me.IsColumnNull("ValCondominio_udt") Then _UnidadeDetalheInfo.ValCondominio_udt = ValCondominio_udt
            If Not Me.IsColumnNull("CodPesCapta_udt") Then _UnidadeDetalheInfo.CodPesCapta_udt = CodPesCapta_udt
            If Not Me.IsColumnNull("DataCapta_udt") Then _UnidadeDetalheInfo.DataCapta_udt = DataCapta_udt
            ' These three columns are read without a null check, matching their unconditional
            ' assignment in AddNew.
            _UnidadeDetalheInfo.UsrCad_udt = UsrCad_udt
            _UnidadeDetalheInfo.DataCad_udt = DataCad_udt
            _UnidadeDetalheInfo.TipoContrato_udt = TipoContrato_udt
            If Not Me.IsColumnNull("NumEdf_udt") Then _UnidadeDetalheInfo.NumEdf_udt = NumEdf_udt
            If Not Me.IsColumnNull("NumFin_udt") Then _UnidadeDetalheInfo.NumFin_udt = NumFin_udt
            _UnidadeDetalheInfo.NumBrrLogBrr_udt = NumBrrLogBrr_udt
            _UnidadeDetalheInfo.NumLogrLogBrr_udt = NumLogrLogBrr_udt
            If Not Me.IsColumnNull("Anuncio_udt") Then _UnidadeDetalheInfo.Anuncio_udt = Anuncio_udt
            If Not Me.IsColumnNull("CodPesRespon_udt") Then _UnidadeDetalheInfo.CodPesRespon_udt = CodPesRespon_udt
            If Not Me.IsColumnNull("ReterPrimAluguel_udt") Then _UnidadeDetalheInfo.ReterPrimAluguel_udt = ReterPrimAluguel_udt
            _UnidadeDetalheInfo.NaoDeclaraDimob_udt = NaoDeclaraDimob_udt
            _UnidadeDetalheInfo.TipoImovel_Udt = TipoImovel_Udt
            If Not Me.IsColumnNull("Descr_udt") Then _UnidadeDetalheInfo.Descr_udt = Descr_udt
            If Not Me.IsColumnNull("QtdeParcPrimAluguel_udt") Then _UnidadeDetalheInfo.QtdeParcPrimAluguel_udt = QtdeParcPrimAluguel_udt
            If Not Me.IsColumnNull("PorcPrimAluguel_udt") Then _UnidadeDetalheInfo.PorcPrimAluguel_udt = PorcPrimAluguel_udt
            If Not Me.IsColumnNull("QtdeAnuncio_udt") Then _UnidadeDetalheInfo.QtdeAnuncio_udt = QtdeAnuncio_udt
            If Not Me.IsColumnNull("QtdeQuarto_udt") Then _UnidadeDetalheInfo.QtdeQuarto_udt = QtdeQuarto_udt
            If Not Me.IsColumnNull("QtdeSuite_udt") Then _UnidadeDetalheInfo.QtdeSuite_udt = QtdeSuite_udt
            If Not Me.IsColumnNull("QtdeGaragem_udt") Then _UnidadeDetalheInfo.QtdeGaragem_udt = QtdeGaragem_udt
            If Not Me.IsColumnNull("TipoUnidShop_udt") Then _UnidadeDetalheInfo.TipoUnidShop_udt = TipoUnidShop_udt
            If Not Me.IsColumnNull("NumLojaShop_udt") Then _UnidadeDetalheInfo.NumLojaShop_udt = NumLojaShop_udt
            If Not Me.IsColumnNull("FrenteShop_udt") Then _UnidadeDetalheInfo.FrenteShop_udt = FrenteShop_udt
            If Not Me.IsColumnNull("LarguraShop_udt") Then _UnidadeDetalheInfo.LarguraShop_udt = LarguraShop_udt
            If Not Me.IsColumnNull("ProfundShop_udt") Then _UnidadeDetalheInfo.ProfundShop_udt = ProfundShop_udt
            If Not Me.IsColumnNull("AreaUtilConstruida_udt") Then _UnidadeDetalheInfo.AreaUtilConstruida_udt = AreaUtilConstruida_udt
            If Not Me.IsColumnNull("NumFatorLocal_udt") Then _UnidadeDetalheInfo.NumFatorLocal_udt = NumFatorLocal_udt
            If Not Me.IsColumnNull("DataContrato_udt") Then _UnidadeDetalheInfo.DataContrato_udt = DataContrato_udt
            If Not Me.IsColumnNull("UnidadesCRD_udt") Then _UnidadeDetalheInfo.UnidadesCRD_udt = UnidadesCRD_udt
            If Not Me.IsColumnNull("ValorM2_udt") Then _UnidadeDetalheInfo.ValorM2_udt = ValorM2_udt
            If Not Me.IsColumnNull("PorcentCRD_udt") Then _UnidadeDetalheInfo.PorcentCRD_udt = PorcentCRD_udt
            ' AreaTotalConstruida_udt, AreaTerreno_udt and QtdeBanheiros_udt are read directly,
            ' the same as in AddNew.
            _UnidadeDetalheInfo.AreaTotalConstruida_udt = AreaTotalConstruida_udt
            If Not Me.IsColumnNull("NumEnd_udt") Then _UnidadeDetalheInfo.NumEnd_udt = NumEnd_udt
            _UnidadeDetalheInfo.AreaTerreno_udt = AreaTerreno_udt
            _UnidadeDetalheInfo.QtdeBanheiros_udt = QtdeBanheiros_udt
            If Not Me.IsColumnNull("TipoImovelDAI_udt") Then _UnidadeDetalheInfo.TipoImovelDAI_udt = TipoImovelDAI_udt
            If Not Me.IsColumnNull("NumQT_udt") Then _UnidadeDetalheInfo.NumQT_udt = NumQT_udt
            If Not Me.IsColumnNull("Pavimento_udt") Then _UnidadeDetalheInfo.Pavimento_udt = Pavimento_udt
            If Not Me.IsColumnNull("IdentificacaoOnus_udt") Then _UnidadeDetalheInfo.IdentificacaoOnus_udt = IdentificacaoOnus_udt
            If Not Me.IsColumnNull("ClassificacaoDirecionamento_udt") Then _UnidadeDetalheInfo.ClassificacaoDirecionamento_udt = ClassificacaoDirecionamento_udt
            If Not Me.IsColumnNull("StatusUnidade_udt") Then _UnidadeDetalheInfo.StatusUnidade_udt = StatusUnidade_udt
            If Not Me.IsColumnNull("TipoUnidMultipropriedade_udt") Then _UnidadeDetalheInfo.TipoUnidMultipropriedade_udt = TipoUnidMultipropriedade_udt
            If Not Me.IsColumnNull("NumUnidFisica_udt") Then _UnidadeDetalheInfo.NumUnidFisica_udt = NumUnidFisica_udt

        End If

        ' Assigning to the function name sets the return value. The info is returned even when
        ' nothing was copied into it.
        GetInfoData = _UnidadeDetalheInfo

    End Function

#End Region

#End Region


    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters


        ''' <summary>
        ''' Each read of a shared property calls CriaADODBAParameter again, so every caller gets its
        ''' own parameter object named after the column with an "@" prefix. Zero is passed as the
        ''' size for fixed-width types such as SmallInt.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_udt", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for Prod_udt, one of the three key columns used by AddNew and Delete.
        ''' </summary>
        Public Shared ReadOnly Property Prod_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_udt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumPer_udt, the third key column, is declared as Int with size zero, like Prod_udt.
        ''' </summary>
        Public Shared ReadOnly Property NumPer_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPer_udt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar with size 100. The size is fixed here, so a change to the column's width has to
        ''' be made in this property as well.
        ''' </summary>
        Public Shared ReadOnly Property ComplEnd_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ComplEnd_udt", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        ''' <summary>
        ''' VarChar with size 80 for the same kind of text column as ComplEnd_udt, but with a
        ''' smaller declared length.
        ''' </summary>
        Public Shared ReadOnly Property ReferEnd_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ReferEnd_udt", System.Data.SqlDbType.VarChar, 80)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt with size zero. The arguments continue on the next line without affecting the
        ''' call.
        ''' </summary>
        Public Shared ReadOnly Property DiasAlugar_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasAlugar_udt", System.Data.SqlDbType.SmallInt,
                                                           0)
            End Get
        End Property

        ''' <summary>
        ''' Passes a UAUADODB.DataTypeEnum value with two trailing numbers, 18 and 6, instead of a
        ''' SqlDbType and a single size. The decimal-valued columns in this class are built that
        ''' way.
        ''' </summary>
        Public Shared ReadOnly Property PorcTaxaAdm_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcTaxaAdm_udt", UAUADODB.DataTypeEnum.adDouble,
                                                           18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble type with 18 and 6 as PorcTaxaAdm_udt.
        ''' </summary>
        Public Shared ReadOnly Property ValCondominio_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCondominio_udt", UAUADODB.DataTypeEnum.adDouble,
                                                           18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for a column that AddNew treats as nullable.
        ''' </summary>
        Public Shared ReadOnly Property CodPesCapta_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesCapta_udt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size zero, the same pattern used for DataCad_udt.
        ''' </summary>
        Public Shared ReadOnly Property DataCapta_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCapta_udt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar limited to 8, the smallest declared text size in this class.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_udt", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' DateTime parameter for DataCad_udt, a column that AddNew copies with no null branch.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_udt", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt for TipoContrato_udt, a narrower integer type than the SmallInt and Int used
        ''' elsewhere in this class.
        ''' </summary>
        Public Shared ReadOnly Property TipoContrato_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoContrato_udt", System.Data.SqlDbType.TinyInt,
                                                           0)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for NumEdf_udt, a nullable column in AddNew.
        ''' </summary>
        Public Shared ReadOnly Property NumEdf_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEdf_udt", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumFin_udt is declared as SmallInt, not Int like NumEdf_udt, so values passed through
        ''' this parameter must fit that smaller type.
        ''' </summary>
        Public Shared ReadOnly Property NumFin_udt() As UAUADODB.Parameter
            Get
                Return _
                    Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumFin_udt", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property


    End Class

End Class
