' Provides the insert, update, delete and row-filling operations for ObrasInfo records on top of
' the SqlClientEntity base, with each record identified by the pair Cod_obr and Empresa_obr. Every
' public method here runs a validation first, ValidaDados for adding, inserting and altering and
' ValidaDELETE for deleting, so a failing check stops the operation before the base entity is
' touched. AddNew fills the entity's current row column by column from an ObrasInfo, reusing a
' matching loaded row when one exists and appending a new row otherwise. Insert and Alter pass the
' whole ObrasInfo to the base class unchanged. Delete sends the record to the base class and then
' drops the matching row from the rows already loaded, keeping the caller's position and filter.
Option Strict Off
Option Explicit On

Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Métodos de Acesso ao Banco"

    ''' <summary>
    ''' Copies every column of objObrasInfo into the entity's current row without writing to the
    ''' database itself. When rows are already loaded, it first looks the record up by its key so
    ''' that a second call with the same Cod_obr and Empresa_obr does not append a duplicate row.
    ''' Nullable columns keep their null state, and the remaining columns are copied straight
    ''' across.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObrasInfo As ObrasInfo)
        Try
            ' Validation comes before any lookup or row creation, so if ValidaDados raises, the
            ' entity is left exactly as it was.
            ValidaDados(objObrasInfo)
            ' With Option Strict Off, the integer RowCount converts to a Boolean, so any nonzero
            ' count is True. For example, a count of 0 skips the lookup and goes straight to a new
            ' row, while a count of 3 searches the loaded rows first.
            If Me.RowCount Then
                ' The lookup is given the whole objObrasInfo, and the code reads DefaultView.EOF
                ' afterward as its found or not-found result.
                Me.FindByPrimaryKey(objObrasInfo)
                ' Only an EOF result adds a row. When the key matches, no row is added, so the
                ' assignments below write over the row the lookup landed on instead of a fresh
                ' one.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' When nothing is loaded, there is nothing to collide with, so a new row is
                ' started without a search.
                MyBase.AddNew()
            End If


            ' From here to the end of the Try, the order of assignments carries no meaning. Each
            ' column is set once from the matching property of objObrasInfo, so a column added to
            ' ObrasInfo must also get a line here, or it will stay unset on new rows and keep its
            ' old value on reused ones.
            Cod_obr = objObrasInfo.Cod_obr
            Fisc_obr = objObrasInfo.Fisc_obr
            Descr_obr = objObrasInfo.Descr_obr
            ' This is the pattern for nullable columns: if the source column is null, the target
            ' column is set to null through SetColumnNull instead of reading the typed property.
            ' Otherwise the value is copied, so a value from a reused row is replaced in both
            ' cases.
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Ender_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Ender_obr) Else Ender_obr = objObrasInfo.Ender_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Setor_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Setor_obr) Else Setor_obr = objObrasInfo.Setor_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Cid_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Cid_obr) Else Cid_obr = objObrasInfo.Cid_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Uf_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Uf_obr) Else Uf_obr = objObrasInfo.Uf_obr
            ' Columns assigned without an IsColumnNull check, such as this one, always take the
            ' value of the source property, and no null test is applied on the way.
            Cep_obr = objObrasInfo.Cep_obr
            Dtini_obr = objObrasInfo.Dtini_obr
            Dtfim_obr = objObrasInfo.Dtfim_obr
            Status_obr = objObrasInfo.Status_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Fone_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Fone_obr) Else Fone_obr = objObrasInfo.Fone_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Fax_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Fax_obr) Else Fax_obr = objObrasInfo.Fax_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodGrupo_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodGrupo_obr) Else CodGrupo_obr = objObrasInfo.CodGrupo_obr
            TipoObra_obr = objObrasInfo.TipoObra_obr
            FiscRec_obr = objObrasInfo.FiscRec_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.EnderEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.EnderEntr_obr) Else EnderEntr_obr = objObrasInfo.EnderEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.SetorEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.SetorEntr_obr) Else SetorEntr_obr = objObrasInfo.SetorEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CidEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CidEntr_obr) Else CidEntr_obr = objObrasInfo.CidEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.UfEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.UfEntr_obr) Else UfEntr_obr = objObrasInfo.UfEntr_obr
            CepEntr_obr = objObrasInfo.CepEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.TipoOC_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.TipoOC_obr) Else TipoOC_obr = objObrasInfo.TipoOC_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.EmpPaga_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.EmpPaga_obr) Else EmpPaga_obr = objObrasInfo.EmpPaga_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.EmpFatura_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.EmpFatura_obr) Else EmpFatura_obr = objObrasInfo.EmpFatura_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodObrNet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodObrNet_obr) Else CodObrNet_obr = objObrasInfo.CodObrNet_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodCentroCustoNet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodCentroCustoNet_obr) Else CodCentroCustoNet_obr = objObrasInfo.CodCentroCustoNet_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodEnderEntregaNet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodEnderEntregaNet_obr) Else CodEnderEntregaNet_obr = objObrasInfo.CodEnderEntregaNet_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodRegiaoNet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodRegiaoNet_obr) Else CodRegiaoNet_obr = objObrasInfo.CodRegiaoNet_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DataCad_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DataCad_obr) Else DataCad_obr = objObrasInfo.DataCad_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.UsrCad_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.UsrCad_obr) Else UsrCad_obr = objObrasInfo.UsrCad_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DataAlt_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DataAlt_obr) Else DataAlt_obr = objObrasInfo.DataAlt_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.UsrAlt_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.UsrAlt_obr) Else UsrAlt_obr = objObrasInfo.UsrAlt_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Anexos_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Anexos_obr) Else Anexos_obr = objObrasInfo.Anexos_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CarenciaAtraso_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CarenciaAtraso_obr) Else CarenciaAtraso_obr = objObrasInfo.CarenciaAtraso_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Multa_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Multa_obr) Else Multa_obr = objObrasInfo.Multa_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Juros_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Juros_obr) Else Juros_obr = objObrasInfo.Juros_obr
            JurosContrato_obr = objObrasInfo.JurosContrato_obr
            CorrecaoAtr_obr = objObrasInfo.CorrecaoAtr_obr
            TipoUtilFis_Obr = objObrasInfo.TipoUtilFis_Obr
            TipoUtilFin_Obr = objObrasInfo.TipoUtilFin_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.FoneEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.FoneEntr_obr) Else FoneEntr_obr = objObrasInfo.FoneEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.FaxEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.FaxEntr_obr) Else FaxEntr_obr = objObrasInfo.FaxEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.MesReplanejar_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.MesReplanejar_obr) Else MesReplanejar_obr = objObrasInfo.MesReplanejar_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ContaPlc_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ContaPlc_obr) Else ContaPlc_obr = objObrasInfo.ContaPlc_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ContaBanco_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ContaBanco_obr) Else ContaBanco_obr = objObrasInfo.ContaBanco_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumeroBanco_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumeroBanco_obr) Else NumeroBanco_obr = objObrasInfo.NumeroBanco_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.Carteira_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.Carteira_obr) Else Carteira_obr = objObrasInfo.Carteira_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.LotacaoFolha_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.LotacaoFolha_obr) Else LotacaoFolha_obr = objObrasInfo.LotacaoFolha_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CEI_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CEI_obr) Else CEI_obr = objObrasInfo.CEI_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumCid_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumCid_obr) Else NumCid_obr = objObrasInfo.NumCid_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumCidEntr_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumCidEntr_obr) Else NumCidEntr_obr = objObrasInfo.NumCidEntr_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.PorcTolEntrega_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.PorcTolEntrega_obr) Else PorcTolEntrega_obr = objObrasInfo.PorcTolEntrega_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ContaBancoPg_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ContaBancoPg_obr) Else ContaBancoPg_obr = objObrasInfo.ContaBancoPg_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumeroBancoPg_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumeroBancoPg_obr) Else NumeroBancoPg_obr = objObrasInfo.NumeroBancoPg_obr
            ' Empresa_obr is half of the record's key, together with Cod_obr set at the top of the
            ' block, and like Cod_obr it is copied directly without a null check.
            Empresa_obr = objObrasInfo.Empresa_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumeroBancoAdm_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumeroBancoAdm_obr) Else NumeroBancoAdm_obr = objObrasInfo.NumeroBancoAdm_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ContaBancoAdm_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ContaBancoAdm_obr) Else ContaBancoAdm_obr = objObrasInfo.ContaBancoAdm_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CarteiraAdm_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CarteiraAdm_obr) Else CarteiraAdm_obr = objObrasInfo.CarteiraAdm_obr
            ValidaFeriado_Obr = objObrasInfo.ValidaFeriado_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumSet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumSet_obr) Else NumSet_obr = objObrasInfo.NumSet_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumContEmpree_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumContEmpree_obr) Else NumContEmpree_obr = objObrasInfo.NumContEmpree_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumEmpree_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumEmpree_obr) Else NumEmpree_obr = objObrasInfo.NumEmpree_obr
            ReajusteAnual_obr = objObrasInfo.ReajusteAnual_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DataLancamento_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DataLancamento_obr) Else DataLancamento_obr = objObrasInfo.DataLancamento_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumCreci_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumCreci_obr) Else NumCreci_obr = objObrasInfo.NumCreci_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.TipoCreci_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.TipoCreci_obr) Else TipoCreci_obr = objObrasInfo.TipoCreci_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.FimAnuncio_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.FimAnuncio_obr) Else FimAnuncio_obr = objObrasInfo.FimAnuncio_obr
            DiaUtil_Obr = objObrasInfo.DiaUtil_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.EmpresaIntermediadora_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.EmpresaIntermediadora_Obr) Else EmpresaIntermediadora_Obr = objObrasInfo.EmpresaIntermediadora_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.EmpSet_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.EmpSet_obr) Else EmpSet_obr = objObrasInfo.EmpSet_obr
            CustoDesembolso_Obr = objObrasInfo.CustoDesembolso_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DDDFone_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DDDFone_Obr) Else DDDFone_Obr = objObrasInfo.DDDFone_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DDDFoneEntr_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DDDFoneEntr_Obr) Else DDDFoneEntr_Obr = objObrasInfo.DDDFoneEntr_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DDDFax_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DDDFax_Obr) Else DDDFax_Obr = objObrasInfo.DDDFax_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.DDDFaxEnt_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.DDDFaxEnt_Obr) Else DDDFaxEnt_Obr = objObrasInfo.DDDFaxEnt_Obr
            BoletoDetalhado_obr = objObrasInfo.BoletoDetalhado_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.PorcTxAdm_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.PorcTxAdm_Obr) Else PorcTxAdm_Obr = objObrasInfo.PorcTxAdm_Obr
            FecharMesAutomatico_obr = objObrasInfo.FecharMesAutomatico_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.TipoCaucaoTxAdm_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.TipoCaucaoTxAdm_Obr) Else TipoCaucaoTxAdm_Obr = objObrasInfo.TipoCaucaoTxAdm_Obr
            CaucaoTxAdm_Obr = objObrasInfo.CaucaoTxAdm_Obr
            ImpostosTxAdm_Obr = objObrasInfo.ImpostosTxAdm_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumPcbObra_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumPcbObra_obr) Else NumPcbObra_obr = objObrasInfo.NumPcbObra_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumPcbAdm_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumPcbAdm_obr) Else NumPcbAdm_obr = objObrasInfo.NumPcbAdm_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumPcbAvulso_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumPcbAvulso_obr) Else NumPcbAvulso_obr = objObrasInfo.NumPcbAvulso_obr
            AtInat_obr = objObrasInfo.AtInat_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.TipoTxAdm_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.TipoTxAdm_Obr) Else TipoTxAdm_Obr = objObrasInfo.TipoTxAdm_Obr
            ApropriarCustoDtPgto_Obr = objObrasInfo.ApropriarCustoDtPgto_Obr
            ProcessoPago_Obr = objObrasInfo.ProcessoPago_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumeroBancoBI_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumeroBancoBI_obr) Else NumeroBancoBI_obr = objObrasInfo.NumeroBancoBI_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ContaBi_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ContaBi_obr) Else ContaBi_obr = objObrasInfo.ContaBi_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.PorcTotPrecoUnit_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.PorcTotPrecoUnit_Obr) Else PorcTotPrecoUnit_Obr = objObrasInfo.PorcTotPrecoUnit_Obr
            ApontSiAplic_obr = objObrasInfo.ApontSiAplic_obr
            ControlaEstornoPL_obr = objObrasInfo.ControlaEstornoPL_obr
            FiscFolha_obr = objObrasInfo.FiscFolha_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ParcCustaAdm_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ParcCustaAdm_obr) Else ParcCustaAdm_obr = objObrasInfo.ParcCustaAdm_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ConvenioBancoPg_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ConvenioBancoPg_obr) Else ConvenioBancoPg_obr = objObrasInfo.ConvenioBancoPg_obr
            ControlaValorLimite_obr = objObrasInfo.ControlaValorLimite_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.PorcInadimp_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.PorcInadimp_obr) Else PorcInadimp_obr = objObrasInfo.PorcInadimp_obr
            ControleSolicitacao_obr = objObrasInfo.ControleSolicitacao_obr
            ObraTipoDepart_Obr = objObrasInfo.ObraTipoDepart_Obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodGrupoContabil_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodGrupoContabil_obr) Else CodGrupoContabil_obr = objObrasInfo.CodGrupoContabil_obr
            ControlaServExterno_obr = objObrasInfo.ControlaServExterno_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.MaxParcelamento_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.MaxParcelamento_obr) Else MaxParcelamento_obr = objObrasInfo.MaxParcelamento_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.ModalidadesCartao_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.ModalidadesCartao_obr) Else ModalidadesCartao_obr = objObrasInfo.ModalidadesCartao_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.FiscControleFin_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.FiscControleFin_obr) Else FiscControleFin_obr = objObrasInfo.FiscControleFin_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.CodPesObra_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.CodPesObra_obr) Else CodPesObra_obr = objObrasInfo.CodPesObra_obr
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.PorcTotPrecoUnitReducao_Obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.PorcTotPrecoUnitReducao_Obr) Else PorcTotPrecoUnitReducao_Obr = objObrasInfo.PorcTotPrecoUnitReducao_Obr
            ' This is the last column copied. After this line the row holds the full contents of
            ' objObrasInfo, and persisting it is left to whatever the caller does next with the
            ' entity.
            If objObrasInfo.IsColumnNull(objObrasInfo.ColumnNames.NumPcbAvulsoPIX_obr) Then Me.SetColumnNull(objObrasInfo.ColumnNames.NumPcbAvulsoPIX_obr) Else NumPcbAvulsoPIX_obr = objObrasInfo.NumPcbAvulsoPIX_obr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the record with the same ValidaDados check that AddNew uses, then gives the whole
    ''' ObrasInfo to the base Insert. Nothing from objObrasInfo is copied into this entity's loaded
    ''' rows here.
    ''' </summary>
    Public Sub Insert(ByVal objObrasInfo As ObrasInfo)
        Try
            ValidaDados(objObrasInfo)
            ' This line is reached only after ValidaDados returns normally, so a failed validation
            ' never reaches the base Insert.
            MyBase.Insert(objObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Insert. ValidaDados runs first, then the whole ObrasInfo goes to the base Alter, so
    ''' any rule enforced by ValidaDados applies equally to new and altered records.
    ''' </summary>
    Public Sub Alter(ByVal objObrasInfo As ObrasInfo)
        Try
            ValidaDados(objObrasInfo)
            MyBase.Alter(objObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key values alone. It builds an ObrasInfo that holds only Cod_obr and Empresa_obr
    ''' and passes it to the ObrasInfo overload, so every other field of that object is left at its
    ''' default.
    ''' </summary>
    Public Sub Delete(ByVal cod_obr As String, ByVal Empresa_obr As Int16)
        Try
            ' ValidaDELETE runs here and again inside the overload called below, with the same two
            ' values both times. Any change to ValidaDELETE should allow for it being called twice
            ' per delete by key.
            ValidaDELETE(cod_obr, Empresa_obr)
            Dim objObrasInfo As New ObrasInfo
            objObrasInfo.Cod_obr = cod_obr
            objObrasInfo.Empresa_obr = Empresa_obr
            ' This resolves to the Delete(ObrasInfo) overload below, not to the base class, so the
            ' in-memory cleanup done there also applies to deletes by key.
            Delete(objObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the key, hands the record to the base Delete, and then removes the matching row
    ''' from the rows this entity has loaded. The loaded data then no longer shows a record that was
    ''' just deleted.
    ''' </summary>
    Public Sub Delete(ByVal objObrasInfo As ObrasInfo)
        Dim ObraCol As New Obras
        Try
            ' Only Cod_obr and Empresa_obr are validated, matching the two values that the
            ' key-only overload fills in.
            ValidaDELETE(objObrasInfo.Cod_obr, objObrasInfo.Empresa_obr)
            ' The base Delete receives the caller's object as given. The local cleanup below runs
            ' only if this call returns normally.
            MyBase.Delete(objObrasInfo)
            ' With Option Strict Off, a RowCount of 0 converts to False, and the cleanup is
            ' skipped because no loaded row can match. Any nonzero count goes on to the search.
            If MyBase.RowCount Then
                ' The current position and filter are saved before the key lookup, and
                ' RestaurarPosicaoFiltro at the end of the block puts them back. A caller
                ' iterating or filtering the entity therefore finds it where it left it, whether
                ' or not a row was removed.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new ObrasInfo that carries only the two key fields, so the
                ' lookup matches on the key alone and not on any other values the caller's object
                ' may hold.
                Dim objObrasInfo1 As New ObrasInfo
                objObrasInfo1.Cod_obr = objObrasInfo.Cod_obr
                objObrasInfo1.Empresa_obr = objObrasInfo.Empresa_obr
                MyBase.FindByPrimaryKey(objObrasInfo1)
                ' EOF after the lookup means the record was not among the loaded rows. In that
                ' case nothing is removed, and the code goes straight to restoring position and
                ' filter.
                If Not DefaultView.EOF Then
                    ' The matched row is removed from the loaded view, and AcceptChanges is called
                    ' right after. The database delete was already requested through
                    ' MyBase.Delete, so this step only brings the loaded rows into line with it.
                    DefaultView.Delete()
                    AcceptChanges()
                End If
                ' This restore runs whether or not a row was found, but it is skipped if anything
                ' earlier in the block raises, because the exception goes straight to the Catch.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
