' Loads the InsumosGeral table into an in-memory row set inherited from SqlClientEntity and moves
' data between its rows and InsumosGeralInfo objects. AddNew either moves to the loaded row with
' the same key or appends a new row, then copies every field into that row, writing a null marked
' on the info object as a column null. GetInfoData does the reverse, reading the current row into
' a new info object, so the view must be positioned before it is called. Insert, Alter and both
' Delete overloads validate first and then call the base class. Delete also removes the matching
' loaded row while keeping the caller's position and filter. The nested Parameters class builds
' named, sized ADODB parameters for three of the columns.
#Region "Imports"

Imports UAUADODB

Imports Talledex.UAU.DAL

#End Region

#Region "_InsumosGeral"

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

#Region "Métodos Públicos"

    ''' <summary>
    ''' Insere um ou atualiza um registro na tabela InsumosGeral
    ''' </summary>
    ''' <param name="objInsumosGeralInfo">Objeto de InsumosGeralInfo com as informações a serem inseridas</param>
    Public Overloads Sub AddNew(ByVal objInsumosGeralInfo As InsumosGeralInfo)

        ' Every public method here wraps its body in Try/Catch and only rethrows. The Catch adds
        ' no handling, so exceptions from validation, the lookup or the base class reach the
        ' caller unchanged.
        Try
            ' Validation comes before any lookup or row change. If ValidaDados throws, the view is
            ' not moved and no row is appended or edited.
            ValidaDados(objInsumosGeralInfo)

            ' RowCount is tested directly as a condition, so a numeric count converts to Boolean.
            ' With 0 loaded rows the condition is False and a row is appended without a lookup.
            ' With 3 rows it is True and the key is searched first.
            If RowCount Then
                ' The lookup positions the view by the key carried in the info object. When a
                ' match exists it becomes the current row, and the assignments below overwrite
                ' that existing record instead of creating a duplicate, so the method acts as an
                ' insert-or-update.
                FindByPrimaryKey(objInsumosGeralInfo)

                ' EOF after the lookup means no loaded row has this key. Only then is a new row
                ' appended. When a row was found, MyBase.AddNew is skipped and the same field copy
                ' edits the found row in place.
                If DefaultView.EOF Then
                    ' Registro não encontrado, inserindo registro
                    MyBase.AddNew()
                End If
            Else
                ' Não existem regitros, então inserindo registro
                MyBase.AddNew()
            End If

            ' From here on, every assignment targets whatever row is current: the matched row or
            ' the newly appended one. Cod_ins is copied without a null check because it is the key
            ' that identifies the row.
            Me.Cod_ins = objInsumosGeralInfo.Cod_ins
            ' Each column below follows the same rule. If the info object marks the column as
            ' null, the row gets a real column null through SetColumnNull and the property is not
            ' read. Otherwise the property value is copied, so a null in the source stays null in
            ' the row.
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Descr_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Descr_ins)
            Else
                Me.Descr_ins = objInsumosGeralInfo.Descr_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Unid_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Unid_ins)
            Else
                Me.Unid_ins = objInsumosGeralInfo.Unid_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Conf_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Conf_ins)
            Else
                Me.Conf_ins = objInsumosGeralInfo.Conf_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.QuemCad_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.QuemCad_ins)
            Else
                Me.QuemCad_ins = objInsumosGeralInfo.QuemCad_ins
            End If
            ' AtInat_ins is copied unconditionally, with no IsColumnNull test. Whatever value the
            ' info object holds is written even if the column is marked null there. GetInfoData
            ' reads it the same way.
            Me.AtInat_ins = objInsumosGeralInfo.AtInat_ins
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Tvenc_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Tvenc_ins)
            Else
                Me.Tvenc_ins = objInsumosGeralInfo.Tvenc_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Compra_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Compra_ins)
            Else
                Me.Compra_ins = objInsumosGeralInfo.Compra_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Antec_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Antec_ins)
            Else
                Me.Antec_ins = objInsumosGeralInfo.Antec_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Util_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Util_ins)
            Else
                Me.Util_ins = objInsumosGeralInfo.Util_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Est_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Est_ins)
            Else
                Me.Est_ins = objInsumosGeralInfo.Est_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.TPagto_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.TPagto_ins)
            Else
                Me.TPagto_ins = objInsumosGeralInfo.TPagto_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Categ_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Categ_ins)
            Else
                Me.Categ_ins = objInsumosGeralInfo.Categ_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.G1G2_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.G1G2_ins)
            Else
                Me.G1G2_ins = objInsumosGeralInfo.G1G2_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Cap_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Cap_ins)
            Else
                Me.Cap_ins = objInsumosGeralInfo.Cap_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Mao_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Mao_ins)
            Else
                Me.Mao_ins = objInsumosGeralInfo.Mao_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Encargo_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Encargo_ins)
            Else
                Me.Encargo_ins = objInsumosGeralInfo.Encargo_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Tcompra_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Tcompra_ins)
            Else
                Me.Tcompra_ins = objInsumosGeralInfo.Tcompra_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.NTVenc_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.NTVenc_ins)
            Else
                Me.NTVenc_ins = objInsumosGeralInfo.NTVenc_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Tipo_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Tipo_ins)
            Else
                Me.Tipo_ins = objInsumosGeralInfo.Tipo_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.NCompra_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.NCompra_ins)
            Else
                Me.NCompra_ins = objInsumosGeralInfo.NCompra_ins
            End If
            ' Date columns such as DtVenc_ins follow the same rule. An unset date marked null
            ' becomes a column null rather than whatever default the property returns.
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.DtVenc_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.DtVenc_ins)
            Else
                Me.DtVenc_ins = objInsumosGeralInfo.DtVenc_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.DataCad_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.DataCad_ins)
            Else
                Me.DataCad_ins = objInsumosGeralInfo.DataCad_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.DataAlt_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.DataAlt_ins)
            Else
                Me.DataAlt_ins = objInsumosGeralInfo.DataAlt_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.UsrAlt_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.UsrAlt_ins)
            Else
                Me.UsrAlt_ins = objInsumosGeralInfo.UsrAlt_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Anexos_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Anexos_ins)
            Else
                Me.Anexos_ins = objInsumosGeralInfo.Anexos_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodTipoNet_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodTipoNet_ins)
            Else
                Me.CodTipoNet_ins = objInsumosGeralInfo.CodTipoNet_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodDeprec_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodDeprec_ins)
            Else
                Me.CodDeprec_ins = objInsumosGeralInfo.CodDeprec_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodGrupo_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodGrupo_Ins)
            Else
                Me.CodGrupo_Ins = objInsumosGeralInfo.CodGrupo_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Patrimonio_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Patrimonio_Ins)
            Else
                Me.Patrimonio_Ins = objInsumosGeralInfo.Patrimonio_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Preco_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Preco_ins)
            Else
                Me.Preco_ins = objInsumosGeralInfo.Preco_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Dtcot_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Dtcot_ins)
            Else
                Me.Dtcot_ins = objInsumosGeralInfo.Dtcot_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.Moeda_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.Moeda_ins)
            Else
                Me.Moeda_ins = objInsumosGeralInfo.Moeda_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.PrecoImProd_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.PrecoImProd_ins)
            Else
                Me.PrecoImProd_ins = objInsumosGeralInfo.PrecoImProd_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.PorServ_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.PorServ_Ins)
            Else
                Me.PorServ_Ins = objInsumosGeralInfo.PorServ_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CapAplic_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CapAplic_Ins)
            Else
                Me.CapAplic_Ins = objInsumosGeralInfo.CapAplic_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.QtdeEstMin_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.QtdeEstMin_Ins)
            Else
                Me.QtdeEstMin_Ins = objInsumosGeralInfo.QtdeEstMin_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.QtdeEstMax_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.QtdeEstMax_Ins)
            Else
                Me.QtdeEstMax_Ins = objInsumosGeralInfo.QtdeEstMax_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodLocArm_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodLocArm_Ins)
            Else
                Me.CodLocArm_Ins = objInsumosGeralInfo.CodLocArm_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.NCM_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.NCM_Ins)
            Else
                Me.NCM_Ins = objInsumosGeralInfo.NCM_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.IndUtilizacaoBem_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.IndUtilizacaoBem_ins)
            Else
                Me.IndUtilizacaoBem_ins = objInsumosGeralInfo.IndUtilizacaoBem_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CapEstorno_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CapEstorno_ins)
            Else
                Me.CapEstorno_ins = objInsumosGeralInfo.CapEstorno_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.ControlaPrecoMeta_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.ControlaPrecoMeta_Ins)
            Else
                Me.ControlaPrecoMeta_Ins = objInsumosGeralInfo.ControlaPrecoMeta_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CapacTrabEquip_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CapacTrabEquip_ins)
            Else
                Me.CapacTrabEquip_ins = objInsumosGeralInfo.CapacTrabEquip_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodMarcPat_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodMarcPat_Ins)
            Else
                Me.CodMarcPat_Ins = objInsumosGeralInfo.CodMarcPat_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.ItemManutPat_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.ItemManutPat_Ins)
            Else
                Me.ItemManutPat_Ins = objInsumosGeralInfo.ItemManutPat_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CodSubGrPat_Ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CodSubGrPat_Ins)
            Else
                Me.CodSubGrPat_Ins = objInsumosGeralInfo.CodSubGrPat_Ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.NumApi_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.NumApi_ins)
            Else
                Me.NumApi_ins = objInsumosGeralInfo.NumApi_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CEST_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CEST_ins)
            Else
                Me.CEST_ins = objInsumosGeralInfo.CEST_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CapTransacaoFin_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CapTransacaoFin_ins)
            Else
                Me.CapTransacaoFin_ins = objInsumosGeralInfo.CapTransacaoFin_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.CategMovFin_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.CategMovFin_ins)
            Else
                Me.CategMovFin_ins = objInsumosGeralInfo.CategMovFin_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.PorcTolEntrega_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.PorcTolEntrega_ins)
            Else
                Me.PorcTolEntrega_ins = objInsumosGeralInfo.PorcTolEntrega_ins
            End If
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.PorcTotPrecoUnit_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.PorcTotPrecoUnit_ins)
            Else
                Me.PorcTotPrecoUnit_ins = objInsumosGeralInfo.PorcTotPrecoUnit_ins
            End If
            ' The column list here and the one in GetInfoData cover the same columns in the same
            ' order. A column added to the table must be added to both, and to ColumnNames, or its
            ' value will not survive a read followed by a write.
            If (objInsumosGeralInfo.IsColumnNull(objInsumosGeralInfo.ColumnNames.PorcTotPrecoUnitReducao_ins)) Then
                MyBase.SetColumnNull(objInsumosGeralInfo.ColumnNames.PorcTotPrecoUnitReducao_ins)
            Else
                Me.PorcTotPrecoUnitReducao_ins = objInsumosGeralInfo.PorcTotPrecoUnitReducao_ins
            End If

        Catch ex As System.Exception
            ' A bare Throw rethrows the caught exception with its original stack trace. Nothing is
            ' rolled back, so a failure partway through the copy leaves the fields written so far
            ' in the current row.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Insere um resgistro na tabela InsumosGeral
    ''' </summary>
    ''' <param name="objInsumosGeralInfo">Objeto de InsumosGeralInfo com as informações a serem inseridas</param>
    Public Overloads Sub Insert(ByVal objInsumosGeralInfo As InsumosGeralInfo)

        Try
            ' Unlike AddNew, Insert does no key lookup and copies no fields into the loaded rows.
            ' The whole info object goes to the base Insert, which decides how a duplicate key is
            ' handled.
            ValidaDados(objInsumosGeralInfo)

            MyBase.Insert(objInsumosGeralInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Altera um resgitro na tabela InsumosGeral
    ''' </summary>
    ''' <param name="objInsumosGeralInfo">Objeto de InsumosGeralInfo com as informações a serem alterada</param>
    Public Overloads Sub Alter(ByVal objInsumosGeralInfo As InsumosGeralInfo)

        Try
            ValidaDados(objInsumosGeralInfo)

            ' Alter likewise hands the validated object to the base class. It does not move the
            ' view or refresh the loaded row, so the in-memory data may not show the change until
            ' it is reloaded.
            MyBase.Alter(objInsumosGeralInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deleta um resgitro na tabela InsumosGeral
    ''' </summary>
    ''' <param name="Cod_ins">Primary Key da tabela InsumosGeral</param>
    Public Overloads Sub Delete(ByVal Cod_ins As String)

        Try
            ' The key is validated before the info object is built. The object overload called
            ' below runs ValidaDELETE again, so on this path the same key is checked twice.
            ValidaDELETE(Cod_ins)

            ' Only Cod_ins is filled in on this object. Any other field that MyBase.Delete reads
            ' keeps its default value.
            Dim objInsumosGeralInfo As New InsumosGeralInfo

            objInsumosGeralInfo.Cod_ins = Cod_ins

            ' This delegates to the object overload, which both runs the base delete and removes
            ' the matching row from the loaded view.
            Delete(objInsumosGeralInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deleta um resgitro na tabela InsumosGeral
    ''' </summary>
    ''' <param name="objInsumosGeralInfo">Objeto de InsumosGeralInfo que sera deletado</param>
    Public Overloads Sub Delete(ByVal objInsumosGeralInfo As InsumosGeralInfo)
        Dim objInsumosGeral As New InsumosGeral

        Try
            ValidaDELETE(objInsumosGeralInfo.Cod_ins)

            ' The base delete runs first. The loaded view is changed only if it returns without
            ' throwing, so a failed delete leaves the in-memory rows as they were.
            MyBase.Delete(objInsumosGeralInfo)

            ' With no loaded rows there is nothing to remove locally, so the lookup, the save of
            ' position and filter, and the restore are all skipped.
            If Not RowCount = 0 Then
                ' FindByPrimaryKey below moves the cursor. Saving the position and filter here,
                ' and restoring them at the end, keeps the caller on the row it was on before. If
                ' the lookup or the view delete throws, the restore is not reached.
                ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the key is used for the lookup. The search then
                ' depends on Cod_ins alone and not on other values the caller's object carries.
                Dim Info As New InsumosGeralInfo

                Info.Cod_ins = objInsumosGeralInfo.Cod_ins

                FindByPrimaryKey(Info)
                ' The row may not be among the loaded rows, for example when a filter excluded it
                ' or it was never fetched. It is removed only when the lookup lands on it, and EOF
                ' means there is nothing to remove.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' After the row is deleted from the view, AcceptChanges commits that removal
                    ' in memory. The loaded data then matches the base delete that already ran,
                    ' without the row lingering as a pending change.
                    Me.AcceptChanges()
                End If

                ' The restore runs on the found and not-found paths alike, so the caller's
                ' position and filter come back even when no local row matched.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Retorna um objeto da classe InsumosGeralInfo com as informações da tabela InsumosGeral
    ''' </summary>
    Public Function GetInfoData() As InsumosGeralInfo
        ' A new, empty info object is created on every call. Calling the method twice gives two
        ' separate objects, and changing the first does not affect the second.
        Dim objInsumosGeralInfo As New InsumosGeralInfo

        ' The condition is false when the view is at BOF or at EOF, where there is no current
        ' row. In that case an empty InsumosGeralInfo is returned with every field at its
        ' default. When the condition holds, the fields are read from the current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInsumosGeralInfo.Cod_ins = Me.Cod_ins
            ' Fields are read from the current row, so the caller must position the view
            ' first, for example with FindByPrimaryKey.
            ' When a column is null, its field in the returned object is never assigned and
            ' keeps its default. A null column comes back as an unset field, not as a converted
            ' value.
            If Not IsColumnNull("Descr_ins") Then
                objInsumosGeralInfo.Descr_ins = Me.Descr_ins
            End If
            If Not IsColumnNull("Unid_ins") Then
                objInsumosGeralInfo.Unid_ins = Me.Unid_ins
            End If
            If Not IsColumnNull("Conf_ins") Then
                objInsumosGeralInfo.Conf_ins = Me.Conf_ins
            End If
            If Not IsColumnNull("QuemCad_ins") Then
                objInsumosGeralInfo.QuemCad_ins = Me.QuemCad_ins
            End If
            ' AtInat_ins is read without a null check, matching AddNew, so it is always assigned
            ' whenever a current row exists.
            objInsumosGeralInfo.AtInat_ins = Me.AtInat_ins
            If Not IsColumnNull("Tvenc_ins") Then
                objInsumosGeralInfo.Tvenc_ins = Me.Tvenc_ins
            End If
            If Not IsColumnNull("Compra_ins") Then
                objInsumosGeralInfo.Compra_ins = Me.Compra_ins
            End If
            If Not IsColumnNull("Antec_ins") Then
                objInsumosGeralInfo.Antec_ins = Me.Antec_ins
            End If
            If Not IsColumnNull("Util_ins") Then
                objInsumosGeralInfo.Util_ins = Me.Util_ins
            End If
            If Not IsColumnNull("Est_ins") Then
                objInsumosGeralInfo.Est_ins = Me.Est_ins
            End If
            If Not IsColumnNull("TPagto_ins") Then
                objInsumosGeralInfo.TPagto_ins = Me.TPagto_ins
            End If
            If Not IsColumnNull("Categ_ins") Then
                objInsumosGeralInfo.Categ_ins = Me.Categ_ins
            End If
            If Not IsColumnNull("G1G2_ins") Then
                objInsumosGeralInfo.G1G2_ins = Me.G1G2_ins
            End If
            If Not IsColumnNull("Cap_ins") Then
                objInsumosGeralInfo.Cap_ins = Me.Cap_ins
            End If
            If Not IsColumnNull("Mao_ins") Then
                objInsumosGeralInfo.Mao_ins = Me.Mao_ins
            End If
            If Not IsColumnNull("Encargo_ins") Then
                objInsumosGeralInfo.Encargo_ins = Me.Encargo_ins
            End If
            If Not IsColumnNull("Tcompra_ins") Then
                objInsumosGeralInfo.Tcompra_ins = Me.Tcompra_ins
            End If
            If Not IsColumnNull("NTVenc_ins") Then
                objInsumosGeralInfo.NTVenc_ins = Me.NTVenc_ins
            End If
            If Not IsColumnNull("Tipo_ins") Then
                objInsumosGeralInfo.Tipo_ins = Me.Tipo_ins
            End If
            If Not IsColumnNull("NCompra_ins") Then
                objInsumosGeralInfo.NCompra_ins = Me.NCompra_ins
            End If
            If Not IsColumnNull("DtVenc_ins") Then
                objInsumosGeralInfo.DtVenc_ins = Me.DtVenc_ins
            End If
            If Not IsColumnNull("DataCad_ins") Then
                objInsumosGeralInfo.DataCad_ins = Me.DataCad_ins
            End If
            If Not IsColumnNull("DataAlt_ins") Then
                objInsumosGeralInfo.DataAlt_ins = Me.DataAlt_ins
            End If
            If Not IsColumnNull("UsrAlt_ins") Then
                objInsumosGeralInfo.UsrAlt_ins = Me.UsrAlt_ins
            End If
            If Not IsColumnNull("Anexos_ins") Then
                objInsumosGeralInfo.Anexos_ins = Me.Anexos_ins
            End If
            If Not IsColumnNull("CodTipoNet_ins") Then
                objInsumosGeralInfo.CodTipoNet_ins = Me.CodTipoNet_ins
            End If
            If Not IsColumnNull("CodDeprec_ins") Then
                objInsumosGeralInfo.CodDeprec_ins = Me.CodDeprec_ins
            End If
            If Not IsColumnNull("CodGrupo_Ins") Then
                objInsumosGeralInfo.CodGrupo_Ins = Me.CodGrupo_Ins
            End If
            If Not IsColumnNull("Patrimonio_Ins") Then
                objInsumosGeralInfo.Patrimonio_Ins = Me.Patrimonio_Ins
            End If
            If Not IsColumnNull("Preco_ins") Then
                objInsumosGeralInfo.Preco_ins = Me.Preco_ins
            End If
            If Not IsColumnNull("Dtcot_ins") Then
                objInsumosGeralInfo.Dtcot_ins = Me.Dtcot_ins
            End If
            If Not IsColumnNull("Moeda_ins") Then
                objInsumosGeralInfo.Moeda_ins = Me.Moeda_ins
            End If
            If Not IsColumnNull("PrecoImProd_ins") Then
                objInsumosGeralInfo.PrecoImProd_ins = Me.PrecoImProd_ins
            End If
            If Not IsColumnNull("PorServ_Ins") Then
                objInsumosGeralInfo.PorServ_Ins = Me.PorServ_Ins
            End If
            If Not IsColumnNull("CapAplic_Ins") Then
                objInsumosGeralInfo.CapAplic_Ins = Me.CapAplic_Ins
            End If
            If Not IsColumnNull("QtdeEstMin_Ins") Then
                objInsumosGeralInfo.QtdeEstMin_Ins = Me.QtdeEstMin_Ins
            End If
            If Not IsColumnNull("QtdeEstMax_Ins") Then
                objInsumosGeralInfo.QtdeEstMax_Ins = Me.QtdeEstMax_Ins
            End If
            If Not IsColumnNull("CodLocArm_Ins") Then
                objInsumosGeralInfo.CodLocArm_Ins = Me.CodLocArm_Ins
            End If
            If Not IsColumnNull("NCM_Ins") Then
                objInsumosGeralInfo.NCM_Ins = Me.NCM_Ins
            End If
            If Not IsColumnNull("IndUtilizacaoBem_ins") Then
                objInsumosGeralInfo.IndUtilizacaoBem_ins = Me.IndUtilizacaoBem_ins
            End If
            If Not IsColumnNull("CapEstorno_ins") Then
                objInsumosGeralInfo.CapEstorno_ins = Me.CapEstorno_ins
            End If
            If Not IsColumnNull("ControlaPrecoMeta_Ins") Then
                objInsumosGeralInfo.ControlaPrecoMeta_Ins = Me.ControlaPrecoMeta_Ins
            End If
            If Not IsColumnNull("CapacTrabEquip_ins") Then
                objInsumosGeralInfo.CapacTrabEquip_ins = Me.CapacTrabEquip_ins
            End If
            If Not IsColumnNull("CodMarcPat_Ins") Then
                objInsumosGeralInfo.CodMarcPat_Ins = Me.CodMarcPat_Ins
            End If
            If Not IsColumnNull("ItemManutPat_Ins") Then
                objInsumosGeralInfo.ItemManutPat_Ins = Me.ItemManutPat_Ins
            End If
            If Not IsColumnNull("CodSubGrPat_Ins") Then
                objInsumosGeralInfo.CodSubGrPat_Ins = Me.CodSubGrPat_Ins
            End If
            If Not IsColumnNull("NumApi_ins") Then
                objInsumosGeralInfo.NumApi_ins = Me.NumApi_ins
            End If
            If Not IsColumnNull("CEST_ins") Then
                objInsumosGeralInfo.CEST_ins = Me.CEST_ins
            End If
            If Not IsColumnNull("CapTransacaoFin_ins") Then
                objInsumosGeralInfo.CapTransacaoFin_ins = Me.CapTransacaoFin_ins
            End If
            If Not IsColumnNull("CategMovFin_ins") Then
                objInsumosGeralInfo.CategMovFin_ins = Me.CategMovFin_ins
            End If
            If Not IsColumnNull("PorcTolEntrega_ins") Then
                objInsumosGeralInfo.PorcTolEntrega_ins = Me.PorcTolEntrega_ins
            End If
            If Not IsColumnNull("PorcTotPrecoUnit_ins") Then
                objInsumosGeralInfo.PorcTotPrecoUnit_ins = Me.PorcTotPrecoUnit_ins
            End If
            If Not IsColumnNull("PorcTotPrecoUnitReducao_ins") Then
                objInsumosGeralInfo.PorcTotPrecoUnitReducao_ins = Me.PorcTotPrecoUnitReducao_ins
            End If
        End If

        ' The returned object holds copies of the row's values. Editing its properties does not
        ' change the current row; the values go back only when the object is passed to AddNew,
        ' Insert or Alter.
        Return objInsumosGeralInfo
    End Function

#End Region

#Region "Parameters"

    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters
        ''' <summary>
        ''' Each shared property builds a new parameter object on every access, so two reads never
        ''' share an instance. Setting a value on one does not affect another command that uses the
        ''' same property.
        ''' </summary>
        Public Shared ReadOnly Property Cod_ins() As Parameter
            Get
                ' The name must match the placeholder in the SQL text. The VarChar size of 10
                ' matches the key's column width, so keys used with this parameter should fit
                ' within 10 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_ins", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_ins() As Parameter
            Get
                ' The description parameter is sized at 255 characters. It should stay in step
                ' with the column width if the table changes.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ins", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Unid_ins() As Parameter
            Get
                ' The unit parameter is limited to 5 characters, matching the short unit codes
                ' stored in Unid_ins.
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_ins", SqlDbType.VarChar, 5)
            End Get
        End Property
    End Class

#End Region

End Class

#End Region
