' Copies data between a PropostaParcelaRecebidaInfo object and the current row of this entity's
' recordset, and wraps the base Insert, Alter and Delete calls with validation. AddNew either
' reuses a row found by key or appends one, then writes the info's fields into it; GetInfoData
' reads the current row back into a fresh info object. Deleting by number builds an info object
' holding only Num_ppr and passes it to the info overload. That overload deletes through the base
' class and then, if rows are loaded, removes the matching local row while saving and restoring
' the view's position and filter. The nested Parameters class exposes shared properties that each
' call CriaADODBAParameter with a column's parameter name, type and size.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits UAU.DAL.SqlClientEntity

#Region "Métodos UP"
    ''' <summary>
    ''' Writes an info object into the recordset. When rows are already loaded, a row with the same
    ''' key is reused and overwritten in place, and a new row is appended only if the lookup finds
    ''' nothing. When no rows are loaded, a row is always appended. Num_ppr is not among the fields
    ''' copied here, so the row keeps whatever key it already had, or the value MyBase.AddNew leaves
    ''' in a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo)
        Try
            ' Validation runs first, so if ValidaDados throws, no row has been appended or
            ' repositioned yet.
            ValidaDados(objPropostaParcelaRecebidaInfo)
            ' Primeiramente tenta pesquisar se existe o registro (master-detail) ou se é um cliente da base então deve existir
            If RowCount <> 0 Then
                ' The lookup moves the current row, and every assignment below writes to whichever
                ' row is current afterwards. This is why the lookup must come before the copying.
                FindByPrimaryKey(objPropostaParcelaRecebidaInfo)
                ' EOF after the lookup means no row matched. A row is then appended so the values
                ' land in a new record and do not overwrite the row the cursor stopped on.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset the key lookup is skipped and a new row is always
                ' appended.
                MyBase.AddNew()
            End If
            ' These five fields are copied without a null test, so the row always receives the
            ' info's property value for them.
            User_ppr = objPropostaParcelaRecebidaInfo.User_ppr
            NumParcGer_ppr = objPropostaParcelaRecebidaInfo.NumParcGer_ppr
            Tipo_ppr = objPropostaParcelaRecebidaInfo.Tipo_ppr
            NumParc_ppr = objPropostaParcelaRecebidaInfo.NumParc_ppr
            NumProp_ppr = objPropostaParcelaRecebidaInfo.NumProp_ppr
            ' Each nullable column follows the same pattern. IsColumnNull on the info decides
            ' whether the row column is set to database null through SetColumnNull, or gets the
            ' typed property value. A null in the info therefore stays null in the row instead of
            ' becoming the property's default, such as zero or an empty date.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumReceb_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumReceb_ppr)
            Else
                NumReceb_ppr = objPropostaParcelaRecebidaInfo.NumReceb_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Data_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Data_ppr)
            Else
                Data_ppr = objPropostaParcelaRecebidaInfo.Data_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.PorcentVl_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.PorcentVl_ppr)
            Else
                PorcentVl_ppr = objPropostaParcelaRecebidaInfo.PorcentVl_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Valor_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Valor_ppr)
            Else
                Valor_ppr = objPropostaParcelaRecebidaInfo.Valor_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ValorConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ValorConf_ppr)
            Else
                ValorConf_ppr = objPropostaParcelaRecebidaInfo.ValorConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlCorrecao_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlCorrecao_ppr)
            Else
                VlCorrecao_ppr = objPropostaParcelaRecebidaInfo.VlCorrecao_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlCorrecaoConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlCorrecaoConf_ppr)
            Else
                VlCorrecaoConf_ppr = objPropostaParcelaRecebidaInfo.VlCorrecaoConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlMulta_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlMulta_ppr)
            Else
                VlMulta_ppr = objPropostaParcelaRecebidaInfo.VlMulta_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlMultaConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlMultaConf_ppr)
            Else
                VlMultaConf_ppr = objPropostaParcelaRecebidaInfo.VlMultaConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosParc_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosParc_ppr)
            Else
                VlJurosParc_ppr = objPropostaParcelaRecebidaInfo.VlJurosParc_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosParcConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosParcConf_ppr)
            Else
                VlJurosParcConf_ppr = objPropostaParcelaRecebidaInfo.VlJurosParcConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJuros_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJuros_ppr)
            Else
                VlJuros_ppr = objPropostaParcelaRecebidaInfo.VlJuros_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlJurosConf_ppr)
            Else
                VlJurosConf_ppr = objPropostaParcelaRecebidaInfo.VlJurosConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlDesconto_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlDesconto_ppr)
            Else
                VlDesconto_ppr = objPropostaParcelaRecebidaInfo.VlDesconto_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlDescontoConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlDescontoConf_ppr)
            Else
                VlDescontoConf_ppr = objPropostaParcelaRecebidaInfo.VlDescontoConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlAcresConf_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlAcresConf_ppr)
            Else
                VlAcresConf_ppr = objPropostaParcelaRecebidaInfo.VlAcresConf_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlAcres_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.VlAcres_ppr)
            Else
                VlAcres_ppr = objPropostaParcelaRecebidaInfo.VlAcres_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Status_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Status_ppr)
            Else
                Status_ppr = objPropostaParcelaRecebidaInfo.Status_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.UserDesc_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.UserDesc_ppr)
            Else
                UserDesc_ppr = objPropostaParcelaRecebidaInfo.UserDesc_ppr
            End If
            ' EParte_ppr has no null test, unlike its neighbours, so the info's property value is
            ' always written.
            EParte_ppr = objPropostaParcelaRecebidaInfo.EParte_ppr
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Cap_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Cap_ppr)
            Else
                Cap_ppr = objPropostaParcelaRecebidaInfo.Cap_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ValorResiduo_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ValorResiduo_ppr)
            Else
                ValorResiduo_ppr = objPropostaParcelaRecebidaInfo.ValorResiduo_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.DtCalReaj_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.DtCalReaj_ppr)
            Else
                DtCalReaj_ppr = objPropostaParcelaRecebidaInfo.DtCalReaj_ppr
            End If
            ' This run of correction and capitalisation fields, through CapDesconto_ppr, is copied
            ' unconditionally, so a null in the info cannot reach these columns as database null.
            VlrDescAdiant_ppr = objPropostaParcelaRecebidaInfo.VlrDescAdiant_ppr
            VlCorrecaoAtrConf_ppr = objPropostaParcelaRecebidaInfo.VlCorrecaoAtrConf_ppr
            VlCorrecaoAtr_ppr = objPropostaParcelaRecebidaInfo.VlCorrecaoAtr_ppr
            CapCorrecaoAtr_ppr = objPropostaParcelaRecebidaInfo.CapCorrecaoAtr_ppr
            CapJuros_ppr = objPropostaParcelaRecebidaInfo.CapJuros_ppr
            CapCorrecao_ppr = objPropostaParcelaRecebidaInfo.CapCorrecao_ppr
            CapMulta_ppr = objPropostaParcelaRecebidaInfo.CapMulta_ppr
            CapJurosAtr_ppr = objPropostaParcelaRecebidaInfo.CapJurosAtr_ppr
            CapAcrescimo_ppr = objPropostaParcelaRecebidaInfo.CapAcrescimo_ppr
            CapDesconto_ppr = objPropostaParcelaRecebidaInfo.CapDesconto_ppr
            ' Anexos_ppr is nullable and goes through the IsColumnNull/SetColumnNull pair, while
            ' the fields around it do not.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Anexos_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.Anexos_ppr)
            Else
                Anexos_ppr = objPropostaParcelaRecebidaInfo.Anexos_ppr
            End If
            ' These embedded interest and correction values are written directly with no null
            ' handling.
            CapDescontoAntec_ppr = objPropostaParcelaRecebidaInfo.CapDescontoAntec_ppr
            VlJurosParcEmb_ppr = objPropostaParcelaRecebidaInfo.VlJurosParcEmb_ppr
            VlJurosParcEmbConf_ppr = objPropostaParcelaRecebidaInfo.VlJurosParcEmbConf_ppr
            VlCorrecaoEmb_ppr = objPropostaParcelaRecebidaInfo.VlCorrecaoEmb_ppr
            VlCorrecaoEmbConf_ppr = objPropostaParcelaRecebidaInfo.VlCorrecaoEmbConf_ppr
            ' CapTaxaBol_ppr can be set to null, but the two fee values after it are always copied
            ' as plain values.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.CapTaxaBol_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.CapTaxaBol_ppr)
            Else
                CapTaxaBol_ppr = objPropostaParcelaRecebidaInfo.CapTaxaBol_ppr
            End If
            VlTaxaBol_ppr = objPropostaParcelaRecebidaInfo.VlTaxaBol_ppr
            VlTaxaBolConf_ppr = objPropostaParcelaRecebidaInfo.VlTaxaBolConf_ppr
            ' The cost and tax discount fields, DataCad_ppr and CapRepasse_ppr are copied without
            ' a null test.
            ValDescontoCusta_ppr = objPropostaParcelaRecebidaInfo.ValDescontoCusta_ppr
            ValDescontoCustaConf_ppr = objPropostaParcelaRecebidaInfo.ValDescontoCustaConf_ppr
            CapDescontoCusta_ppr = objPropostaParcelaRecebidaInfo.CapDescontoCusta_ppr
            ValDescontoImposto_ppr = objPropostaParcelaRecebidaInfo.ValDescontoImposto_ppr
            ValDescontoImpostoConf_ppr = objPropostaParcelaRecebidaInfo.ValDescontoImpostoConf_ppr
            DataCad_ppr = objPropostaParcelaRecebidaInfo.DataCad_ppr
            CapRepasse_ppr = objPropostaParcelaRecebidaInfo.CapRepasse_ppr
            ' The bank number, bank account and insurance type can each be null independently.
            ' Each one is set to database null or copied on its own.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumeroBanco_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumeroBanco_ppr)
            Else
                NumeroBanco_ppr = objPropostaParcelaRecebidaInfo.NumeroBanco_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ContaBanco_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.ContaBanco_ppr)
            Else
                ContaBanco_ppr = objPropostaParcelaRecebidaInfo.ContaBanco_ppr
            End If
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.TipoSeguro_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.TipoSeguro_ppr)
            Else
                TipoSeguro_ppr = objPropostaParcelaRecebidaInfo.TipoSeguro_ppr
            End If
            ' The Price-table principal and interest values and the pro-rata flag are written
            ' directly.
            ValorPrincipalPrice_ppr = objPropostaParcelaRecebidaInfo.ValorPrincipalPrice_ppr
            ValorJurosPrice_ppr = objPropostaParcelaRecebidaInfo.ValorJurosPrice_ppr
            CobrarJurosProRataPrimeiroMes_ppr = objPropostaParcelaRecebidaInfo.CobrarJurosProRataPrimeiroMes_ppr
            ' CapDescontoCondicional_ppr is nullable, while the two conditional discount values
            ' after it are always copied.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.CapDescontoCondicional_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.CapDescontoCondicional_ppr)
            Else
                CapDescontoCondicional_ppr = objPropostaParcelaRecebidaInfo.CapDescontoCondicional_ppr
            End If
            ValDescontoCondicional_ppr = objPropostaParcelaRecebidaInfo.ValDescontoCondicional_ppr
            ValDescontoCondicionalConf_ppr = objPropostaParcelaRecebidaInfo.ValDescontoCondicionalConf_ppr
            ' NumMdrPreferencial_ppr is the last nullable column. It is written only when the info
            ' holds a value for it.
            If (objPropostaParcelaRecebidaInfo.IsColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumMdrPreferencial_ppr)) Then
                SetColumnNull(objPropostaParcelaRecebidaInfo.ColumnNames.NumMdrPreferencial_ppr)
            Else
                NumMdrPreferencial_ppr = objPropostaParcelaRecebidaInfo.NumMdrPreferencial_ppr
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, hands it to the base Insert, and returns the info's Num_ppr afterwards.
    ''' The returned key comes from the info object after the base call, not from this entity's
    ''' current row. CInt raises OverflowException when Num_ppr exceeds the Integer range. For
    ''' example, 3,000,000,000 fails, while 2,147,483,647 is returned as is.
    ''' </summary>
    Public Function Insert(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo) As Integer
        Try
            ValidaDados(objPropostaParcelaRecebidaInfo)
            ' The whole info object is passed to the base class, which decides which of its fields
            ' reach the database.
            MyBase.Insert(objPropostaParcelaRecebidaInfo)
            ' This runs only if ValidaDados and MyBase.Insert both complete. An exception from
            ' either skips the return and is rethrown below.
            Return CInt(objPropostaParcelaRecebidaInfo.Num_ppr)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the info and passes it whole to the base Alter. Unlike AddNew, no field is copied
    ''' into the local row here, so the loaded recordset is only touched if the base class touches
    ''' it.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo)
        Try
            ValidaDados(objPropostaParcelaRecebidaInfo)
            MyBase.Alter(objPropostaParcelaRecebidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone. ValidaDELETE runs on the number first, so a rejected number stops
    ''' before any info object is built.
    ''' </summary>
    Public Sub Delete(ByVal Num_ppr As Long)
        Try
            ValidaDELETE(Num_ppr)
            ' Only Num_ppr is set on the new info object; every other field stays at its default.
            ' The delete path below therefore depends on the key and nothing else.
            Dim varPropostaParcelaRecebidaInfo As New PropostaParcelaRecebidaInfo
            varPropostaParcelaRecebidaInfo.Num_ppr = Num_ppr
            ' This resolves to the info overload, which calls ValidaDELETE again with the same
            ' number before deleting.
            Delete(varPropostaParcelaRecebidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record through the base class. If rows are loaded locally, it also removes the
    ''' matching row from the view so the loaded data no longer contains it.
    ''' </summary>
    Public Sub Delete(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo)
        Dim PropostaParcelaRecebidaBus As New PropostaParcelaRecebida
        Try
            ' Validation uses only Num_ppr, so the other fields of the info do not affect whether
            ' the delete is allowed.
            ValidaDELETE(objPropostaParcelaRecebidaInfo.Num_ppr)
            ' The base delete runs before the local clean-up. If it throws, the local view is left
            ' untouched.
            MyBase.Delete(objPropostaParcelaRecebidaInfo)
            ' With no rows loaded there is nothing to remove locally, and the position and filter
            ' are not saved or restored.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the cursor and may change the view. The current
                ' position and filter are saved first so they can be put back after the local
                ' removal.
                ArmazenarPosicaoEFiltro()
                ' A fresh info object with only Num_ppr set is used for the lookup, so the search
                ' depends on the key alone and not on other values the caller passed.
                Dim varPropostaParcelaRecebidaInfo As New PropostaParcelaRecebidaInfo
                varPropostaParcelaRecebidaInfo.Num_ppr = objPropostaParcelaRecebidaInfo.Num_ppr
                FindByPrimaryKey(varPropostaParcelaRecebidaInfo)
                ' Not EOF means the deleted record is present locally. Only then is the current
                ' row removed from the view.
                If Not DefaultView.EOF Then
                    DefaultView.Delete()
                    ' AcceptChanges follows the view delete so the local removal is accepted
                    ' rather than left pending.
                    AcceptChanges()
                End If
                ' Position and filter are restored whether or not a local row was found. This call
                ' is not in a Finally block, so an exception raised after ArmazenarPosicaoEFiltro
                ' skips the restore.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new info object from the recordset's current row. The caller always gets a new
    ''' object and never a reference to the row itself.
    ''' </summary>
    Public Function GetInfoData() As PropostaParcelaRecebidaInfo
        Dim objPropostaParcelaRecebidaInfo As New PropostaParcelaRecebidaInfo
        ' The block is skipped when EOF or BOF is true, which ADO reports when there is no current
        ' row. The caller then gets an info object with every field at its default. Otherwise it
        ' copies the current row.
        If (Not DefaultView.EOF AndAlso Not DefaultView.BOF) Then
            ' Key and required columns are copied directly. Each nullable column is read only when
            ' IsColumnNull reports a value, so a null column leaves that info property at its
            ' default instead of reading a null through the typed property.
            objPropostaParcelaRecebidaInfo.Num_ppr = Num_ppr
            objPropostaParcelaRecebidaInfo.User_ppr = User_ppr
            objPropostaParcelaRecebidaInfo.NumParcGer_ppr = NumParcGer_ppr
            objPropostaParcelaRecebidaInfo.Tipo_ppr = Tipo_ppr
            objPropostaParcelaRecebidaInfo.NumParc_ppr = NumParc_ppr
            objPropostaParcelaRecebidaInfo.NumProp_ppr = NumProp_ppr
            ' IsColumnNull is called with the column name as a string. Each literal must match the
            ' column name exactly, or the null test checks the wrong column or fails.
            If Not IsColumnNull("NumReceb_ppr") Then
                objPropostaParcelaRecebidaInfo.NumReceb_ppr = NumReceb_ppr
            End If
            If Not IsColumnNull("Data_ppr") Then
                objPropostaParcelaRecebidaInfo.Data_ppr = Data_ppr
            End If
            If Not IsColumnNull("PorcentVl_ppr") Then
                objPropostaParcelaRecebidaInfo.PorcentVl_ppr = PorcentVl_ppr
            End If
            If Not IsColumnNull("Valor_ppr") Then
                objPropostaParcelaRecebidaInfo.Valor_ppr = Valor_ppr
            End If
            If Not IsColumnNull("ValorConf_ppr") Then
                objPropostaParcelaRecebidaInfo.ValorConf_ppr = ValorConf_ppr
            End If
            If Not IsColumnNull("VlCorrecao_ppr") Then
                objPropostaParcelaRecebidaInfo.VlCorrecao_ppr = VlCorrecao_ppr
            End If
            If Not IsColumnNull("VlCorrecaoConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlCorrecaoConf_ppr = VlCorrecaoConf_ppr
            End If
            If Not IsColumnNull("VlMulta_ppr") Then
                objPropostaParcelaRecebidaInfo.VlMulta_ppr = VlMulta_ppr
            End If
            If Not IsColumnNull("VlMultaConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlMultaConf_ppr = VlMultaConf_ppr
            End If
            If Not IsColumnNull("VlJurosParc_ppr") Then
                objPropostaParcelaRecebidaInfo.VlJurosParc_ppr = VlJurosParc_ppr
            End If
            If Not IsColumnNull("VlJurosParcConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlJurosParcConf_ppr = VlJurosParcConf_ppr
            End If
            If Not IsColumnNull("VlJuros_ppr") Then
                objPropostaParcelaRecebidaInfo.VlJuros_ppr = VlJuros_ppr
            End If
            If Not IsColumnNull("VlJurosConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlJurosConf_ppr = VlJurosConf_ppr
            End If
            If Not IsColumnNull("VlDesconto_ppr") Then
                objPropostaParcelaRecebidaInfo.VlDesconto_ppr = VlDesconto_ppr
            End If
            If Not IsColumnNull("VlDescontoConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlDescontoConf_ppr = VlDescontoConf_ppr
            End If
            If Not IsColumnNull("VlAcresConf_ppr") Then
                objPropostaParcelaRecebidaInfo.VlAcresConf_ppr = VlAcresConf_ppr
            End If
            If Not IsColumnNull("VlAcres_ppr") Then
                objPropostaParcelaRecebidaInfo.VlAcres_ppr = VlAcres_ppr
            End If
            If Not IsColumnNull("Status_ppr") Then
                objPropostaParcelaRecebidaInfo.Status_ppr = Status_ppr
            End If
            If Not IsColumnNull("UserDesc_ppr") Then
                objPropostaParcelaRecebidaInfo.UserDesc_ppr = UserDesc_ppr
            End If
            ' EParte_ppr is read without a null test, as in AddNew, so a null in this column
            ' reaches the info through the typed property.
            objPropostaParcelaRecebidaInfo.EParte_ppr = EParte_ppr
            If Not IsColumnNull("Cap_ppr") Then
                objPropostaParcelaRecebidaInfo.Cap_ppr = Cap_ppr
            End If
            If Not IsColumnNull("ValorResiduo_ppr") Then
                objPropostaParcelaRecebidaInfo.ValorResiduo_ppr = ValorResiduo_ppr
            End If
            If Not IsColumnNull("DtCalReaj_ppr") Then
                objPropostaParcelaRecebidaInfo.DtCalReaj_ppr = DtCalReaj_ppr
            End If
            ' The same unconditional columns that AddNew writes without null handling are read
            ' back here without a null test, so both directions treat the same set of columns as
            ' non-null.
            objPropostaParcelaRecebidaInfo.VlrDescAdiant_ppr = VlrDescAdiant_ppr
            objPropostaParcelaRecebidaInfo.VlCorrecaoAtrConf_ppr = VlCorrecaoAtrConf_ppr
            objPropostaParcelaRecebidaInfo.VlCorrecaoAtr_ppr = VlCorrecaoAtr_ppr
            objPropostaParcelaRecebidaInfo.CapCorrecaoAtr_ppr = CapCorrecaoAtr_ppr
            objPropostaParcelaRecebidaInfo.CapJuros_ppr = CapJuros_ppr
            objPropostaParcelaRecebidaInfo.CapCorrecao_ppr = CapCorrecao_ppr
            objPropostaParcelaRecebidaInfo.CapMulta_ppr = CapMulta_ppr
            objPropostaParcelaRecebidaInfo.CapJurosAtr_ppr = CapJurosAtr_ppr
            objPropostaParcelaRecebidaInfo.CapAcrescimo_ppr = CapAcrescimo_ppr
            objPropostaParcelaRecebidaInfo.CapDesconto_ppr = CapDesconto_ppr
            ' Anexos_ppr is copied only when it holds a value, matching its nullable handling in
            ' AddNew.
            If Not IsColumnNull("Anexos_ppr") Then
                objPropostaParcelaRecebidaInfo.Anexos_ppr = Anexos_ppr
            End If
            objPropostaParcelaRecebidaInfo.CapDescontoAntec_ppr = CapDescontoAntec_ppr
            objPropostaParcelaRecebidaInfo.VlJurosParcEmb_ppr = VlJurosParcEmb_ppr
            objPropostaParcelaRecebidaInfo.VlJurosParcEmbConf_ppr = VlJurosParcEmbConf_ppr
            objPropostaParcelaRecebidaInfo.VlCorrecaoEmb_ppr = VlCorrecaoEmb_ppr
            objPropostaParcelaRecebidaInfo.VlCorrecaoEmbConf_ppr = VlCorrecaoEmbConf_ppr
            ' CapTaxaBol_ppr is guarded, while the fee and discount columns after it are copied
            ' directly.
            If Not IsColumnNull("CapTaxaBol_ppr") Then
                objPropostaParcelaRecebidaInfo.CapTaxaBol_ppr = CapTaxaBol_ppr
            End If
            objPropostaParcelaRecebidaInfo.VlTaxaBol_ppr = VlTaxaBol_ppr
            objPropostaParcelaRecebidaInfo.VlTaxaBolConf_ppr = VlTaxaBolConf_ppr
            objPropostaParcelaRecebidaInfo.ValDescontoCusta_ppr = ValDescontoCusta_ppr
            objPropostaParcelaRecebidaInfo.ValDescontoCustaConf_ppr = ValDescontoCustaConf_ppr
            objPropostaParcelaRecebidaInfo.CapDescontoCusta_ppr = CapDescontoCusta_ppr
            objPropostaParcelaRecebidaInfo.ValDescontoImposto_ppr = ValDescontoImposto_ppr
            objPropostaParcelaRecebidaInfo.ValDescontoImpostoConf_ppr = ValDescontoImpostoConf_ppr
            objPropostaParcelaRecebidaInfo.DataCad_ppr = DataCad_ppr
            objPropostaParcelaRecebidaInfo.CapRepasse_ppr = CapRepasse_ppr
            ' The bank number, bank account and insurance type are each tested separately, so any
            ' combination of them can be null in the result.
            If Not IsColumnNull("NumeroBanco_ppr") Then
                objPropostaParcelaRecebidaInfo.NumeroBanco_ppr = NumeroBanco_ppr
            End If
            If Not IsColumnNull("ContaBanco_ppr") Then
                objPropostaParcelaRecebidaInfo.ContaBanco_ppr = ContaBanco_ppr
            End If
            If Not IsColumnNull("TipoSeguro_ppr") Then
                objPropostaParcelaRecebidaInfo.TipoSeguro_ppr = TipoSeguro_ppr
            End If
            ' The Price-table values and the pro-rata flag are copied directly, as AddNew writes
            ' them.
            objPropostaParcelaRecebidaInfo.ValorPrincipalPrice_ppr = ValorPrincipalPrice_ppr
            objPropostaParcelaRecebidaInfo.ValorJurosPrice_ppr = ValorJurosPrice_ppr
            objPropostaParcelaRecebidaInfo.CobrarJurosProRataPrimeiroMes_ppr = CobrarJurosProRataPrimeiroMes_ppr
            If Not IsColumnNull("CapDescontoCondicional_ppr") Then
                objPropostaParcelaRecebidaInfo.CapDescontoCondicional_ppr = CapDescontoCondicional_ppr
            End If
            objPropostaParcelaRecebidaInfo.ValDescontoCondicional_ppr = ValDescontoCondicional_ppr
            objPropostaParcelaRecebidaInfo.ValDescontoCondicionalConf_ppr = ValDescontoCondicionalConf_ppr
            ' NumMdrPreferencial_ppr is the last guarded column. If it is null, the info property
            ' keeps its default.
            If Not IsColumnNull("NumMdrPreferencial_ppr") Then
                objPropostaParcelaRecebidaInfo.NumMdrPreferencial_ppr = NumMdrPreferencial_ppr
            End If
        End If
        ' Outside a current row the object is returned with every field at its default, including
        ' Num_ppr. Callers must check for a current row themselves if they need to tell this apart
        ' from a real record.
        Return objPropostaParcelaRecebidaInfo
    End Function

#End Region

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property get calls CriaADODBAParameter again, with the parameter name, its SQL type
        ''' and a size. Size 0 is passed for fixed-width types such as BigInt, Int and DateTime.
        ''' </summary>
        Public Shared ReadOnly Property Num_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ppr", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property User_ppr() As UAUADODB.Parameter
            Get
                ' The VarChar parameters pass their width as the size: 8 for User_ppr here and 3
                ' for Tipo_ppr below.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@User_ppr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcGer_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_ppr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_ppr", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_ppr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProp_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProp_ppr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumReceb_ppr() As UAUADODB.Parameter
            Get
                ' Unlike the SqlDbType parameters, this one passes ADO's DataTypeEnum.adDouble and
                ' an extra Short argument. CShort ensures that the overload taking a Short is the
                ' one chosen.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReceb_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property Data_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_ppr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentVl_ppr() As UAUADODB.Parameter
            Get
                ' PorcentVl_ppr uses the same adDouble form but passes 15 as the Short argument,
                ' where the monetary parameters around it pass 6.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentVl_ppr", DataTypeEnum.adDouble, 18, CShort(15))
            End Get
        End Property

        Public Shared ReadOnly Property Valor_ppr() As UAUADODB.Parameter
            Get
                ' The value, corrected value and fine parameters all share the adDouble form with
                ' 18 and 6, so changing one column's definition means changing its own property
                ' here.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValorConf_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorConf_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecao_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecao_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoConf_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoConf_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        ''' <summary>
        ''' VlMulta_ppr is the last parameter defined in this part of the class.
        ''' </summary>
        Public Shared ReadOnly Property VlMulta_ppr() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlMulta_ppr", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

    End Class
#End Region

End Class
