Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContasReceber
    Inherits SqlClientEntity

#Region " Métodos Insert/Update/Delete "

#Region " AddNew "

    ''' <summary>
    ''' Prepara a tabela para ser inserida ou alterada uma parcela de um contas a receber
    ''' </summary>
    ''' <param name="objContasReceberInfo">Objeto do tipo de negócio ContasReceberInfo</param>
    Public Overloads Sub AddNew(ByVal objContasReceberInfo As ContasReceberInfo)
        Try
            ' Validation runs before the cursor moves or a row is appended, so a rejected object
            ' leaves the current position and the loaded rows as they were.
            ValidaDados(objContasReceberInfo)

            ' With rows loaded, the key lookup decides between update and insert. A match leaves
            ' the cursor on that row, so the assignments below overwrite it in place. Only a miss
            ' appends a new row. With no rows loaded, a new row is always appended and the lookup
            ' never runs on an empty set.
            If Not Me.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objContasReceberInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' The six key columns are always written, with no null branch. They are the values
            ' FindByPrimaryKey matched on, and the same six are the arguments of Delete.
            NumParc_Prc = objContasReceberInfo.NumParc_Prc
            Tipo_Prc = objContasReceberInfo.Tipo_Prc
            NumParcGer_Prc = objContasReceberInfo.NumParcGer_Prc
            Empresa_prc = objContasReceberInfo.Empresa_prc
            Obra_Prc = objContasReceberInfo.Obra_Prc
            NumVend_prc = objContasReceberInfo.NumVend_prc

            ' A null in the business object is copied as a column null on the row instead of
            ' reading the typed property, so the row gets null and not a default value.
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Data_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Data_Prc)
            Else
                Data_Prc = objContasReceberInfo.Data_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Valor_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Valor_Prc)
            Else
                Valor_Prc = objContasReceberInfo.Valor_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Status_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Status_Prc)
            Else
                Status_Prc = objContasReceberInfo.Status_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.EmBanco_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.EmBanco_Prc)
            Else
                EmBanco_Prc = objContasReceberInfo.EmBanco_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Origem_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Origem_Prc)
            Else
                Origem_Prc = objContasReceberInfo.Origem_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Cliente_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Cliente_Prc)
            Else
                Cliente_Prc = objContasReceberInfo.Cliente_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DataPror_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DataPror_Prc)
            Else
                DataPror_Prc = objContasReceberInfo.DataPror_Prc
            End If
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.JurosParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.JurosParc_Prc)
            Else
                JurosParc_Prc = objContasReceberInfo.JurosParc_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.ComoParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.ComoParc_Prc)
            Else
                ComoParc_Prc = objContasReceberInfo.ComoParc_Prc
            End If
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.IdxReaj_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.IdxReaj_Prc)
            Else
                IdxReaj_Prc = objContasReceberInfo.IdxReaj_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.AmortParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.AmortParc_Prc)
            Else
                AmortParc_Prc = objContasReceberInfo.AmortParc_Prc
            End If
            
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.BegEndParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.BegEndParc_Prc)
            Else
                BegEndParc_Prc = objContasReceberInfo.BegEndParc_Prc
            End If
            
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DtIdxParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DtIdxParc_Prc)
            Else
                DtIdxParc_Prc = objContasReceberInfo.DtIdxParc_Prc
            End If
            
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DtJurParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DtJurParc_Prc)
            Else
                DtJurParc_Prc = objContasReceberInfo.DtJurParc_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Cap_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Cap_Prc)
            Else
                Cap_Prc = objContasReceberInfo.Cap_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.TotParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.TotParc_Prc)
            Else
                TotParc_Prc = objContasReceberInfo.TotParc_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DtParc_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DtParc_Prc)
            Else
                DtParc_Prc = objContasReceberInfo.DtParc_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.ValorResiduo_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.ValorResiduo_Prc)
            Else
                ValorResiduo_Prc = objContasReceberInfo.ValorResiduo_Prc
            End If

            ' From here several columns (GrupoIdx_Prc, GrupoParc_Prc, the Cap*, Cobrar* and
            ' Carencia* fields and others) are copied with no null test, so whatever the business
            ' object returns for them is written as is.
            GrupoIdx_Prc = objContasReceberInfo.GrupoIdx_Prc

            GrupoParc_Prc = objContasReceberInfo.GrupoParc_Prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.StatusCbr_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.StatusCbr_Prc)
            Else
                StatusCbr_Prc = objContasReceberInfo.StatusCbr_Prc
            End If

            CapCorrecaoAtr_Prc = objContasReceberInfo.CapCorrecaoAtr_Prc

            CapJuros_Prc = objContasReceberInfo.CapJuros_Prc

            CapCorrecao_Prc = objContasReceberInfo.CapCorrecao_Prc

            CapMulta_Prc = objContasReceberInfo.CapMulta_Prc

            CapJurosAtr_Prc = objContasReceberInfo.CapJurosAtr_Prc

            CapAcrescimo_Prc = objContasReceberInfo.CapAcrescimo_Prc

            CapDesconto_Prc = objContasReceberInfo.CapDesconto_Prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Anexos_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Anexos_Prc)
            Else
                Anexos_Prc = objContasReceberInfo.Anexos_Prc
            End If

            CapDescontoAntec_Prc = objContasReceberInfo.CapDescontoAntec_Prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.CapTaxaBol_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.CapTaxaBol_prc)
            Else
                CapTaxaBol_prc = objContasReceberInfo.CapTaxaBol_prc
            End If

            ValorTaxaBol_prc = objContasReceberInfo.ValorTaxaBol_prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.NumCtp_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.NumCtp_prc)
            Else
                NumCtp_prc = objContasReceberInfo.NumCtp_prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.OrigemCusta_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.OrigemCusta_prc)
            Else
                OrigemCusta_prc = objContasReceberInfo.OrigemCusta_prc
            End If

            CobrarMulta_prc = objContasReceberInfo.CobrarMulta_prc

            CobrarJurosAtr_prc = objContasReceberInfo.CobrarJurosAtr_prc

            CobrarTxAdm_prc = objContasReceberInfo.CobrarTxAdm_prc

            CobrarImposto_prc = objContasReceberInfo.CobrarImposto_prc

            CobrarCorrecao_prc = objContasReceberInfo.CobrarCorrecao_prc

            CobrarCPMF_prc = objContasReceberInfo.CobrarCPMF_prc

            RepassarLocador_prc = objContasReceberInfo.RepassarLocador_prc

            ValDescontoCusta_prc = objContasReceberInfo.ValDescontoCusta_prc

            CapDescontoCusta_prc = objContasReceberInfo.CapDescontoCusta_prc

            ValDescontoImposto_prc = objContasReceberInfo.ValDescontoImposto_prc

            TotParcGrupo_prc = objContasReceberInfo.TotParcGrupo_prc

            DataCad_Prc = objContasReceberInfo.DataCad_Prc

            DtJurosComJuros_Prc = objContasReceberInfo.DtJurosComJuros_Prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.Obs_Prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.Obs_Prc)
            Else
                Obs_Prc = objContasReceberInfo.Obs_Prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DataIniPeriodoAluguel_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DataIniPeriodoAluguel_prc)
            Else
                DataIniPeriodoAluguel_prc = objContasReceberInfo.DataIniPeriodoAluguel_prc
            End If

            CapRepasse_Prc = objContasReceberInfo.CapRepasse_Prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.NumeroBanco_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.NumeroBanco_prc)
            Else
                NumeroBanco_prc = objContasReceberInfo.NumeroBanco_prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.ContaBanco_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.ContaBanco_prc)
            Else
                ContaBanco_prc = objContasReceberInfo.ContaBanco_prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.NumPcb_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.NumPcb_prc)
            Else
                NumPcb_prc = objContasReceberInfo.NumPcb_prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.DataSegJuros_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.DataSegJuros_prc)
            Else
                DataSegJuros_prc = objContasReceberInfo.DataSegJuros_prc
            End If

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.PorcSegJuros_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.PorcSegJuros_prc)
            Else
                PorcSegJuros_prc = objContasReceberInfo.PorcSegJuros_prc
            End If

            CarenciaAtraso_prc = objContasReceberInfo.CarenciaAtraso_prc

            CarenciaAtrasoCorrecao_prc = objContasReceberInfo.CarenciaAtrasoCorrecao_prc
            CobrarJurosProRata_prc = objContasReceberInfo.CobrarJurosProRata_prc

            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.TipoSeguro_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.TipoSeguro_prc)
            Else
                TipoSeguro_prc = objContasReceberInfo.TipoSeguro_prc
            End If

            CobrarJurosProRataPrimeiroMes_prc = objContasReceberInfo.CobrarJurosProRataPrimeiroMes_prc
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.CapDescontoCondicional_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.CapDescontoCondicional_prc)
            Else
                CapDescontoCondicional_prc = objContasReceberInfo.CapDescontoCondicional_prc
            End If
            
            If objContasReceberInfo.IsColumnNull(objContasReceberInfo.ColumnNames.NumMdrPreferencial_prc) Then
                MyBase.SetColumnNull(objContasReceberInfo.ColumnNames.NumMdrPreferencial_prc)
            Else
                NumMdrPreferencial_prc = objContasReceberInfo.NumMdrPreferencial_prc
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see where it was raised. The handler adds nothing else.
            Throw
        End Try
    End Sub

#End Region

#Region " Insert "

    ''' <summary>
    ''' Valida e insere uma parcela de um contas a receber
    ''' </summary>
    ''' <param name="objContasReceberInfo">Objeto do tipo de negócio ContasReceberInfo</param>
    Public Sub Insert(ByVal objContasReceberInfo As ContasReceberInfo)
        Try
            ' ValidaDados must succeed before the base insert, so an object it rejects never
            ' reaches MyBase.Insert.
            ValidaDados(objContasReceberInfo)

            MyBase.Insert(objContasReceberInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Alter "

    ''' <summary>
    ''' Valida e altera uma parcela de um contas a receber
    ''' </summary>
    ''' <param name="objContasReceberInfo">Objeto do tipo de negócio ContasReceberInfo</param>
    Public Sub Alter(ByVal objContasReceberInfo As ContasReceberInfo)
        Try
            ' Same rule as Insert: the base alter runs only after ValidaDados succeeds.
            ValidaDados(objContasReceberInfo)

            MyBase.Alter(objContasReceberInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Delete "

    Public Sub Delete(ByVal Empresa_prc As Int16, ByVal NumParcGer_Prc As Int32, ByVal NumParc_Prc As Int32, ByVal NumVend_prc As Int32, ByVal Obra_Prc As String, ByVal Tipo_Prc As String)
        Try
            ' Valida os dados a serem excluidos
            ValidaDELETE(Empresa_prc, NumParcGer_Prc, NumParc_Prc, NumVend_prc, Obra_Prc, Tipo_Prc)
            ' Only the key fields are set, because the delete and its validation use nothing else.
            Dim _Info As New ContasReceberInfo
            ' Seta os valores de cada campo da _Info com o valor passado para a função
            _Info.NumParc_Prc = NumParc_Prc

            _Info.Tipo_Prc = Tipo_Prc

            _Info.NumParcGer_Prc = NumParcGer_Prc

            _Info.Empresa_prc = Empresa_prc

            _Info.Obra_Prc = Obra_Prc

            _Info.NumVend_prc = NumVend_prc

            ' This overload validates the raw arguments and Delete(ContasReceberInfo) then
            ' validates the same values again, so both checks apply on this path.
            Delete(_Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objContasReceberInfo As ContasReceberInfo)
        Dim _Control As New ContasReceber

        Try
            ' Valida os dados a serem excluidos
            ValidaDELETE(objContasReceberInfo.Empresa_prc, objContasReceberInfo.NumParcGer_Prc, objContasReceberInfo.NumParc_Prc, objContasReceberInfo.NumVend_prc, objContasReceberInfo.Obra_Prc, objContasReceberInfo.Tipo_Prc)

            ' ValidaDELETE must pass before this call, so keys it rejects never reach the base
            ' delete.
            MyBase.Delete(objContasReceberInfo)

            ' The database delete has already run, and this block only keeps the loaded rows in
            ' step with it. It is skipped when nothing is loaded, since there is then no local
            ' copy to remove.
            If Not Me.RowCount = 0 Then
                '# Se DataAdapter possuir registros

                MyBase.ArmazenarPosicaoEFiltro()
                '# Instancia um objeto do tipo de negócio
                Dim objContasReceberInfoTmp As New ContasReceberInfo

                '# Preenche as propriedades do objeto de negócio a ser "refiltrado" no DataAdapter
                objContasReceberInfoTmp.NumParc_Prc = objContasReceberInfo.NumParc_Prc
                ' Only the key fields are filled because the lookup matches on them alone. Every
                ' other field of the temporary object stays at its default.
                objContasReceberInfoTmp.Tipo_Prc = objContasReceberInfo.Tipo_Prc
                objContasReceberInfoTmp.NumParcGer_Prc = objContasReceberInfo.NumParcGer_Prc
                objContasReceberInfoTmp.Empresa_prc = objContasReceberInfo.Empresa_prc
                objContasReceberInfoTmp.Obra_Prc = objContasReceberInfo.Obra_Prc
                objContasReceberInfoTmp.NumVend_prc = objContasReceberInfo.NumVend_prc

                '# Filtra o DataAdapter utilizando o objeto criado
                MyBase.FindByPrimaryKey(objContasReceberInfoTmp)

                '# Se o dataAdapter não estiver vazio
                If Not Me.DefaultView.EOF Then
                    '# Marca a linha corrente para deleção
                    Me.DefaultView.Delete()
                    '# Efetua a deleção da linha corrente
                    Me.AcceptChanges()
                End If

                ' FindByPrimaryKey replaced the filter, so the position and filter saved before
                ' the lookup are put back here whether or not a row was found. If any step above
                ' throws, this line is not reached and the key filter stays in effect.
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#Region " Get Methods "

    ''' <summary>
    ''' Retorna um ContasReceberInfo com os dados posicionados
    ''' </summary>
    ''' <value>Retorna um ContasReceberInfo com os dados posicionados</value>
    Public Function GetInfoData() As ContasReceberInfo
        ' The object is created before the guard, so the function always returns an instance and
        ' never Nothing.
        Dim objContasReceberInfo As New ContasReceberInfo

        With Me
            '#proteção para não acessar dados de um DataAdapter Vazio
            If Not .DefaultView.EOF AndAlso Not .DefaultView.BOF Then

                objContasReceberInfo.NumParc_Prc = Me.NumParc_Prc

                objContasReceberInfo.Tipo_Prc = Me.Tipo_Prc

                objContasReceberInfo.NumParcGer_Prc = Me.NumParcGer_Prc

                objContasReceberInfo.Empresa_prc = Me.Empresa_prc

                objContasReceberInfo.Obra_Prc = Me.Obra_Prc

                objContasReceberInfo.NumVend_prc = Me.NumVend_prc

                ' For a null column the Info property is not assigned and keeps its default.
                If Not MyBase.IsColumnNull("Data_Prc") Then
                    objContasReceberInfo.Data_Prc = Me.Data_Prc
                End If

                If Not MyBase.IsColumnNull("Valor_Prc") Then
                    objContasReceberInfo.Valor_Prc = Me.Valor_Prc
                End If

                If Not MyBase.IsColumnNull("Status_Prc") Then
                    objContasReceberInfo.Status_Prc = Me.Status_Prc
                End If

                If Not MyBase.IsColumnNull("EmBanco_Prc") Then
                    objContasReceberInfo.EmBanco_Prc = Me.EmBanco_Prc
                End If

                If Not MyBase.IsColumnNull("Origem_Prc") Then
                    objContasReceberInfo.Origem_Prc = Me.Origem_Prc
                End If

                If Not MyBase.IsColumnNull("Cliente_Prc") Then
                    objContasReceberInfo.Cliente_Prc = Me.Cliente_Prc
                End If

                If Not MyBase.IsColumnNull("DataPror_Prc") Then
                    objContasReceberInfo.DataPror_Prc = Me.DataPror_Prc
                End If
                If Not MyBase.IsColumnNull("JurosParc_Prc") Then
                    objContasReceberInfo.JurosParc_Prc = Me.JurosParc_Prc
                End If

                If Not MyBase.IsColumnNull("ComoParc_Prc") Then
                    objContasReceberInfo.ComoParc_Prc = Me.ComoParc_Prc
                End If
                If Not MyBase.IsColumnNull("IdxReaj_Prc") Then
                    objContasReceberInfo.IdxReaj_Prc = Me.IdxReaj_Prc
                End If

                If Not MyBase.IsColumnNull("AmortParc_Prc") Then
                    objContasReceberInfo.AmortParc_Prc = Me.AmortParc_Prc
                End If

                If Not MyBase.IsColumnNull("BegEndParc_Prc") Then
                    objContasReceberInfo.BegEndParc_Prc = Me.BegEndParc_Prc
                End If

                If Not MyBase.IsColumnNull("DtIdxParc_Prc") Then
                    objContasReceberInfo.DtIdxParc_Prc = Me.DtIdxParc_Prc
                End If

                If Not MyBase.IsColumnNull("DtJurParc_Prc") Then
                    objContasReceberInfo.DtJurParc_Prc = Me.DtJurParc_Prc
                End If

                If Not MyBase.IsColumnNull("Cap_Prc") Then
                    objContasReceberInfo.Cap_Prc = Me.Cap_Prc
                End If

                If Not MyBase.IsColumnNull("TotParc_Prc") Then
                    objContasReceberInfo.TotParc_Prc = Me.TotParc_Prc
                End If

                If Not MyBase.IsColumnNull("DtParc_Prc") Then
                    objContasReceberInfo.DtParc_Prc = Me.DtParc_Prc
                End If

                If Not MyBase.IsColumnNull("ValorResiduo_Prc") Then
                    objContasReceberInfo.ValorResiduo_Prc = Me.ValorResiduo_Prc
                End If

                ' These columns are read with no null test, unlike the ones wrapped in
                ' IsColumnNull.
                objContasReceberInfo.GrupoIdx_Prc = Me.GrupoIdx_Prc

                objContasReceberInfo.GrupoParc_Prc = Me.GrupoParc_Prc

                If Not MyBase.IsColumnNull("StatusCbr_Prc") Then
                    objContasReceberInfo.StatusCbr_Prc = Me.StatusCbr_Prc
                End If

                objContasReceberInfo.CapCorrecaoAtr_Prc = Me.CapCorrecaoAtr_Prc

                objContasReceberInfo.CapJuros_Prc = Me.CapJuros_Prc

                objContasReceberInfo.CapCorrecao_Prc = Me.CapCorrecao_Prc

                objContasReceberInfo.CapMulta_Prc = Me.CapMulta_Prc

                objContasReceberInfo.CapJurosAtr_Prc = Me.CapJurosAtr_Prc

                objContasReceberInfo.CapAcrescimo_Prc = Me.CapAcrescimo_Prc

                objContasReceberInfo.CapDesconto_Prc = Me.CapDesconto_Prc

                If Not MyBase.IsColumnNull("Anexos_Prc") Then
                    objContasReceberInfo.Anexos_Prc = Me.Anexos_Prc
                End If

                objContasReceberInfo.CapDescontoAntec_Prc = Me.CapDescontoAntec_Prc

                If Not MyBase.IsColumnNull("CapTaxaBol_prc") Then
                    objContasReceberInfo.CapTaxaBol_prc = Me.CapTaxaBol_prc
                End If

                objContasReceberInfo.ValorTaxaBol_prc = Me.ValorTaxaBol_prc

                If Not MyBase.IsColumnNull("NumCtp_prc") Then
                    objContasReceberInfo.NumCtp_prc = Me.NumCtp_prc
                End If

                If Not MyBase.IsColumnNull("OrigemCusta_prc") Then
                    objContasReceberInfo.OrigemCusta_prc = Me.OrigemCusta_prc
                End If

                objContasReceberInfo.CobrarMulta_prc = Me.CobrarMulta_prc

                objContasReceberInfo.CobrarJurosAtr_prc = Me.CobrarJurosAtr_prc

                objContasReceberInfo.CobrarTxAdm_prc = Me.CobrarTxAdm_prc

                objContasReceberInfo.CobrarImposto_prc = Me.CobrarImposto_prc

                objContasReceberInfo.CobrarCorrecao_prc = Me.CobrarCorrecao_prc

                objContasReceberInfo.CobrarCPMF_prc = Me.CobrarCPMF_prc

                objContasReceberInfo.RepassarLocador_prc = Me.RepassarLocador_prc

                objContasReceberInfo.ValDescontoCusta_prc = Me.ValDescontoCusta_prc

                objContasReceberInfo.CapDescontoCusta_prc = Me.CapDescontoCusta_prc

                objContasReceberInfo.ValDescontoImposto_prc = Me.ValDescontoImposto_prc

                objContasReceberInfo.TotParcGrupo_prc = Me.TotParcGrupo_prc

                objContasReceberInfo.DataCad_Prc = Me.DataCad_Prc

                objContasReceberInfo.DtJurosComJuros_Prc = Me.DtJurosComJuros_Prc

                If Not MyBase.IsColumnNull("Obs_Prc") Then
                    objContasReceberInfo.Obs_Prc = Me.Obs_Prc
                End If

                If Not MyBase.IsColumnNull("DataIniPeriodoAluguel_prc") Then
                    objContasReceberInfo.DataIniPeriodoAluguel_prc = Me.DataIniPeriodoAluguel_prc
                End If

                objContasReceberInfo.CapRepasse_Prc = Me.CapRepasse_Prc

                If Not MyBase.IsColumnNull("NumeroBanco_prc") Then
                    objContasReceberInfo.NumeroBanco_prc = Me.NumeroBanco_prc
                End If

                If Not MyBase.IsColumnNull("ContaBanco_prc") Then
                    objContasReceberInfo.ContaBanco_prc = Me.ContaBanco_prc
                End If

                If Not MyBase.IsColumnNull("NumPcb_prc") Then
                    objContasReceberInfo.NumPcb_prc = Me.NumPcb_prc
                End If

                If Not MyBase.IsColumnNull("DataSegJuros_prc") Then
                    objContasReceberInfo.DataSegJuros_prc = Me.DataSegJuros_prc
                End If

                If Not MyBase.IsColumnNull("PorcSegJuros_prc") Then
                    objContasReceberInfo.PorcSegJuros_prc = Me.PorcSegJuros_prc
                End If

                objContasReceberInfo.CarenciaAtraso_prc = Me.CarenciaAtraso_prc

                objContasReceberInfo.CarenciaAtrasoCorrecao_prc = Me.CarenciaAtrasoCorrecao_prc
                objContasReceberInfo.CobrarJurosProRata_prc = Me.CobrarJurosProRata_prc

                If Not MyBase.IsColumnNull("TipoSeguro_prc") Then
                    objContasReceberInfo.TipoSeguro_prc = Me.TipoSeguro_prc
                End If

                objContasReceberInfo.CobrarJurosProRataPrimeiroMes_prc = Me.CobrarJurosProRataPrimeiroMes_prc
                If Not MyBase.IsColumnNull("CapDescontoCondicional_prc") Then
                    objContasReceberInfo.CapDescontoCondicional_prc = Me.CapDescontoCondicional_prc
                End If
                
                If Not MyBase.IsColumnNull("NumMdrPreferencial_prc") Then
                    objContasReceberInfo.NumMdrPreferencial_prc = Me.NumMdrPreferencial_prc
                End If
                
            End If
        End With

        Return objContasReceberInfo

    End Function

#End Region

#Region "Parametros"

    <ComVisible(False)> _
    Partial Public Class Parameters

#Region " Construtores "
        ''' <summary>
        ''' Construtor Default da Classe _ContasReceberParameters
        ''' </summary>
        Public Sub New()
            MyBase.New()
            '# Nada
        End Sub
#End Region

#Region " Definição de Campos "

#Region " Coluna NumParc_Prc "
        ''' <summary>
        ''' NumParc_Prc
        ''' </summary>
        ''' <value>período.valor utilizado para diferenciar duas parcelas de um mesmo grupo de parcelas.40</value>
        ''' <returns>Retorna um Parameter que representa o campo NumParc_Prc</returns>
        Public Shared ReadOnly Property NumParc_Prc() As Parameter
        Get
            ' Each parameter name is the column name with an "@" prefix, so keep it matching the
            ' ColumnNames entry used in AddNew and GetInfoData. Size 0 is passed for fixed-size
            ' types.
            Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Prc", SqlDbType.Int, 0)
        End Get
        End Property
#End Region

#Region " Coluna Tipo_Prc "
        ''' <summary>
        ''' Tipo_Prc
        ''' </summary>
        ''' <value>em que original</value>
        ''' <returns>Retorna um Parameter que representa o campo Tipo_Prc</returns>
        Public Shared ReadOnly Property Tipo_Prc() As Parameter
        Get
            ' Tipo_Prc is one of the six key columns, so a change to its type or size also affects
            ' FindByPrimaryKey and Delete.
            Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Prc", SqlDbType.VarChar, 3)
        End Get
        End Property
#End Region

#Region " Coluna NumParcGer_Prc "
        ''' <summary>
        ''' NumParcGer_Prc
        ''' </summary>
        ''' <value>numero de parcelas que tiveram que ser geradas para poder atender o prazo de negociação entre empresa-cliente.4</value>
        ''' <returns>Retorna um Parameter que representa o campo NumParcGer_Prc</returns>
        Public Shared ReadOnly Property NumParcGer_Prc() As Parameter
        Get
            ' Int matches the Int32 key arguments NumParcGer_Prc, NumParc_Prc and NumVend_prc of
            ' Delete.
            Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Prc", SqlDbType.Int, 0)
        End Get
        End Property
#End Region

#Region " Coluna Empresa_prc "
        ''' <summary>
        ''' Empresa_prc
        ''' </summary>
        ''' <value>Empresa de origem da parcela para contexto de controle multiEmpresas</value>
        ''' <returns>Retorna um Parameter que representa o campo Empresa_prc</returns>
        Public Shared ReadOnly Property Empresa_prc() As Parameter
        Get
            ' SmallInt matches the Int16 argument Empresa_prc of Delete. Both are 16 bits, range
            ' -32768 to 32767.
            Return UAUADODBUtil.CriaADODBAParameter("@Empresa_prc", SqlDbType.SmallInt, 0)
        End Get
        End Property
#End Region

#Region " Coluna Obra_Prc "
        ''' <summary>
        ''' Obra_Prc
        ''' </summary>
        ''' <value>Permitiu não só colocar um número maior de unidades.11</value>
        ''' <returns>Retorna um Parameter que representa o campo Obra_Prc</returns>
        Public Shared ReadOnly Property Obra_Prc() As Parameter
        Get
            ' Obra_Prc is a key column passed to Delete as a String, so its width here applies to
            ' lookups and deletes as well.
            Return UAUADODBUtil.CriaADODBAParameter("@Obra_Prc", SqlDbType.VarChar, 5)
        End Get
        End Property
#End Region

#Region " Coluna NumVend_prc "
        ''' <summary>
        ''' NumVend_prc
        ''' </summary>
        ''' <value>processo)</value>
        ''' <returns>Retorna um Parameter que representa o campo NumVend_prc</returns>
        Public Shared ReadOnly Property NumVend_prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumVend_prc", SqlDbType.Int, 0)
        End Get
        End Property
#End Region

#Region " Coluna Data_Prc "
        ''' <summary>
        ''' Data_Prc
        ''' </summary>
        ''' <value>Em caso da coluna "NumParc_Prc = 0" se refere ao reajuste; caso contrário, indica o dia que vai vencer a parcela.'20020101'</value>
        ''' <returns>Retorna um Parameter que representa o campo Data_Prc</returns>
        Public Shared ReadOnly Property Data_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Data_Prc", SqlDbType.DateTime, 0)
        End Get
        End Property
#End Region

#Region " Coluna Valor_Prc "
        ''' <summary>
        ''' Valor_Prc
        ''' </summary>
        ''' <value>não existir.0</value>
        ''' <returns>Retorna um Parameter que representa o campo Valor_Prc</returns>
        Public Shared ReadOnly Property Valor_Prc() As Parameter
        Get
            ' Unlike the other columns, this one uses the ADO DataTypeEnum overload with two
            ' numeric arguments, 18 and 6, in place of a SqlDbType and a size.
            Return UAUADODBUtil.CriaADODBAParameter("@Valor_Prc", DataTypeEnum.adDouble, 18, 6)
        End Get
        End Property
#End Region

#Region " Coluna Status_Prc "
        ''' <summary>
        ''' Status_Prc
        ''' </summary>
        ''' <value>1-Paga; 0-não paga</value>
        ''' <returns>Retorna um Parameter que representa o campo Status_Prc</returns>
        Public Shared ReadOnly Property Status_Prc() As Parameter
        Get
            ' TinyInt holds 0 to 255.
            Return UAUADODBUtil.CriaADODBAParameter("@Status_Prc", SqlDbType.TinyInt, 0)
        End Get
        End Property
#End Region

#Region " Coluna EmBanco_Prc "
        ''' <summary>
        ''' EmBanco_Prc
        ''' </summary>
        ''' <value>Aprovada ou NÃ£o aprovada pelo Banco.1</value>
        ''' <returns>Retorna um Parameter que representa o campo EmBanco_Prc</returns>
        Public Shared ReadOnly Property EmBanco_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@EmBanco_Prc", SqlDbType.TinyInt, 0)
        End Get
        End Property
#End Region

#Region " Coluna Origem_Prc "
        ''' <summary>
        ''' Origem_Prc
        ''' </summary>
        ''' <value>"contas a receber" deste novo contrato (referenciando o "Num_Prd_Kit" do prod_kit).'20020101'0</value>
        ''' <returns>Retorna um Parameter que representa o campo Origem_Prc</returns>
        Public Shared ReadOnly Property Origem_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Origem_Prc", SqlDbType.Int, 0)
        End Get
        End Property
#End Region

#Region " Coluna Cliente_Prc "
        ''' <summary>
        ''' Cliente_Prc
        ''' </summary>
        ''' <value>Adicionada para permitir o controle em contatos do cliente no momento da negociação e inadimplencia.0</value>
        ''' <returns>Retorna um Parameter que representa o campo Cliente_Prc</returns>
        Public Shared ReadOnly Property Cliente_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Cliente_Prc", SqlDbType.Int, 0)
        End Get
        End Property
#End Region

#Region " Coluna DataPror_Prc "
        ''' <summary>
        ''' DataPror_Prc
        ''' </summary>
        ''' <value>'20020101'0</value>
        ''' <returns>Retorna um Parameter que representa o campo DataPror_Prc</returns>
        Public Shared ReadOnly Property DataPror_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataPror_Prc", SqlDbType.DateTime, 0)
        End Get
        End Property
#End Region

#Region " Coluna JurosParc_Prc "
        ''' <summary>
        ''' JurosParc_Prc
        ''' </summary>
        ''' <value>0.000000000000000</value>
        ''' <returns>Retorna um Parameter que representa o campo JurosParc_Prc</returns>
        Public Shared ReadOnly Property JurosParc_Prc() As Parameter
        Get
            ' Same overload as Valor_Prc, but the last argument is 15 instead of 6.
            Return UAUADODBUtil.CriaADODBAParameter("@JurosParc_Prc", DataTypeEnum.adDouble, 18, 15)
        End Get
        End Property
#End Region

#Region " Coluna ComoParc_Prc "
        ''' <summary>
        ''' ComoParc_Prc
        ''' </summary>
        ''' <value>'.'225</value>
        ''' <returns>Retorna um Parameter que representa o campo ComoParc_Prc</returns>
        Public Shared ReadOnly Property ComoParc_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ComoParc_Prc", SqlDbType.VarChar, 5)
        End Get
        End Property
#End Region

#Region " Coluna IdxReaj_Prc "
        ''' <summary>
        ''' IdxReaj_Prc
        ''' </summary>
        ''' <value>"INGÊNUO" até o analista ter o tempo para alterá-lo para um índice de reajuste pertinente.  A intenção é que este índice seja utilizado no ajuste dos valores tanto  de juros, multa, IOF, correção monetária, etc. desta parcela. Não foi feito como 'opcional' (na parte de negociação) devido a egoísmo (excesso de trabalho e falta de tempo para fazê-lo). A idéia foi gerada durante a migração de controle de contratos para cá, quando estávamos reduzindo plano de contas para um número de contas possíveis para cobrança dos juros (antes cada parcela podia ter um plano de contas, depois passou a ser somente um grupo de 4 planos de contas, sendo cada um obrigatório. Ex: contas somente para juros moratórios, contas somente para correção monetária). Para tanto, nas parcelas em vez de referirmos de imediato as contas de juros, correção e multa, iríamos referir aos campos Valor_Prc e Cap_Pro (que representam o valor atual e capital a ser corrigido desta parcela); para calcular os juros, correção e multa numa baixa desta parcela, iríamos olhar para os itens que a parcela está sendo baixada e a forma de pagamento, e para oo item, referiria ao CodProduto_Prd para ver qual é o Plano de Contas utilizado como juros, multa e correção. Com estes planos de contas, juntos ao índice de reajuste que estiver neste campo, e o histórico da parecela, comparar os valores projetados pelo sistema para is juros, correção e multa com os valores previstos no novo campo ValorJur_Prc, ValorCor_Prc e ValorMulta_Prc, caso existam diferenças entre os valores calculados e previstos, caso o usuário autorizasse  (no caso de baixa manual), a informar a diferença positiva (acrescimo) ou negativa (abatimento, desconto) no campo CapAcrescimo_Prc ou CapDesconto_Prc, referenciando em cada baixa a conta específica de juros, correção ou multa. Se neste campo tiver um índice com valor, quando for efetuada estas diferenças serão calculadas e ajustadas automaticamente. O certo seria utilizar no nome do campo uma sigla mais explícita como "MercadoFinanceiro" (ex: Cdi ou 91 delod Selic ...); por ora deixamos como esta (usamos a chave do índice da tabela maj_ind_reaj_prc).'0</value>
        ''' <returns>Retorna um Parameter que representa o campo IdxReaj_Prc</returns>
        Public Shared ReadOnly Property IdxReaj_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Prc", SqlDbType.VarChar, 5)
        End Get
        End Property
#End Region

#Region " Coluna AmortParc_Prc "
        ''' <summary>
        ''' AmortParc_Prc
        ''' </summary>
        ''' <value>indexador e etc) apenas para a cobrança de multa e juros.01</value>
        ''' <returns>Retorna um Parameter que representa o campo AmortParc_Prc</returns>
        Public Shared ReadOnly Property AmortParc_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@AmortParc_Prc", SqlDbType.TinyInt, 0)
        End Get
        End Property
#End Region

#Region " Coluna BegEndParc_Prc "
        ''' <summary>
        ''' BegEndParc_Prc
        ''' </summary>
        ''' <value>Tipo de Critério utilizado para o cálculo de juros: Início ou Fim do Período (Antecipado/Postergado)1</value>
        ''' <returns>Retorna um Parameter que representa o campo BegEndParc_Prc</returns>
        Public Shared ReadOnly Property BegEndParc_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@BegEndParc_Prc", SqlDbType.TinyInt, 0)
        End Get
        End Property
#End Region

#Region " Coluna DtIdxParc_Prc "
        ''' <summary>
        ''' DtIdxParc_Prc
        ''' </summary>
        ''' <value>'.'20020101'20030704</value>
        ''' <returns>Retorna um Parameter que representa o campo DtIdxParc_Prc</returns>
        Public Shared ReadOnly Property DtIdxParc_Prc() As Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DtIdxParc_Prc", SqlDbType.DateTime, 0)
        End Get
        End Property
#End Region

#End Region

    End Class

#End Region

End Class
