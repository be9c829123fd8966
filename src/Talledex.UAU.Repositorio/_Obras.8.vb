' Copies the current row of the entity's DefaultView into a new ObrasInfo, and builds typed ADODB
' parameters named after the same columns. GetInfoData reads each column through the entity
' property of the same name. Nullable columns are first tested with IsColumnNull and skipped when
' null; the rest are assigned directly. Callers must position DefaultView on a row before calling
' GetInfoData, since it reads only the current row and never moves the cursor. The nested
' Parameters class keeps no state of its own: each shared property builds its parameter through
' UAUADODBUtil.CriaADODBAParameter when read.
Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports UAUADODB

#Region ".: Classe Abstrata :."
Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity

#Region ".: Construtor :."

    '''<summary>
    '''Carregamento dos dados no objeto ObrasInfo
    '''</summary>
    '''<returns>o objeto preenchido.</returns>
    Public Function GetInfoData() As ObrasInfo

        '// Objeto de retorno
        Dim lRecord As New ObrasInfo

        '// Recupera os valores da linha, caso exista em registro para o objeto de informação
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The copy below is skipped when EOF or BOF is true, that is, when the view has
            ' no current row. In that case the new ObrasInfo is returned untouched. Cod_obr,
            ' Fisc_obr and Descr_obr have no IsColumnNull test, so they are read straight
            ' from the current row. Any column added to this plain form gets no null handling
            ' here.
            lRecord.Cod_obr = Cod_obr
            ' Assignments follow the same column order as the Parameters properties below, from
            ' Cod_obr through Empresa_obr, so a column can be matched across both lists by
            ' position as well as by name.
            lRecord.Fisc_obr = Fisc_obr
            ' Descr_obr is the widest text column in Parameters, at VarChar(255), against 5 for
            ' Cod_obr and Fisc_obr.
            lRecord.Descr_obr = Descr_obr
            ' Optional columns all follow one pattern. When the column is null, the record
            ' member is never assigned and keeps whatever ObrasInfo starts with. A new nullable
            ' column should copy this guarded form rather than the plain assignment, so that the
            ' property is not read for a null column.
            If Not Me.IsColumnNull("Ender_obr") Then lRecord.Ender_obr = Ender_obr
            If Not Me.IsColumnNull("Setor_obr") Then lRecord.Setor_obr = Setor_obr
            If Not Me.IsColumnNull("Cid_obr") Then lRecord.Cid_obr = Cid_obr
            If Not Me.IsColumnNull("Uf_obr") Then lRecord.Uf_obr = Uf_obr
            ' Cep_obr, Dtini_obr, Dtfim_obr and Status_obr are read without a null test, so each
            ' row is expected to carry a value for all four.
            lRecord.Cep_obr = Cep_obr
            lRecord.Dtini_obr = Dtini_obr
            lRecord.Dtfim_obr = Dtfim_obr
            ' Status_obr is built as a TinyInt parameter, so only values 0 through 255 can be sent
            ' back for it.
            lRecord.Status_obr = Status_obr
            If Not Me.IsColumnNull("Fone_obr") Then lRecord.Fone_obr = Fone_obr
            If Not Me.IsColumnNull("Fax_obr") Then lRecord.Fax_obr = Fax_obr
            ' CodGrupo_obr is guarded and has a VarChar(30) parameter, wider than the
            ' five-character codes above it.
            If Not Me.IsColumnNull("CodGrupo_obr") Then lRecord.CodGrupo_obr = CodGrupo_obr
            ' TipoObra_obr and FiscRec_obr break the guarded run, so every row is expected to
            ' carry a value for both.
            lRecord.TipoObra_obr = TipoObra_obr
            lRecord.FiscRec_obr = FiscRec_obr
            ' The delivery address block copies the layout of the main address: street, district,
            ' city and state are guarded, and the postal code on the next lines is not.
            If Not Me.IsColumnNull("EnderEntr_obr") Then lRecord.EnderEntr_obr = EnderEntr_obr
            If Not Me.IsColumnNull("SetorEntr_obr") Then lRecord.SetorEntr_obr = SetorEntr_obr
            If Not Me.IsColumnNull("CidEntr_obr") Then lRecord.CidEntr_obr = CidEntr_obr
            If Not Me.IsColumnNull("UfEntr_obr") Then lRecord.UfEntr_obr = UfEntr_obr
            ' CepEntr_obr is read unconditionally, just like Cep_obr, and both have
            ' eight-character VarChar parameters.
            lRecord.CepEntr_obr = CepEntr_obr
            If Not Me.IsColumnNull("TipoOC_obr") Then lRecord.TipoOC_obr = TipoOC_obr
            ' EmpPaga_obr and EmpFatura_obr are Int columns in Parameters; a null in either leaves
            ' the record member at its ObrasInfo default.
            If Not Me.IsColumnNull("EmpPaga_obr") Then lRecord.EmpPaga_obr = EmpPaga_obr
            If Not Me.IsColumnNull("EmpFatura_obr") Then lRecord.EmpFatura_obr = EmpFatura_obr
            ' The four Net code columns share one VarChar(10) width in Parameters and are each
            ' guarded on their own, so any subset of them can be null.
            If Not Me.IsColumnNull("CodObrNet_obr") Then lRecord.CodObrNet_obr = CodObrNet_obr
            If Not Me.IsColumnNull("CodCentroCustoNet_obr") Then lRecord.CodCentroCustoNet_obr = CodCentroCustoNet_obr
            If Not Me.IsColumnNull("CodEnderEntregaNet_obr") Then lRecord.CodEnderEntregaNet_obr = CodEnderEntregaNet_obr
            If Not Me.IsColumnNull("CodRegiaoNet_obr") Then lRecord.CodRegiaoNet_obr = CodRegiaoNet_obr
            ' The audit columns come in two guarded pairs, DataCad/UsrCad and DataAlt/UsrAlt; a
            ' row never altered, with null DataAlt_obr, keeps the ObrasInfo default for that
            ' member.
            If Not Me.IsColumnNull("DataCad_obr") Then lRecord.DataCad_obr = DataCad_obr
            If Not Me.IsColumnNull("UsrCad_obr") Then lRecord.UsrCad_obr = UsrCad_obr
            If Not Me.IsColumnNull("DataAlt_obr") Then lRecord.DataAlt_obr = DataAlt_obr
            If Not Me.IsColumnNull("UsrAlt_obr") Then lRecord.UsrAlt_obr = UsrAlt_obr
            ' Anexos_obr is guarded here, but its parameter is a TinyInt, so any value written
            ' back must fit in 0 through 255.
            If Not Me.IsColumnNull("Anexos_obr") Then lRecord.Anexos_obr = Anexos_obr
            ' CarenciaAtraso_obr also has a TinyInt parameter: a value of 300 read here could not
            ' be sent back through it.
            If Not Me.IsColumnNull("CarenciaAtraso_obr") Then lRecord.CarenciaAtraso_obr = CarenciaAtraso_obr
            ' Multa_obr and Juros_obr are the only columns above Empresa_obr built from
            ' DataTypeEnum.adDouble, passing 18 with 6 and 18 with 15 as the trailing arguments.
            If Not Me.IsColumnNull("Multa_obr") Then lRecord.Multa_obr = Multa_obr
            If Not Me.IsColumnNull("Juros_obr") Then lRecord.Juros_obr = Juros_obr
            ' JurosContrato_obr through TipoUtilFin_Obr are four unguarded columns, each built as
            ' a TinyInt parameter.
            lRecord.JurosContrato_obr = JurosContrato_obr
            lRecord.CorrecaoAtr_obr = CorrecaoAtr_obr
            lRecord.TipoUtilFis_Obr = TipoUtilFis_Obr
            lRecord.TipoUtilFin_Obr = TipoUtilFin_Obr
            ' The delivery phone and fax are guarded; FaxEntr_obr has a VarChar(50) parameter
            ' while Fax_obr uses 20.
            If Not Me.IsColumnNull("FoneEntr_obr") Then lRecord.FoneEntr_obr = FoneEntr_obr
            If Not Me.IsColumnNull("FaxEntr_obr") Then lRecord.FaxEntr_obr = FaxEntr_obr
            ' MesReplanejar_obr is a DateTime column and stays at its ObrasInfo default when null.
            If Not Me.IsColumnNull("MesReplanejar_obr") Then lRecord.MesReplanejar_obr = MesReplanejar_obr
            If Not Me.IsColumnNull("ContaPlc_obr") Then lRecord.ContaPlc_obr = ContaPlc_obr
            ' Bank account, bank number and Carteira form one guarded group; the Pg, Adm and BI
            ' variants further down repeat it for other account sets.
            If Not Me.IsColumnNull("ContaBanco_obr") Then lRecord.ContaBanco_obr = ContaBanco_obr
            If Not Me.IsColumnNull("NumeroBanco_obr") Then lRecord.NumeroBanco_obr = NumeroBanco_obr
            If Not Me.IsColumnNull("Carteira_obr") Then lRecord.Carteira_obr = Carteira_obr
            If Not Me.IsColumnNull("LotacaoFolha_obr") Then lRecord.LotacaoFolha_obr = LotacaoFolha_obr
            If Not Me.IsColumnNull("CEI_obr") Then lRecord.CEI_obr = CEI_obr
            ' NumCid_obr and NumCidEntr_obr are Int columns kept apart from the text city names
            ' Cid_obr and CidEntr_obr, each with its own null test.
            If Not Me.IsColumnNull("NumCid_obr") Then lRecord.NumCid_obr = NumCid_obr
            If Not Me.IsColumnNull("NumCidEntr_obr") Then lRecord.NumCidEntr_obr = NumCidEntr_obr
            ' PorcTolEntrega_obr uses the adDouble form with trailing arguments 5 and 2, unlike
            ' the 18-wide Multa_obr and Juros_obr.
            If Not Me.IsColumnNull("PorcTolEntrega_obr") Then lRecord.PorcTolEntrega_obr = PorcTolEntrega_obr
            ' ContaBancoPg_obr and NumeroBancoPg_obr are guarded separately, so an account text
            ' can be copied while the bank number keeps its default.
            If Not Me.IsColumnNull("ContaBancoPg_obr") Then lRecord.ContaBancoPg_obr = ContaBancoPg_obr
            If Not Me.IsColumnNull("NumeroBancoPg_obr") Then lRecord.NumeroBancoPg_obr = NumeroBancoPg_obr
            ' Empresa_obr is read unconditionally, and its parameter is SmallInt, limiting values
            ' to -32768 through 32767.
            lRecord.Empresa_obr = Empresa_obr
            ' The Adm bank columns are guarded one by one, so any of the three can be null
            ' independently of the others.
            If Not Me.IsColumnNull("NumeroBancoAdm_obr") Then lRecord.NumeroBancoAdm_obr = NumeroBancoAdm_obr
            If Not Me.IsColumnNull("ContaBancoAdm_obr") Then lRecord.ContaBancoAdm_obr = ContaBancoAdm_obr
            If Not Me.IsColumnNull("CarteiraAdm_obr") Then lRecord.CarteiraAdm_obr = CarteiraAdm_obr
            ' ValidaFeriado_Obr is unguarded, and so is each later plain assignment below; all of
            ' them expect a value on every row.
            lRecord.ValidaFeriado_Obr = ValidaFeriado_Obr
            ' NumSet_obr, NumContEmpree_obr and NumEmpree_obr are guarded independently of each
            ' other.
            If Not Me.IsColumnNull("NumSet_obr") Then lRecord.NumSet_obr = NumSet_obr
            If Not Me.IsColumnNull("NumContEmpree_obr") Then lRecord.NumContEmpree_obr = NumContEmpree_obr
            If Not Me.IsColumnNull("NumEmpree_obr") Then lRecord.NumEmpree_obr = NumEmpree_obr
            lRecord.ReajusteAnual_obr = ReajusteAnual_obr
            ' DataLancamento_obr, the CRECI pair and FimAnuncio_obr are all guarded;
            ' ReajusteAnual_obr, just above, is not.
            If Not Me.IsColumnNull("DataLancamento_obr") Then lRecord.DataLancamento_obr = DataLancamento_obr
            If Not Me.IsColumnNull("NumCreci_obr") Then lRecord.NumCreci_obr = NumCreci_obr
            If Not Me.IsColumnNull("TipoCreci_obr") Then lRecord.TipoCreci_obr = TipoCreci_obr
            If Not Me.IsColumnNull("FimAnuncio_obr") Then lRecord.FimAnuncio_obr = FimAnuncio_obr
            lRecord.DiaUtil_Obr = DiaUtil_Obr
            ' EmpresaIntermediadora_Obr and EmpSet_obr are guarded, while DiaUtil_Obr and
            ' CustoDesembolso_Obr around them are read unconditionally.
            If Not Me.IsColumnNull("EmpresaIntermediadora_Obr") Then lRecord.EmpresaIntermediadora_Obr = EmpresaIntermediadora_Obr
            If Not Me.IsColumnNull("EmpSet_obr") Then lRecord.EmpSet_obr = EmpSet_obr
            lRecord.CustoDesembolso_Obr = CustoDesembolso_Obr
            ' The four area-code columns are guarded separately from the phone and fax numbers
            ' they sit beside, so a number can be copied while its code keeps the default.
            If Not Me.IsColumnNull("DDDFone_Obr") Then lRecord.DDDFone_Obr = DDDFone_Obr
            If Not Me.IsColumnNull("DDDFoneEntr_Obr") Then lRecord.DDDFoneEntr_Obr = DDDFoneEntr_Obr
            If Not Me.IsColumnNull("DDDFax_Obr") Then lRecord.DDDFax_Obr = DDDFax_Obr
            If Not Me.IsColumnNull("DDDFaxEnt_Obr") Then lRecord.DDDFaxEnt_Obr = DDDFaxEnt_Obr
            lRecord.BoletoDetalhado_obr = BoletoDetalhado_obr
            ' The administration fee columns mix guarded and unguarded members: PorcTxAdm_Obr,
            ' TipoCaucaoTxAdm_Obr and TipoTxAdm_Obr may be null, but CaucaoTxAdm_Obr and
            ' ImpostosTxAdm_Obr must hold values.
            If Not Me.IsColumnNull("PorcTxAdm_Obr") Then lRecord.PorcTxAdm_Obr = PorcTxAdm_Obr
            lRecord.FecharMesAutomatico_obr = FecharMesAutomatico_obr
            If Not Me.IsColumnNull("TipoCaucaoTxAdm_Obr") Then lRecord.TipoCaucaoTxAdm_Obr = TipoCaucaoTxAdm_Obr
            lRecord.CaucaoTxAdm_Obr = CaucaoTxAdm_Obr
            lRecord.ImpostosTxAdm_Obr = ImpostosTxAdm_Obr
            ' The three NumPcb columns are guarded, and the PIX variant at the end of the copy
            ' follows the same form.
            If Not Me.IsColumnNull("NumPcbObra_obr") Then lRecord.NumPcbObra_obr = NumPcbObra_obr
            If Not Me.IsColumnNull("NumPcbAdm_obr") Then lRecord.NumPcbAdm_obr = NumPcbAdm_obr
            If Not Me.IsColumnNull("NumPcbAvulso_obr") Then lRecord.NumPcbAvulso_obr = NumPcbAvulso_obr
            ' AtInat_obr is unguarded, as are ApropriarCustoDtPgto_Obr and ProcessoPago_Obr two
            ' lines down.
            lRecord.AtInat_obr = AtInat_obr
            If Not Me.IsColumnNull("TipoTxAdm_Obr") Then lRecord.TipoTxAdm_Obr = TipoTxAdm_Obr
            lRecord.ApropriarCustoDtPgto_Obr = ApropriarCustoDtPgto_Obr
            lRecord.ProcessoPago_Obr = ProcessoPago_Obr
            ' NumeroBancoBI_obr and ContaBi_obr repeat the bank number and account pair for the BI
            ' set.
            If Not Me.IsColumnNull("NumeroBancoBI_obr") Then lRecord.NumeroBancoBI_obr = NumeroBancoBI_obr
            If Not Me.IsColumnNull("ContaBi_obr") Then lRecord.ContaBi_obr = ContaBi_obr
            ' PorcTotPrecoUnit_Obr is guarded, as is its Reducao counterpart near the end of the
            ' copy.
            If Not Me.IsColumnNull("PorcTotPrecoUnit_Obr") Then lRecord.PorcTotPrecoUnit_Obr = PorcTotPrecoUnit_Obr
            lRecord.ApontSiAplic_obr = ApontSiAplic_obr
            lRecord.ControlaEstornoPL_obr = ControlaEstornoPL_obr
            lRecord.FiscFolha_obr = FiscFolha_obr
            ' ParcCustaAdm_obr and ConvenioBancoPg_obr are guarded; the unguarded
            ' ApontSiAplic_obr, ControlaEstornoPL_obr and FiscFolha_obr just above them must hold
            ' values.
            If Not Me.IsColumnNull("ParcCustaAdm_obr") Then lRecord.ParcCustaAdm_obr = ParcCustaAdm_obr
            If Not Me.IsColumnNull("ConvenioBancoPg_obr") Then lRecord.ConvenioBancoPg_obr = ConvenioBancoPg_obr
            lRecord.ControlaValorLimite_obr = ControlaValorLimite_obr
            ' PorcInadimp_obr is guarded, while the neighbouring ControlaValorLimite_obr,
            ' ControleSolicitacao_obr and ObraTipoDepart_Obr are read unconditionally.
            If Not Me.IsColumnNull("PorcInadimp_obr") Then lRecord.PorcInadimp_obr = PorcInadimp_obr
            lRecord.ControleSolicitacao_obr = ControleSolicitacao_obr
            lRecord.ObraTipoDepart_Obr = ObraTipoDepart_Obr
            If Not Me.IsColumnNull("CodGrupoContabil_obr") Then lRecord.CodGrupoContabil_obr = CodGrupoContabil_obr
            lRecord.ControlaServExterno_obr = ControlaServExterno_obr
            ' MaxParcelamento_obr and ModalidadesCartao_obr are guarded separately, so either can
            ' keep its default while the other is copied.
            If Not Me.IsColumnNull("MaxParcelamento_obr") Then lRecord.MaxParcelamento_obr = MaxParcelamento_obr
            If Not Me.IsColumnNull("ModalidadesCartao_obr") Then lRecord.ModalidadesCartao_obr = ModalidadesCartao_obr
            If Not Me.IsColumnNull("FiscControleFin_obr") Then lRecord.FiscControleFin_obr = FiscControleFin_obr
            If Not Me.IsColumnNull("CodPesObra_obr") Then lRecord.CodPesObra_obr = CodPesObra_obr
            If Not Me.IsColumnNull("PorcTotPrecoUnitReducao_Obr") Then lRecord.PorcTotPrecoUnitReducao_Obr = PorcTotPrecoUnitReducao_Obr
            ' This is the last column copied; once the If block ends, nothing else is read from
            ' DefaultView.
            If Not Me.IsColumnNull("NumPcbAvulsoPIX_obr") Then lRecord.NumPcbAvulsoPIX_obr = NumPcbAvulsoPIX_obr
        End If

        ' The result is never Nothing. With no current row, every member still holds its
        ' ObrasInfo default, so a non-Nothing result does not show that a row was found.
        Return lRecord

    End Function

#End Region

#Region ".: Parâmetros :."

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters
        ''' <summary>
        ''' Each shared property calls CriaADODBAParameter again on every read, with the column name
        ''' prefixed by "@" and a type and size matching that column. The class carries
        ''' ComVisible(False), so it is not exposed to COM.
        ''' </summary>
        Public Shared ReadOnly Property Cod_obr() As UAUADODB.Parameter
            Get
                ' For VarChar parameters the third argument is the maximum length, here five
                ' characters for Cod_obr.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Fisc_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fisc_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_obr", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Ender_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ender_obr", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Setor_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Setor_obr", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Cid_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cid_obr", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Uf_obr() As UAUADODB.Parameter
            Get
                ' Uf_obr and UfEntr_obr both use VarChar(5), the same width as Cod_obr and
                ' FiscRec_obr.
                Return UAUADODBUtil.CriaADODBAParameter("@Uf_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Cep_obr() As UAUADODB.Parameter
            Get
                ' Cep_obr gets eight characters, so a postal code written with a separator longer
                ' than eight characters does not fit this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Cep_obr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Dtini_obr() As UAUADODB.Parameter
            Get
                ' Fixed-width types such as DateTime, TinyInt, Int and SmallInt pass 0 as the size
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Dtini_obr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Dtfim_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtfim_obr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_obr() As UAUADODB.Parameter
            Get
                ' TinyInt is used for Status_obr, TipoObra_obr, TipoOC_obr and several flag-like
                ' columns, each limited to 0 through 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Fone_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fone_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Fax_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fax_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CodGrupo_obr() As UAUADODB.Parameter
            Get
                ' CodGrupo_obr is the widest code parameter, at 30 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrupo_obr", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property TipoObra_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoObra_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FiscRec_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FiscRec_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property EnderEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnderEntr_obr", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property SetorEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SetorEntr_obr", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property CidEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CidEntr_obr", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property UfEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfEntr_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CepEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CepEntr_obr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property TipoOC_obr() As UAUADODB.Parameter
            Get
                ' TipoOC_obr is guarded in GetInfoData but uses the same TinyInt type as the
                ' unguarded Status_obr.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOC_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpPaga_obr() As UAUADODB.Parameter
            Get
                ' EmpPaga_obr and EmpFatura_obr use Int, whereas Empresa_obr at the end of this
                ' class uses SmallInt.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_obr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpFatura_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_obr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodObrNet_obr() As UAUADODB.Parameter
            Get
                ' The four Net codes each take ten characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodObrNet_obr", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodCentroCustoNet_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCentroCustoNet_obr", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodEnderEntregaNet_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEnderEntregaNet_obr", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodRegiaoNet_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRegiaoNet_obr", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_obr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_obr() As UAUADODB.Parameter
            Get
                ' UsrCad_obr and UsrAlt_obr are limited to eight characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_obr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_obr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_obr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtraso_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Multa_obr() As UAUADODB.Parameter
            Get
                ' This overload takes DataTypeEnum.adDouble from UAUADODB instead of SqlDbType,
                ' plus a fourth argument; Multa_obr passes 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Multa_obr", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Juros_obr() As UAUADODB.Parameter
            Get
                ' Juros_obr passes 18 and 15, the largest trailing value in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_obr", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property JurosContrato_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurosContrato_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CorrecaoAtr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoUtilFis_Obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoUtilFis_Obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoUtilFin_Obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoUtilFin_Obr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FoneEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FoneEntr_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property FaxEntr_obr() As UAUADODB.Parameter
            Get
                ' FaxEntr_obr is 50 characters here while FoneEntr_obr, Fone_obr and Fax_obr are
                ' 20.
                Return UAUADODBUtil.CriaADODBAParameter("@FaxEntr_obr", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property MesReplanejar_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesReplanejar_obr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaPlc_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBanco_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_obr() As UAUADODB.Parameter
            Get
                ' NumeroBanco_obr and NumeroBancoPg_obr are SmallInt, so bank numbers above 32767
                ' cannot be sent.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_obr", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Carteira_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Carteira_obr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property LotacaoFolha_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LotacaoFolha_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CEI_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CEI_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumCid_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCid_obr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCidEntr_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCidEntr_obr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcTolEntrega_obr() As UAUADODB.Parameter
            Get
                ' PorcTolEntrega_obr uses the adDouble overload with 5 and 2.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTolEntrega_obr", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBancoPg_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBancoPg_obr", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBancoPg_obr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBancoPg_obr", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_obr() As UAUADODB.Parameter
            Get
                ' Empresa_obr is the last parameter built here; the properties keep the order of
                ' the copy in GetInfoData up to this column.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obr", SqlDbType.SmallInt, 0)
            End Get
        End Property
    End Class

#End Region

End Class
#End Region
