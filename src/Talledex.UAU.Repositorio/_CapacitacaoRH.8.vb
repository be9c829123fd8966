' Data access for CapacitacaoRH rows, built on DAL.SqlClientEntity. Insert and Alter send the info
' object through ValidaDados before the base class writes it, and both Delete overloads send the
' key through ValidaDELETE first. After the base delete, the row with the same Num_CapRH is also
' removed from the loaded recordset, with the cursor position and filter saved and restored around
' that search. GetInfoData copies the current recordset row into a CapacitacaoRHInfo and skips
' null columns. The nested Parameters class builds a typed ADO parameter named after its column
' with an @ prefix.
Partial Public MustInherit Class _CapacitacaoRH
    Inherits DAL.SqlClientEntity

#Region "Métodos Públicos"

#Region "Insert"

    ''' <summary>
    ''' Validation comes before the write, so when ValidaDados throws, MyBase.Insert is never
    ''' reached and the exception reaches the caller unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objCapacitacaoRHInfo As CapacitacaoRHInfo)
        'Método para inclusão de Capacitação
        Try
            ValidaDados(objCapacitacaoRHInfo)

            ' MyBase is required here: an unqualified Insert(objCapacitacaoRHInfo) would bind to
            ' this same overload and call itself without end.
            MyBase.Insert(objCapacitacaoRHInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see where ValidaDados or the base insert failed.
            Throw
        End Try
    End Sub

#End Region

#Region "Alter"

    ''' <summary>
    ''' This follows the same order as Insert: ValidaDados first, then the base class write, with
    ''' any exception passed on as it is.
    ''' </summary>
    Public Sub Alter(ByVal objCapacitacaoRHInfo As CapacitacaoRHInfo)
        'Método para alteração de Capacitação

        Try
            ValidaDados(objCapacitacaoRHInfo)

            ' MyBase selects the inherited Alter; without it the call would resolve to this method
            ' and recurse.
            MyBase.Alter(objCapacitacaoRHInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' This overload takes only the key. It wraps the key in an info object and hands it to the
    ''' info overload, which does the database delete and the recordset update.
    ''' </summary>
    Public Sub Delete(ByVal Num_CapRH As System.Int32)
        'Método para exclusão da Capacitação
        Try
            ' ValidaDELETE runs here on the raw key and runs again inside the info overload at the
            ' top of its Try, so it is called twice for each delete that starts from a key.
            ValidaDELETE(Num_CapRH)

            Dim objCapacitacaoRHInfo As New CapacitacaoRHInfo
            ' Only Num_CapRH is set and every other field keeps its default. The info overload
            ' reads only Num_CapRH itself, for ValidaDELETE and for building the search object.
            objCapacitacaoRHInfo.Num_CapRH = Num_CapRH

            ' Overload resolution picks Delete(CapacitacaoRHInfo) because the argument is an info
            ' object, not an Int32, so this call does not recurse.
            Delete(objCapacitacaoRHInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The record is deleted through the base class first. Then, if a recordset is loaded, the
    ''' matching row is removed from it so that the loaded data agrees with the database.
    ''' </summary>
    Public Sub Delete(ByVal objCapacitacaoRHInfo As CapacitacaoRHInfo)
        'Método para exclusão da Capacitação
        Dim objCapacitacaoRH As New CapacitacaoRH

        Try
            ' The key is validated before MyBase.Delete, so an exception from ValidaDELETE means
            ' no delete is issued and the loaded rows are left as they were.
            ValidaDELETE(objCapacitacaoRHInfo.Num_CapRH)
            MyBase.Delete(objCapacitacaoRHInfo)

            ' With RowCount at zero, nothing is loaded, so there is no local row to remove and the
            ' save, search and restore steps are all skipped.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are stored before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro at the end of this block restores them. Because the
                ' restore is not in a Finally, an exception thrown between the two leaves the
                ' stored state unrestored.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh info object that holds only the key, rather than the
                ' caller's object with whatever other fields it carries.
                Dim objInfo As New CapacitacaoRHInfo
                objInfo.Num_CapRH = objCapacitacaoRHInfo.Num_CapRH

                MyBase.FindByPrimaryKey(objInfo)

                ' EOF after the search means the key is not among the loaded rows. For example,
                ' deleting key 15 while only 10 and 12 are loaded reaches EOF here, and the
                ' database delete stands alone.
                If Not Me.DefaultView.EOF Then
                    ' With adAffectCurrent, the Delete and the AcceptChanges that follows act only
                    ' on the record just found, not on other rows in the set.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' This runs only inside the RowCount branch, so each restore is paired with the
                ' save at the start of the same branch.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row of the loaded set into a new CapacitacaoRHInfo. When there is
    ''' no current row, the object comes back with every field at its default.
    ''' </summary>
    Public Function GetInfoData() As CapacitacaoRHInfo
        ' Any field that is not assigned below keeps whatever default CapacitacaoRHInfo gives it,
        ' and that default is what callers see for null columns or for a missing row.
        Dim objInfo As New CapacitacaoRHInfo

        ' EOF or BOF is true when there is no current row, so in that case no column is read.
        ' Because Or does not short-circuit, both properties are always evaluated.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            ' The key is read without an IsColumnNull guard. So are Funcionario_CapRH,
            ' Estagiario_CapRH, FeriasColetivas_CapRh, ContabilizaPagadora_CapRh and
            ' IndicaCalculoIRRF_CapRh further down.
            objInfo.Num_CapRH = Num_CapRH
            ' The guarded-copy pattern starts here. The typed property is read only after
            ' IsColumnNull confirms a value is present. For example, a row with CodPes_CapRH null
            ' returns an object whose CodPes_CapRH still holds its default.
            If Not IsColumnNull("CodPes_CapRH") Then
                objInfo.CodPes_CapRH = CodPes_CapRH
            End If

            ' The column name passed as a string must match the property read on the next line. A
            ' misspelt string would test a different column from the one whose value is copied.
            If Not IsColumnNull("DtAdimissao_CapRH") Then
                objInfo.DtAdimissao_CapRH = DtAdimissao_CapRH
            End If

            If Not IsColumnNull("DtDemissao_CapRH") Then
                objInfo.DtDemissao_CapRH = DtDemissao_CapRH
            End If

            If Not IsColumnNull("MotivoDemi_CapRH") Then
                objInfo.MotivoDemi_CapRH = MotivoDemi_CapRH
            End If

            If Not IsColumnNull("Curr_CapRH") Then
                objInfo.Curr_CapRH = Curr_CapRH
            End If

            If Not IsColumnNull("Anexos_CapRH") Then
                objInfo.Anexos_CapRH = Anexos_CapRH
            End If

            If Not IsColumnNull("PorcAdiant_CapRH") Then
                objInfo.PorcAdiant_CapRH = PorcAdiant_CapRH
            End If

            If Not IsColumnNull("Adiant_CapRH") Then
                objInfo.Adiant_CapRH = Adiant_CapRH
            End If

            If Not IsColumnNull("Empresa_CapRH") Then
                objInfo.Empresa_CapRH = Empresa_CapRH
            End If

            If Not IsColumnNull("Obra_CapRH") Then
                objInfo.Obra_CapRH = Obra_CapRH
            End If

            If Not IsColumnNull("CodSitR_CapRH") Then
                objInfo.CodSitR_CapRH = CodSitR_CapRH
            End If

            If Not IsColumnNull("CodCTrab_CapRH") Then
                objInfo.CodCTrab_CapRH = CodCTrab_CapRH
            End If

            If Not IsColumnNull("CodSitF_CapRH") Then
                objInfo.CodSitF_CapRH = CodSitF_CapRH
            End If

            ' From here on, the column names mostly end in CapRh rather than CapRH. Each string
            ' copies the spelling of its own property, so a new column should follow the spelling
            ' of its property, not that of its neighbours.
            If Not IsColumnNull("CodPesSind_CapRh") Then
                objInfo.CodPesSind_CapRh = CodPesSind_CapRh
            End If

            If Not IsColumnNull("CodRes_CapRh") Then
                objInfo.CodRes_CapRh = CodRes_CapRh
            End If

            If Not IsColumnNull("CodVinc_CapRh") Then
                objInfo.CodVinc_CapRh = CodVinc_CapRh
            End If

            If Not IsColumnNull("CodMov_CapRh") Then
                objInfo.CodMov_CapRh = CodMov_CapRh
            End If

            If Not IsColumnNull("CodCargo_CapRh") Then
                objInfo.CodCargo_CapRh = CodCargo_CapRh
            End If

            If Not IsColumnNull("NumFunc_CapRh") Then
                objInfo.NumFunc_CapRh = NumFunc_CapRh
            End If

            If Not IsColumnNull("MatFunc_CapRh") Then
                objInfo.MatFunc_CapRh = MatFunc_CapRh
            End If

            If Not IsColumnNull("PisPasep_CapRh") Then
                objInfo.PisPasep_CapRh = PisPasep_CapRh
            End If

            If Not IsColumnNull("SerieCT_CapRh") Then
                objInfo.SerieCT_CapRh = SerieCT_CapRh
            End If

            If Not IsColumnNull("NacaoCT_CapRh") Then
                objInfo.NacaoCT_CapRh = NacaoCT_CapRh
            End If

            If Not IsColumnNull("UfCt_CapRh") Then
                objInfo.UfCt_CapRh = UfCt_CapRh
            End If

            If Not IsColumnNull("ContSindical_CapRh") Then
                objInfo.ContSindical_CapRh = ContSindical_CapRh
            End If

            If Not IsColumnNull("ContSindicalMes_CapRh") Then
                objInfo.ContSindicalMes_CapRh = ContSindicalMes_CapRh
            End If

            If Not IsColumnNull("ContInss_CapRh") Then
                objInfo.ContInss_CapRh = ContInss_CapRh
            End If

            If Not IsColumnNull("OptFGTS_CapRh") Then
                objInfo.OptFGTS_CapRh = OptFGTS_CapRh
            End If

            If Not IsColumnNull("DataOpcFgts_CapRh") Then
                objInfo.DataOpcFgts_CapRh = DataOpcFgts_CapRh
            End If

            If Not IsColumnNull("DataRetFgts_CapRh") Then
                objInfo.DataRetFgts_CapRh = DataRetFgts_CapRh
            End If

            If Not IsColumnNull("TipoSal_CapRh") Then
                objInfo.TipoSal_CapRh = TipoSal_CapRh
            End If

            If Not IsColumnNull("HoraTrab_CapRh") Then
                objInfo.HoraTrab_CapRh = HoraTrab_CapRh
            End If

            If Not IsColumnNull("DataRescisao_CapRh") Then
                objInfo.DataRescisao_CapRh = DataRescisao_CapRh
            End If

            If Not IsColumnNull("AdicAdiant_CapRh") Then
                objInfo.AdicAdiant_CapRh = AdicAdiant_CapRh
            End If

            If Not IsColumnNull("FeriasVenc_CapRh") Then
                objInfo.FeriasVenc_CapRh = FeriasVenc_CapRh
            End If

            If Not IsColumnNull("DepIrrf_CapRh") Then
                objInfo.DepIrrf_CapRh = DepIrrf_CapRh
            End If

            If Not IsColumnNull("DepSalFam_CapRh") Then
                objInfo.DepSalFam_CapRh = DepSalFam_CapRh
            End If

            If Not IsColumnNull("HoraTrabSem_CapRh") Then
                objInfo.HoraTrabSem_CapRh = HoraTrabSem_CapRh
            End If

            ' Here the name ends in Caprh, and the IsColumnNull string repeats that same spelling.
            If Not IsColumnNull("BaseInss_Caprh") Then
                objInfo.BaseInss_Caprh = BaseInss_Caprh
            End If

            If Not IsColumnNull("RecInss_CapRh") Then
                objInfo.RecInss_CapRh = RecInss_CapRh
            End If

            If Not IsColumnNull("BaseIrrf_CapRh") Then
                objInfo.BaseIrrf_CapRh = BaseIrrf_CapRh
            End If

            If Not IsColumnNull("RecIrrf_CapRh") Then
                objInfo.RecIrrf_CapRh = RecIrrf_CapRh
            End If

            If Not IsColumnNull("VerbaFixa_CapRh") Then
                objInfo.VerbaFixa_CapRh = VerbaFixa_CapRh
            End If

            If Not IsColumnNull("Dependente_CapRh") Then
                objInfo.Dependente_CapRh = Dependente_CapRh
            End If

            If Not IsColumnNull("ArredAnt_CapRh") Then
                objInfo.ArredAnt_CapRh = ArredAnt_CapRh
            End If

            If Not IsColumnNull("NumCartao_CapRh") Then
                objInfo.NumCartao_CapRh = NumCartao_CapRh
            End If

            If Not IsColumnNull("PorcAlim_CapRh") Then
                objInfo.PorcAlim_CapRh = PorcAlim_CapRh
            End If

            If Not IsColumnNull("CartaoPonto_CapRh") Then
                objInfo.CartaoPonto_CapRh = CartaoPonto_CapRh
            End If

            If Not IsColumnNull("ValFgtsAc_CapRh") Then
                objInfo.ValFgtsAc_CapRh = ValFgtsAc_CapRh
            End If

            If Not IsColumnNull("TxConvencao_CapRh") Then
                objInfo.TxConvencao_CapRh = TxConvencao_CapRh
            End If

            If Not IsColumnNull("ValDecTercAc_CapRh") Then
                objInfo.ValDecTercAc_CapRh = ValDecTercAc_CapRh
            End If

            If Not IsColumnNull("ValSaldoDev_CapRh") Then
                objInfo.ValSaldoDev_CapRh = ValSaldoDev_CapRh
            End If

            If Not IsColumnNull("QtdeFerias_CapRh") Then
                objInfo.QtdeFerias_CapRh = QtdeFerias_CapRh
            End If

            If Not IsColumnNull("NumCracha_CapRh") Then
                objInfo.NumCracha_CapRh = NumCracha_CapRh
            End If

            If Not IsColumnNull("DataFerias_CapRh") Then
                objInfo.DataFerias_CapRh = DataFerias_CapRh
            End If

            If Not IsColumnNull("ValeRef_CapRh") Then
                objInfo.ValeRef_CapRh = ValeRef_CapRh
            End If

            If Not IsColumnNull("DataRetLic_CapRh") Then
                objInfo.DataRetLic_CapRh = DataRetLic_CapRh
            End If

            If Not IsColumnNull("SegVida_CapRh") Then
                objInfo.SegVida_CapRh = SegVida_CapRh
            End If

            If Not IsColumnNull("ValeTransp_CapRh") Then
                objInfo.ValeTransp_CapRh = ValeTransp_CapRh
            End If

            If Not IsColumnNull("LivroReg_CapRh") Then
                objInfo.LivroReg_CapRh = LivroReg_CapRh
            End If

            If Not IsColumnNull("FolhaReg_CapRh") Then
                objInfo.FolhaReg_CapRh = FolhaReg_CapRh
            End If

            If Not IsColumnNull("CartTrab_CapRh") Then
                objInfo.CartTrab_CapRh = CartTrab_CapRh
            End If

            If Not IsColumnNull("DataAfastCorr_CapRh") Then
                objInfo.DataAfastCorr_CapRh = DataAfastCorr_CapRh
            End If

            If Not IsColumnNull("DvSerieCt_CapRh") Then
                objInfo.DvSerieCt_CapRh = DvSerieCt_CapRh
            End If

            If Not IsColumnNull("NomeAbrev_CapRh") Then
                objInfo.NomeAbrev_CapRh = NomeAbrev_CapRh
            End If

            If Not IsColumnNull("MatInss_CapRh") Then
                objInfo.MatInss_CapRh = MatInss_CapRh
            End If

            If Not IsColumnNull("Substituicao_CapRh") Then
                objInfo.Substituicao_CapRh = Substituicao_CapRh
            End If

            If Not IsColumnNull("NumHor_CapRH") Then
                objInfo.NumHor_CapRH = NumHor_CapRH
            End If

            ' This is copied with the same null guard as the scalar columns, so a row without a
            ' photo leaves Foto_CapRH at its default.
            If Not IsColumnNull("Foto_CapRH") Then
                objInfo.Foto_CapRH = Foto_CapRH
            End If

            If Not IsColumnNull("AtInat_CapRH") Then
                objInfo.AtInat_CapRH = AtInat_CapRH
            End If
            ' There is no null check before this read, so it relies on the property's own handling
            ' when Funcionario_CapRH holds no value.
            objInfo.Funcionario_CapRH = Funcionario_CapRH

            If Not IsColumnNull("DiasContratoExp_CapRH") Then
                objInfo.DiasContratoExp_CapRH = DiasContratoExp_CapRH
            End If

            If Not IsColumnNull("DiasContratoExpProrr_CapRH") Then
                objInfo.DiasContratoExpProrr_CapRH = DiasContratoExpProrr_CapRH
            End If
            ' Like Funcionario_CapRH, this is copied without IsColumnNull, placed between two
            ' guarded copies.
            objInfo.Estagiario_CapRH = Estagiario_CapRH

            If Not IsColumnNull("ContConfederativa_CapRh") Then
                objInfo.ContConfederativa_CapRh = ContConfederativa_CapRh
            End If

            If Not IsColumnNull("ContAssociativa_CapRh") Then
                objInfo.ContAssociativa_CapRh = ContAssociativa_CapRh
            End If

            If Not IsColumnNull("PorcAlimFGTSRes_CapRh") Then
                objInfo.PorcAlimFGTSRes_CapRh = PorcAlimFGTSRes_CapRh
            End If

            If Not IsColumnNull("TipoContrato_CapRh") Then
                objInfo.TipoContrato_CapRh = TipoContrato_CapRh
            End If

            If Not IsColumnNull("CodDep_CapRh") Then
                objInfo.CodDep_CapRh = CodDep_CapRh
            End If

            If Not IsColumnNull("CodMovRes_CapRH") Then
                objInfo.CodMovRes_CapRH = CodMovRes_CapRH
            End If

            If Not IsColumnNull("DataAlt_CapRh") Then
                objInfo.DataAlt_CapRh = DataAlt_CapRh
            End If

            If Not IsColumnNull("UsrAlt_CapRh") Then
                objInfo.UsrAlt_CapRh = UsrAlt_CapRh
            End If

            If Not IsColumnNull("EmpresaProc_CapRh") Then
                objInfo.EmpresaProc_CapRh = EmpresaProc_CapRh
            End If

            If Not IsColumnNull("ObraProc_CapRh") Then
                objInfo.ObraProc_CapRh = ObraProc_CapRh
            End If

            If Not IsColumnNull("TipoEmissao_CapRH") Then
                objInfo.TipoEmissao_CapRH = TipoEmissao_CapRH
            End If

            If Not IsColumnNull("DataEmissaoCT_CapRH") Then
                objInfo.DataEmissaoCT_CapRH = DataEmissaoCT_CapRH
            End If

            If Not IsColumnNull("OcorrenciaSefip_CapRH") Then
                objInfo.OcorrenciaSefip_CapRH = OcorrenciaSefip_CapRH
            End If

            If Not IsColumnNull("MotivoEstabilidade_CapRh") Then
                objInfo.MotivoEstabilidade_CapRh = MotivoEstabilidade_CapRh
            End If

            If Not IsColumnNull("DataTermEstab_CapRh") Then
                objInfo.DataTermEstab_CapRh = DataTermEstab_CapRh
            End If

            If Not IsColumnNull("NumEndBeneficio_CapRh") Then
                objInfo.NumEndBeneficio_CapRh = NumEndBeneficio_CapRh
            End If

            If Not IsColumnNull("MatriculaBeneficio_CapRh") Then
                objInfo.MatriculaBeneficio_CapRh = MatriculaBeneficio_CapRh
            End If

            If Not IsColumnNull("RegimeJornada_CapRh") Then
                objInfo.RegimeJornada_CapRh = RegimeJornada_CapRh
            End If

            If Not IsColumnNull("NumHorTr_CapRh") Then
                objInfo.NumHorTr_CapRh = NumHorTr_CapRh
            End If
            ' This is read unconditionally, unlike the guarded NumHorTr_CapRh above and
            ' EmpAdmissao_CapRH below.
            objInfo.FeriasColetivas_CapRh = FeriasColetivas_CapRh

            If Not IsColumnNull("EmpAdmissao_CapRH") Then
                objInfo.EmpAdmissao_CapRH = EmpAdmissao_CapRH
            End If

            If Not IsColumnNull("ObraAdmissao_CapRH") Then
                objInfo.ObraAdmissao_CapRH = ObraAdmissao_CapRH
            End If

            If Not IsColumnNull("BancoHora_CapRh") Then
                objInfo.BancoHora_CapRh = BancoHora_CapRh
            End If

            ' These two closing assignments are both unguarded. A new column added at the end
            ' needs its own IsColumnNull check if the column can be null.
            objInfo.ContabilizaPagadora_CapRh = ContabilizaPagadora_CapRh
            objInfo.IndicaCalculoIRRF_CapRh = IndicaCalculoIRRF_CapRh

        End If

        ' The object is returned whether or not there was a current row, so callers cannot tell a
        ' missing row from a row of defaults by a Nothing check.
        Return objInfo

    End Function

#End Region

#End Region

#Region "Class Parameters"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Every Get calls the factory again, so each access to a property returns a newly built
        ''' Parameter, and changes made to one instance do not carry over to the next access.
        ''' </summary>
        Public Shared ReadOnly Property Num_CapRH() As UAUADODB.Parameter
            Get
                ' The name is the column name with an @ prefix. The size of 0 goes with fixed-size
                ' types such as Int, DateTime, TinyInt and SmallInt.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_CapRH", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_CapRH() As UAUADODB.Parameter
            Get
                ' This Int parameter is built the same way as the key parameter above.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_CapRH", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtAdimissao_CapRH() As UAUADODB.Parameter
            Get
                ' DateTime parameters also pass 0, since their size is not set by length.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtAdimissao_CapRH", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtDemissao_CapRH() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtDemissao_CapRH", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MotivoDemi_CapRH() As UAUADODB.Parameter
            Get
                ' For VarChar columns, the third argument is the declared length, 255 here, which
                ' must agree with the column's width.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MotivoDemi_CapRH", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Curr_CapRH() As UAUADODB.Parameter
            Get
                ' This parameter uses the same VarChar 255 shape as MotivoDemi_CapRH.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Curr_CapRH", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_CapRH() As UAUADODB.Parameter
            Get
                ' TinyInt is used for several short numeric codes in this class, always with size
                ' 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_CapRH", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAdiant_CapRH() As UAUADODB.Parameter
            Get
                ' This property uses a different overload: it takes an ADO DataTypeEnum instead of
                ' a SqlDbType and passes two numbers, 18 and the Short literal 6S, in place of a
                ' single size.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAdiant_CapRH", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Adiant_CapRH() As UAUADODB.Parameter
            Get
                ' This is another TinyInt parameter with a size of 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Adiant_CapRH", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_CapRH() As UAUADODB.Parameter
            Get
                ' This is the only SmallInt parameter shown, and it passes size 0 like the other
                ' fixed-size types.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_CapRH", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_CapRH() As UAUADODB.Parameter
            Get
                ' The VarChar length here is 5, as it is for the other short code columns below.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_CapRH", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodSitR_CapRH() As UAUADODB.Parameter
            Get
                ' Two-character VarChar codes start here and are repeated for CodCTrab_CapRH and
                ' CodSitF_CapRH.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodSitR_CapRH", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodCTrab_CapRH() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCTrab_CapRH", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodSitF_CapRH() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodSitF_CapRH", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesSind_CapRh() As UAUADODB.Parameter
            Get
                ' This is an Int parameter with size 0, following the same pattern as
                ' CodPes_CapRH.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesSind_CapRh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodRes_CapRh() As UAUADODB.Parameter
            Get
                ' This is another two-character VarChar code, like CodSitR_CapRH.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodRes_CapRh", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodVinc_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodVinc_CapRh", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodMov_CapRh() As UAUADODB.Parameter
            Get
                ' This is a TinyInt parameter, even though the codes next to it are VarChar.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodMov_CapRh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_CapRh() As UAUADODB.Parameter
            Get
                ' The VarChar length here is 5, the same as Obra_CapRH.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCargo_CapRh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumFunc_CapRh() As UAUADODB.Parameter
            Get
                ' This Int parameter passes size 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumFunc_CapRh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MatFunc_CapRh() As UAUADODB.Parameter
            Get
                ' This VarChar length of 30 is the widest of the short text parameters here.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MatFunc_CapRh", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PisPasep_CapRh() As UAUADODB.Parameter
            Get
                ' The VarChar length here is 12, so longer values would not fit the declared
                ' parameter size.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PisPasep_CapRh", SqlDbType.VarChar, 12)
            End Get
        End Property

        Public Shared ReadOnly Property SerieCT_CapRh() As UAUADODB.Parameter
            Get
                ' SerieCT, NacaoCT and UfCt all use VarChar with length 5.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@SerieCT_CapRh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NacaoCT_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NacaoCT_CapRh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UfCt_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UfCt_CapRh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ContSindical_CapRh() As UAUADODB.Parameter
            Get
                ' This is the first of four consecutive TinyInt parameters, each with size 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContSindical_CapRh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContSindicalMes_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContSindicalMes_CapRh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContInss_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContInss_CapRh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OptFGTS_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@OptFGTS_CapRh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataOpcFgts_CapRh() As UAUADODB.Parameter
            Get
                ' Both FGTS date parameters use DateTime with size 0, ending the list of
                ' parameters shown in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataOpcFgts_CapRh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRetFgts_CapRh() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataRetFgts_CapRh", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

End Class
