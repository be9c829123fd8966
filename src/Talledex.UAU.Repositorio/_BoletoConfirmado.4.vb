' Moves slip data between a BoletoConfirmadoInfo object and the entity's loaded rows, and passes
' writes on to the base class. AddNew, Insert and Alter each call ValidaDados first. AddNew then
' copies the info into a loaded row with the same key or into a new row, while Insert and Alter
' hand the info to the base class. Delete works on the three-part key: it runs the base delete,
' then removes the matching row from the loaded set and saves and restores the cursor position and
' filter around that lookup. GetInfoData goes the other way and reads the current row into a new
' info. The nested Parameters class supplies the ADO parameters that this class's command builders
' append.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _BoletoConfirmado
    Inherits SqlClientEntity

#Region "AddNew"
    ''' <summary>
    ''' Copies every field of the info into the loaded set, reusing the row that already has this
    ''' key or adding a new one. ValidaDados runs before any row is touched, so if it throws, the
    ''' set is left unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo)
        Try
            ' ValidaDados checks only DataGera_Bol. An info whose DataGera_Bol equals the
            ' midnight-only value raises ExceptionValoresInvalidos with "DataGera_Bol," as the
            ' field list, before any lookup or row change.
            ValidaDados(objBoletoConfirmadoInfo)
            ' If rows are already loaded, the key is looked up first so an existing row is
            ' overwritten instead of duplicated. With an empty set there is nothing to find, so a
            ' new row is always added.
            If Not Me.RowCount = 0 Then
                ' Whichever row is current after this lookup, found or newly added, is the one
                ' every assignment below writes to.
                Me.FindByPrimaryKey(objBoletoConfirmadoInfo)
                ' EOF after the lookup means no loaded row has this key. When the key is found,
                ' the assignments below overwrite that row in place.
                If Me.DefaultView.EOF Then Me.AddNew()
            Else
                ' With no argument this resolves to the parameterless AddNew overload and does not
                ' recurse into this one. The row it adds becomes the target of the assignments
                ' that follow.
                Me.AddNew()
            End If
            ' Num_Bol is not assigned here, so the row keeps whatever value it already holds.
            Me.SeuNum_Bol = objBoletoConfirmadoInfo.SeuNum_Bol
            ' On a new row these two writes set two of the three key columns. Num_Bol is the
            ' identity column named by GetIdentityField, and GetInsertCommand leaves it out of the
            ' insert column list.
            Me.Banco_Bol = objBoletoConfirmadoInfo.Banco_Bol
            ' For each nullable column, an empty field in the info becomes a null column rather
            ' than the property's default value, so empty stays empty in the row.
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumDoc_Bol) Then
                ' The column name comes from the info's ColumnNames, so it has to be the same text
                ' the entity uses for this column.
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumDoc_Bol)
            Else
                Me.NumDoc_Bol = objBoletoConfirmadoInfo.NumDoc_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Aceite_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Aceite_Bol)
            Else
                Me.Aceite_Bol = objBoletoConfirmadoInfo.Aceite_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Especie_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Especie_Bol)
            Else
                Me.Especie_Bol = objBoletoConfirmadoInfo.Especie_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Carteira_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Carteira_Bol)
            Else
                Me.Carteira_Bol = objBoletoConfirmadoInfo.Carteira_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.EspecieDoc_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.EspecieDoc_Bol)
            Else
                Me.EspecieDoc_Bol = objBoletoConfirmadoInfo.EspecieDoc_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.AgCodCed_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.AgCodCed_Bol)
            Else
                Me.AgCodCed_Bol = objBoletoConfirmadoInfo.AgCodCed_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.NossoNum_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.NossoNum_Bol)
            Else
                Me.NossoNum_Bol = objBoletoConfirmadoInfo.NossoNum_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDesconto_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDesconto_Bol)
            Else
                Me.ValDesconto_Bol = objBoletoConfirmadoInfo.ValDesconto_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDeducao_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDeducao_Bol)
            Else
                Me.ValDeducao_Bol = objBoletoConfirmadoInfo.ValDeducao_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValMoraMulta_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValMoraMulta_Bol)
            Else
                Me.ValMoraMulta_Bol = objBoletoConfirmadoInfo.ValMoraMulta_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValAcrescimo_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValAcrescimo_Bol)
            Else
                Me.ValAcrescimo_Bol = objBoletoConfirmadoInfo.ValAcrescimo_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValCobrado_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValCobrado_Bol)
            Else
                Me.ValCobrado_Bol = objBoletoConfirmadoInfo.ValCobrado_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDoc_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDoc_Bol)
            Else
                Me.ValDoc_Bol = objBoletoConfirmadoInfo.ValDoc_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataCorrecao_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataCorrecao_Bol)
            Else
                Me.DataCorrecao_Bol = objBoletoConfirmadoInfo.DataCorrecao_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.UsoBanco_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.UsoBanco_Bol)
            Else
                Me.UsoBanco_Bol = objBoletoConfirmadoInfo.UsoBanco_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ClienteVen_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ClienteVen_Bol)
            Else
                Me.ClienteVen_Bol = objBoletoConfirmadoInfo.ClienteVen_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Empresa_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Empresa_Bol)
            Else
                Me.Empresa_Bol = objBoletoConfirmadoInfo.Empresa_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ContaBanco_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ContaBanco_Bol)
            Else
                Me.ContaBanco_Bol = objBoletoConfirmadoInfo.ContaBanco_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.BoletoParcial_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.BoletoParcial_Bol)
            Else
                Me.BoletoParcial_Bol = objBoletoConfirmadoInfo.BoletoParcial_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.LinhaDigitavel_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.LinhaDigitavel_Bol)
            Else
                Me.LinhaDigitavel_Bol = objBoletoConfirmadoInfo.LinhaDigitavel_Bol
            End If
            ' DataEmis_Bol can be left null this way. DataGera_Bol, just below, is copied as it is
            ' and is the one field ValidaDados requires.
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataEmis_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataEmis_Bol)
            Else
                Me.DataEmis_Bol = objBoletoConfirmadoInfo.DataEmis_Bol
            End If
            ' Like the two key fields above and StatusBanco_Bol, EnviaPorEmail_bol, Origem_bol,
            ' RegistroOnLine_Bol and OrigemBoleto_bol, this is copied without a null check, so the
            ' info has to carry a value for it.
            Me.DataGera_Bol = objBoletoConfirmadoInfo.DataGera_Bol
            ' Each assignment here targets a different column, so the order of these blocks does
            ' not matter. Only the parameter order in CreateParameters is binding.
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumArq_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumArq_Bol)
            Else
                Me.NumArq_Bol = objBoletoConfirmadoInfo.NumArq_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.LocalPgto_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.LocalPgto_Bol)
            Else
                Me.LocalPgto_Bol = objBoletoConfirmadoInfo.LocalPgto_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Instrucao_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Instrucao_Bol)
            Else
                Me.Instrucao_Bol = objBoletoConfirmadoInfo.Instrucao_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.CampoLivre_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.CampoLivre_Bol)
            Else
                Me.CampoLivre_Bol = objBoletoConfirmadoInfo.CampoLivre_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataVenc_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataVenc_Bol)
            Else
                Me.DataVenc_Bol = objBoletoConfirmadoInfo.DataVenc_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDiaAtraso_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValDiaAtraso_Bol)
            Else
                Me.ValDiaAtraso_Bol = objBoletoConfirmadoInfo.ValDiaAtraso_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValMultaAtraso_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.ValMultaAtraso_Bol)
            Else
                Me.ValMultaAtraso_Bol = objBoletoConfirmadoInfo.ValMultaAtraso_Bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.InstrucaoImp_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.InstrucaoImp_Bol)
            Else
                Me.InstrucaoImp_Bol = objBoletoConfirmadoInfo.InstrucaoImp_Bol
            End If
            ' A null StatusBanco_Bol in the info is not carried over as null. Whatever the info's
            ' property returns is written into the column.
            Me.StatusBanco_Bol = objBoletoConfirmadoInfo.StatusBanco_Bol
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.CedenteRemessa_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.CedenteRemessa_bol)
            Else
                Me.CedenteRemessa_bol = objBoletoConfirmadoInfo.CedenteRemessa_bol
            End If
            ' EnviaPorEmail_bol is the column that s_EnviaPorEmail_bol converts with the Boolean
            ' helpers. Here it is written with no null option, whatever the info holds.
            Me.EnviaPorEmail_bol = objBoletoConfirmadoInfo.EnviaPorEmail_bol
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataEnvioPorEmail_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataEnvioPorEmail_bol)
            Else
                Me.DataEnvioPorEmail_bol = objBoletoConfirmadoInfo.DataEnvioPorEmail_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.TipoCobranca_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.TipoCobranca_bol)
            Else
                Me.TipoCobranca_bol = objBoletoConfirmadoInfo.TipoCobranca_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataReenvioPorEmail_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataReenvioPorEmail_bol)
            Else
                Me.DataReenvioPorEmail_bol = objBoletoConfirmadoInfo.DataReenvioPorEmail_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.EmpresaPcb_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.EmpresaPcb_bol)
            Else
                Me.EmpresaPcb_bol = objBoletoConfirmadoInfo.EmpresaPcb_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumPcb_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.NumPcb_bol)
            Else
                Me.NumPcb_bol = objBoletoConfirmadoInfo.NumPcb_bol
            End If
            Me.Origem_bol = objBoletoConfirmadoInfo.Origem_bol
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Agencia_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Agencia_bol)
            Else
                Me.Agencia_bol = objBoletoConfirmadoInfo.Agencia_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Convenio_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Convenio_bol)
            Else
                Me.Convenio_bol = objBoletoConfirmadoInfo.Convenio_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.TipoInsc_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.TipoInsc_bol)
            Else
                Me.TipoInsc_bol = objBoletoConfirmadoInfo.TipoInsc_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.CGC_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.CGC_bol)
            Else
                Me.CGC_bol = objBoletoConfirmadoInfo.CGC_bol
            End If
            Me.RegistroOnLine_Bol = objBoletoConfirmadoInfo.RegistroOnLine_Bol
            Me.OrigemBoleto_bol = objBoletoConfirmadoInfo.OrigemBoleto_bol
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataAlt_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.DataAlt_bol)
            Else
                Me.DataAlt_bol = objBoletoConfirmadoInfo.DataAlt_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.Ididc_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.Ididc_bol)
            Else
                Me.Ididc_bol = objBoletoConfirmadoInfo.Ididc_bol
            End If
            ' The text property s_BoletoBase64_bol maps an empty string to null, but this path
            ' assigns the typed property directly and does not go through that mapping.
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.BoletoBase64_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.BoletoBase64_bol)
            Else
                Me.BoletoBase64_bol = objBoletoConfirmadoInfo.BoletoBase64_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.IdUnicoIntermediario_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.IdUnicoIntermediario_bol)
            Else
                Me.IdUnicoIntermediario_bol = objBoletoConfirmadoInfo.IdUnicoIntermediario_bol
            End If
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.CodigoDeBarras_Bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.CodigoDeBarras_Bol)
            Else
                Me.CodigoDeBarras_Bol = objBoletoConfirmadoInfo.CodigoDeBarras_Bol
            End If
            ' IdUnicoCancelamento_bol is the last field copied, matching its place just before
            ' Num_Bol in CreateParameters. A new column needs a block here, a parameter there and
            ' a read in GetInfoData.
            If objBoletoConfirmadoInfo.IsColumnNull(objBoletoConfirmadoInfo.ColumnNames.IdUnicoCancelamento_bol) Then
                Me.SetColumnNull(objBoletoConfirmadoInfo.ColumnNames.IdUnicoCancelamento_bol)
            Else
                Me.IdUnicoCancelamento_bol = objBoletoConfirmadoInfo.IdUnicoCancelamento_bol
            End If
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace. Every
            ' handler in this class passes errors to the caller unchanged this way.
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates the info, hands it to the base insert and returns its Num_Bol.
    ''' </summary>
    Public Function Insert(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo) As Integer
        Try
            ' This is the same validation as AddNew and Alter, so a rejected DataGera_Bol stops
            ' the insert before the base class is called.
            ValidaDados(objBoletoConfirmadoInfo)
            ' In this class the insert statement from GetInsertCommand ends with SELECT ? =
            ' SCOPE_IDENTITY(), with Num_Bol bound as an output parameter.
            MyBase.Insert(objBoletoConfirmadoInfo)
            ' Num_Bol is read only after MyBase.Insert has run, so the caller gets whatever value
            ' the info holds once the base insert returns.
            Return objBoletoConfirmadoInfo.Num_Bol
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' Updates a slip by validating the info with ValidaDados and passing it to the base alter.
    ''' Unlike AddNew and Delete, it does not look up or change any row in the loaded set here.
    ''' </summary>
    Public Sub Alter(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo)
        Try
            ValidaDados(objBoletoConfirmadoInfo)
            ' GetUpdateCommand in this class builds the update from the full CreateParameters
            ' list, including the three key parameters.
            MyBase.Alter(objBoletoConfirmadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes one slip by its three-part key of bank, number and own reference.
    ''' </summary>
    Public Sub Delete(ByVal Banco_Bol As Int16, ByVal Num_Bol As Int32, ByVal SeuNum_Bol As Int64)
        Try
            ' Validation happens before the info is built. The overload called below runs
            ' ValidaDELETE again on the same three values.
            ValidaDELETE(Banco_Bol, Num_Bol, SeuNum_Bol)
            ' A fresh info means only the three key fields below are set. The other fields keep
            ' whatever a new BoletoConfirmadoInfo holds, so nothing from the caller beyond the key
            ' is passed on.
            Dim objBoletoConfirmadoInfo As BoletoConfirmadoInfo = New BoletoConfirmadoInfo
            objBoletoConfirmadoInfo.SeuNum_Bol = SeuNum_Bol
            objBoletoConfirmadoInfo.Banco_Bol = Banco_Bol
            objBoletoConfirmadoInfo.Num_Bol = Num_Bol
            ' The argument is a BoletoConfirmadoInfo, so this resolves to the info overload below
            ' and not back to this one.
            Me.Delete(objBoletoConfirmadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the slip through the base class, then drops the same row from the loaded set when
    ''' rows are loaded.
    ''' </summary>
    Public Sub Delete(ByVal objBoletoConfirmadoInfo As BoletoConfirmadoInfo)

        Dim objBoletoConfirmado As BoletoConfirmado = New BoletoConfirmado
        Try
            ' The key values are read from the info first. If ValidaDELETE throws, neither the
            ' base delete nor the loaded-set cleanup runs.
            ValidaDELETE(objBoletoConfirmadoInfo.Banco_Bol, objBoletoConfirmadoInfo.Num_Bol, objBoletoConfirmadoInfo.SeuNum_Bol)
            ' The base delete runs before the loaded set is touched. If it throws, the loaded row
            ' stays, and because ArmazenarPosicaoEFiltro has not run yet there is nothing to
            ' restore.
            MyBase.Delete(objBoletoConfirmadoInfo)
            ' The loaded set is touched only when it has rows. With none, only the base delete
            ' runs.
            If Not Me.RowCount = 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved first
                ' and put back once the row is gone.
                ArmazenarPosicaoEFiltro()
                ' Holds only the three key fields, so the lookup depends on nothing else in the
                ' caller's info.
                Dim objBoletoConfirmadoInfoChave As New BoletoConfirmadoInfo()
                ' These three assignments set the fields that GetPrimaryKeyFields lists for this
                ' class.
                objBoletoConfirmadoInfoChave.SeuNum_Bol = objBoletoConfirmadoInfo.SeuNum_Bol
                objBoletoConfirmadoInfoChave.Banco_Bol = objBoletoConfirmadoInfo.Banco_Bol
                objBoletoConfirmadoInfoChave.Num_Bol = objBoletoConfirmadoInfo.Num_Bol
                Me.FindByPrimaryKey(objBoletoConfirmadoInfoChave)
                ' EOF means the row is not in the loaded set, so only the base delete applies.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the found row, so
                    ' other pending changes in the set are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' The deletion is accepted right away, in line with the base delete that has
                    ' already run.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' RestaurarPosicaoFiltro runs on both the found and the not-found paths. It does
                ' not run if a call after ArmazenarPosicaoEFiltro throws, because the catch only
                ' rethrows.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Builds an info from the current row of the default view.
    ''' </summary>
    Public Function GetInfoData() As BoletoConfirmadoInfo
        ' The info is created before the row check, so the function never returns Nothing.
        Dim objBoletoConfirmadoInfo As New BoletoConfirmadoInfo
        ' The branch is skipped when EOF or BOF is set, which ADO reports when there is no current
        ' row. In that case the caller gets a new, unfilled info.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            ' The key fields, DataGera_Bol, StatusBanco_Bol, EnviaPorEmail_bol, Origem_bol,
            ' RegistroOnLine_Bol and OrigemBoleto_bol are read without a null check, so they are
            ' expected to hold values in the current row.
            objBoletoConfirmadoInfo.SeuNum_Bol = Me.SeuNum_Bol
            objBoletoConfirmadoInfo.Banco_Bol = Me.Banco_Bol
            ' Num_Bol is read here although AddNew never writes it. An info taken from a loaded
            ' row therefore keeps the row's identity value and can be passed to Delete to address
            ' the same slip.
            objBoletoConfirmadoInfo.Num_Bol = Me.Num_Bol
            ' A null column leaves the matching info field unassigned.
            If Not Me.IsColumnNull("NumDoc_Bol") Then
                objBoletoConfirmadoInfo.NumDoc_Bol = Me.NumDoc_Bol
            End If
            If Not Me.IsColumnNull("Aceite_Bol") Then
                objBoletoConfirmadoInfo.Aceite_Bol = Me.Aceite_Bol
            End If
            If Not Me.IsColumnNull("Especie_Bol") Then
                objBoletoConfirmadoInfo.Especie_Bol = Me.Especie_Bol
            End If
            If Not Me.IsColumnNull("Carteira_Bol") Then
                objBoletoConfirmadoInfo.Carteira_Bol = Me.Carteira_Bol
            End If
            If Not Me.IsColumnNull("EspecieDoc_Bol") Then
                objBoletoConfirmadoInfo.EspecieDoc_Bol = Me.EspecieDoc_Bol
            End If
            If Not Me.IsColumnNull("AgCodCed_Bol") Then
                objBoletoConfirmadoInfo.AgCodCed_Bol = Me.AgCodCed_Bol
            End If
            If Not Me.IsColumnNull("NossoNum_Bol") Then
                objBoletoConfirmadoInfo.NossoNum_Bol = Me.NossoNum_Bol
            End If
            If Not Me.IsColumnNull("ValDesconto_Bol") Then
                objBoletoConfirmadoInfo.ValDesconto_Bol = Me.ValDesconto_Bol
            End If
            If Not Me.IsColumnNull("ValDeducao_Bol") Then
                objBoletoConfirmadoInfo.ValDeducao_Bol = Me.ValDeducao_Bol
            End If
            If Not Me.IsColumnNull("ValMoraMulta_Bol") Then
                objBoletoConfirmadoInfo.ValMoraMulta_Bol = Me.ValMoraMulta_Bol
            End If
            If Not Me.IsColumnNull("ValAcrescimo_Bol") Then
                objBoletoConfirmadoInfo.ValAcrescimo_Bol = Me.ValAcrescimo_Bol
            End If
            If Not Me.IsColumnNull("ValCobrado_Bol") Then
                objBoletoConfirmadoInfo.ValCobrado_Bol = Me.ValCobrado_Bol
            End If
            If Not Me.IsColumnNull("ValDoc_Bol") Then
                objBoletoConfirmadoInfo.ValDoc_Bol = Me.ValDoc_Bol
            End If
            If Not Me.IsColumnNull("DataCorrecao_Bol") Then
                objBoletoConfirmadoInfo.DataCorrecao_Bol = Me.DataCorrecao_Bol
            End If
            If Not Me.IsColumnNull("UsoBanco_Bol") Then
                objBoletoConfirmadoInfo.UsoBanco_Bol = Me.UsoBanco_Bol
            End If
            If Not Me.IsColumnNull("ClienteVen_Bol") Then
                objBoletoConfirmadoInfo.ClienteVen_Bol = Me.ClienteVen_Bol
            End If
            If Not Me.IsColumnNull("Empresa_Bol") Then
                objBoletoConfirmadoInfo.Empresa_Bol = Me.Empresa_Bol
            End If
            If Not Me.IsColumnNull("ContaBanco_Bol") Then
                objBoletoConfirmadoInfo.ContaBanco_Bol = Me.ContaBanco_Bol
            End If
            If Not Me.IsColumnNull("BoletoParcial_Bol") Then
                objBoletoConfirmadoInfo.BoletoParcial_Bol = Me.BoletoParcial_Bol
            End If
            If Not Me.IsColumnNull("LinhaDigitavel_Bol") Then
                objBoletoConfirmadoInfo.LinhaDigitavel_Bol = Me.LinhaDigitavel_Bol
            End If
            If Not Me.IsColumnNull("DataEmis_Bol") Then
                objBoletoConfirmadoInfo.DataEmis_Bol = Me.DataEmis_Bol
            End If
            ' Passing this info to Insert, Alter or AddNew runs ValidaDados on this value. A row
            ' whose DataGera_Bol equals the midnight-only value comes back as an info those
            ' methods reject.
            objBoletoConfirmadoInfo.DataGera_Bol = Me.DataGera_Bol
            If Not Me.IsColumnNull("NumArq_Bol") Then
                objBoletoConfirmadoInfo.NumArq_Bol = Me.NumArq_Bol
            End If
            If Not Me.IsColumnNull("LocalPgto_Bol") Then
                objBoletoConfirmadoInfo.LocalPgto_Bol = Me.LocalPgto_Bol
            End If
            If Not Me.IsColumnNull("Instrucao_Bol") Then
                objBoletoConfirmadoInfo.Instrucao_Bol = Me.Instrucao_Bol
            End If
            If Not Me.IsColumnNull("CampoLivre_Bol") Then
                objBoletoConfirmadoInfo.CampoLivre_Bol = Me.CampoLivre_Bol
            End If
            If Not Me.IsColumnNull("DataVenc_Bol") Then
                objBoletoConfirmadoInfo.DataVenc_Bol = Me.DataVenc_Bol
            End If
            If Not Me.IsColumnNull("ValDiaAtraso_Bol") Then
                objBoletoConfirmadoInfo.ValDiaAtraso_Bol = Me.ValDiaAtraso_Bol
            End If
            If Not Me.IsColumnNull("ValMultaAtraso_Bol") Then
                objBoletoConfirmadoInfo.ValMultaAtraso_Bol = Me.ValMultaAtraso_Bol
            End If
            If Not Me.IsColumnNull("InstrucaoImp_Bol") Then
                objBoletoConfirmadoInfo.InstrucaoImp_Bol = Me.InstrucaoImp_Bol
            End If
            objBoletoConfirmadoInfo.StatusBanco_Bol = Me.StatusBanco_Bol
            If Not Me.IsColumnNull("CedenteRemessa_bol") Then
                objBoletoConfirmadoInfo.CedenteRemessa_bol = Me.CedenteRemessa_bol
            End If
            objBoletoConfirmadoInfo.EnviaPorEmail_bol = Me.EnviaPorEmail_bol
            If Not Me.IsColumnNull("DataEnvioPorEmail_bol") Then
                objBoletoConfirmadoInfo.DataEnvioPorEmail_bol = Me.DataEnvioPorEmail_bol
            End If
            If Not Me.IsColumnNull("TipoCobranca_bol") Then
                objBoletoConfirmadoInfo.TipoCobranca_bol = Me.TipoCobranca_bol
            End If
            If Not Me.IsColumnNull("DataReenvioPorEmail_bol") Then
                objBoletoConfirmadoInfo.DataReenvioPorEmail_bol = Me.DataReenvioPorEmail_bol
            End If
            If Not Me.IsColumnNull("EmpresaPcb_bol") Then
                objBoletoConfirmadoInfo.EmpresaPcb_bol = Me.EmpresaPcb_bol
            End If
            If Not Me.IsColumnNull("NumPcb_bol") Then
                objBoletoConfirmadoInfo.NumPcb_bol = Me.NumPcb_bol
            End If
            objBoletoConfirmadoInfo.Origem_bol = Me.Origem_bol
            If Not Me.IsColumnNull("Agencia_bol") Then
                objBoletoConfirmadoInfo.Agencia_bol = Me.Agencia_bol
            End If
            If Not Me.IsColumnNull("Convenio_bol") Then
                objBoletoConfirmadoInfo.Convenio_bol = Me.Convenio_bol
            End If
            If Not Me.IsColumnNull("TipoInsc_bol") Then
                objBoletoConfirmadoInfo.TipoInsc_bol = Me.TipoInsc_bol
            End If
            If Not Me.IsColumnNull("CGC_bol") Then
                objBoletoConfirmadoInfo.CGC_bol = Me.CGC_bol
            End If
            objBoletoConfirmadoInfo.RegistroOnLine_Bol = Me.RegistroOnLine_Bol
            objBoletoConfirmadoInfo.OrigemBoleto_bol = Me.OrigemBoleto_bol
            If Not Me.IsColumnNull("DataAlt_bol") Then
                objBoletoConfirmadoInfo.DataAlt_bol = Me.DataAlt_bol
            End If
            If Not Me.IsColumnNull("Ididc_bol") Then
                objBoletoConfirmadoInfo.Ididc_bol = Me.Ididc_bol
            End If
            If Not Me.IsColumnNull("BoletoBase64_bol") Then
                objBoletoConfirmadoInfo.BoletoBase64_bol = Me.BoletoBase64_bol
            End If
            If Not Me.IsColumnNull("IdUnicoIntermediario_bol") Then
                objBoletoConfirmadoInfo.IdUnicoIntermediario_bol = Me.IdUnicoIntermediario_bol
            End If
            If Not Me.IsColumnNull("CodigoDeBarras_Bol") Then
                objBoletoConfirmadoInfo.CodigoDeBarras_Bol = Me.CodigoDeBarras_Bol
            End If
            ' GetInfoData reads the same columns AddNew writes, so a column added to one needs the
            ' matching step in the other.
            If Not Me.IsColumnNull("IdUnicoCancelamento_bol") Then
                objBoletoConfirmadoInfo.IdUnicoCancelamento_bol = Me.IdUnicoCancelamento_bol
            End If
        End If
        ' Both the no-row case and a real row return an info. A caller that must know whether a
        ' row was read has to check EOF and BOF itself.
        Return objBoletoConfirmadoInfo
    End Function
#End Region

#Region "Parameters"
    ''' <exclude/>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
        #Region "Storage Procedures Parameters"
        ''' <summary>
        ''' Each read calls the factory again instead of returning a cached field. GetInsertCommand
        ''' strips the "@", so this name becomes "[SeuNum_Bol]," in the insert column list, and
        ''' GetDeleteCommand appends it as the first key parameter.
        ''' </summary>
        Public Shared ReadOnly Property SeuNum_Bol() As UAUADODB.Parameter
            Get
                ' BigInt matches the Int64 SeuNum_Bol that Delete takes.
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_Bol", SqlDbType.BigInt, 0)
            End Get
        End Property

#End Region
    End Class
#End Region

End Class
