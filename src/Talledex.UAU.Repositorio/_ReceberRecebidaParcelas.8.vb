' Maps the rows identified by Num_rrc between an ADO-style recordset and a
' ReceberRecebidaParcelasInfo object, and supplies typed command parameters for its columns.
' Insert and Alter run ValidaDados before handing the info object to SqlClientEntity. Both Delete
' overloads run ValidaDELETE and then, after the database delete, remove the same row from the
' in-memory DefaultView so the view matches the database. GetInfoData reads the current row of
' DefaultView into a new info object, and the nested Parameters class builds one named parameter
' per column each time it is asked. Every public operation rethrows any exception unchanged, so
' error handling belongs to the caller.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

#Region "Insert"

    ''' <summary>
    ''' Validation runs before anything reaches the base class, so an object rejected by ValidaDados
    ''' is never passed to MyBase.Insert. The return value is read from the same object after
    ''' MyBase.Insert finishes. Callers therefore get whatever Num_rrc that object holds at that
    ''' point, not a separately queried value.
    ''' </summary>
    Public Function Insert(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo) As Integer
        Try
            ValidaDados(objReceberRecebidaParcelasInfo)
            MyBase.Insert(objReceberRecebidaParcelasInfo)
            Return objReceberRecebidaParcelasInfo.Num_rrc
        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace intact.
            ' The Try block adds no handling, so a validation failure or database error reaches
            ' the caller exactly as raised.
            Throw
        End Try
    End Function

#End Region

#Region "Alter"

    ''' <summary>
    ''' Follows the same order as Insert: ValidaDados must pass before MyBase.Alter is called.
    ''' Nothing is returned, so callers that need the stored values must read them back themselves.
    ''' </summary>
    Public Sub Alter(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo)
        Try
            ValidaDados(objReceberRecebidaParcelasInfo)
            MyBase.Alter(objReceberRecebidaParcelasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Overload for callers that hold only the key. It builds an info object whose only assigned
    ''' field is Num_rrc and forwards it to the object overload. ValidaDELETE therefore runs twice
    ''' on this path, once here and once inside the overload, so any check added to it must give the
    ''' same answer both times.
    ''' </summary>
    Public Sub Delete(ByVal Num_rrc As Long)
        Try
            ValidaDELETE(Num_rrc)
            Dim objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo = New ReceberRecebidaParcelasInfo()
            objReceberRecebidaParcelasInfo.Num_rrc = Num_rrc
            ' Me.Delete binds to the overload taking ReceberRecebidaParcelasInfo, which also keeps
            ' DefaultView in step. Calling MyBase.Delete directly here would delete in the
            ' database but leave the row in the view.
            Me.Delete(objReceberRecebidaParcelasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the matching row from DefaultView so later reads
    ''' through this object do not return it. The cursor position and filter are saved before the
    ''' key lookup and restored afterwards, because FindByPrimaryKey moves the current row.
    ''' </summary>
    Public Sub Delete(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo)
        Dim objRepositorio As New ReceberRecebidaParcelas()
        Try
            ValidaDELETE(objReceberRecebidaParcelasInfo.Num_rrc)
            ' The database delete happens before any change to the view. If it throws, the view is
            ' left untouched and the exception goes to the caller.
            MyBase.Delete(objReceberRecebidaParcelasInfo)

            ' When the view holds no rows there is nothing to remove. The method returns before
            ' saving the position, so RestaurarPosicaoFiltro is correctly not reached on this
            ' path.
            If MyBase.RowCount = 0 Then Exit Sub

            ' Must stay paired with RestaurarPosicaoFiltro below. If anything between the two
            ' calls throws, the Catch rethrows without reaching the restore, and the view stays
            ' wherever FindByPrimaryKey left it.
            MyBase.ArmazenarPosicaoEFiltro()

            ' The lookup uses a fresh key object holding only Num_rrc, not the caller's object.
            ' Other field values on the caller's object therefore play no part in finding the row.
            Dim Key As ReceberRecebidaParcelasInfo = New ReceberRecebidaParcelasInfo()
            Key.Num_rrc = objReceberRecebidaParcelasInfo.Num_rrc
            MyBase.FindByPrimaryKey(Key)
            ' EOF after the lookup means no row with this key was found in the view. The database
            ' delete has already happened by then; only the removal from the view is skipped.
            If Not DefaultView.EOF Then
                ' adAffectCurrent limits the delete to the row FindByPrimaryKey just positioned
                ' on. The same flag limits the following AcceptChanges to that row, so other rows
                ' in the view keep whatever state they had.
                DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Puts the saved cursor position and filter back. The caller sees the view as it was
            ' before this method moved the cursor, minus the deleted row.
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Reads whichever row DefaultView is currently on; it does not look a row up by key. Callers
    ''' must position the view first, for example with FindByPrimaryKey. Each call returns a new
    ''' object, so changing the result does not change the view.
    ''' </summary>
    Public Function GetInfoData() As ReceberRecebidaParcelasInfo
        Dim objInfo As ReceberRecebidaParcelasInfo
        objInfo = New ReceberRecebidaParcelasInfo()

        ' EOF or BOF means the recordset has no current row. The caller then gets an info
        ' object with only its initial values, and no column is read.
        If DefaultView.EOF OrElse DefaultView.BOF Then Return objInfo

        ' These four fields are copied with no IsColumnNull check. The same holds for Cliente_Prc,
        ' NomeCliente_ven, Calculado_ven, CorrecaoAtrasoPerson_ven, FechouVenda_prc,
        ' DataCadastro_prc and DataVisao_prc further down. Every other field is copied only when
        ' its column is not null.
        objInfo.Num_rrc = Num_rrc
        objInfo.Empresa_prc = Empresa_prc
        objInfo.Obra_Prc = Obra_Prc
        objInfo.NumVend_prc = NumVend_prc

        ' This is the pattern for every guarded column. When the column is null, the info property
        ' keeps the value the ReceberRecebidaParcelasInfo constructor gave it, so a null and that
        ' initial value look the same to the caller. The string passed to IsColumnNull must match
        ' the column name exactly; renaming the property alone leaves the check on the old name.
        If Not IsColumnNull("ValorCorrecao_prcVenda") Then
            objInfo.ValorCorrecao_prcVenda = ValorCorrecao_prcVenda
        End If

        If Not IsColumnNull("ValorCorrecaoAtr_prcVenda") Then
            objInfo.ValorCorrecaoAtr_prcVenda = ValorCorrecaoAtr_prcVenda
        End If

        If Not IsColumnNull("ValorJurosParc_prcVenda") Then
            objInfo.ValorJurosParc_prcVenda = ValorJurosParc_prcVenda
        End If

        If Not IsColumnNull("ValorMulta_prcVenda") Then
            objInfo.ValorMulta_prcVenda = ValorMulta_prcVenda
        End If

        If Not IsColumnNull("ValorJuros_prcVenda") Then
            objInfo.ValorJuros_prcVenda = ValorJuros_prcVenda
        End If

        If Not IsColumnNull("ValorAcres_prcVenda") Then
            objInfo.ValorAcres_prcVenda = ValorAcres_prcVenda
        End If

        If Not IsColumnNull("ValorDesconto_prcVenda") Then
            objInfo.ValorDesconto_prcVenda = ValorDesconto_prcVenda
        End If

        If Not IsColumnNull("VlrDescAdiant_prcVenda") Then
            objInfo.VlrDescAdiant_prcVenda = VlrDescAdiant_prcVenda
        End If

        If Not IsColumnNull("ValDescontoCusta_prc") Then
            objInfo.ValDescontoCusta_prc = ValDescontoCusta_prc
        End If

        If Not IsColumnNull("ValDescontoImposto_prc") Then
            objInfo.ValDescontoImposto_prc = ValDescontoImposto_prc
        End If

        If Not IsColumnNull("VlCorrecaoEmb_prcVenda") Then
            objInfo.VlCorrecaoEmb_prcVenda = VlCorrecaoEmb_prcVenda
        End If

        If Not IsColumnNull("ValorResiduo_Prc") Then
            objInfo.ValorResiduo_Prc = ValorResiduo_Prc
        End If

        If Not IsColumnNull("Valor_PrcVenda") Then
            objInfo.Valor_PrcVenda = Valor_PrcVenda
        End If

        If Not IsColumnNull("Tipo_Prc") Then
            objInfo.Tipo_Prc = Tipo_Prc
        End If

        If Not IsColumnNull("NumParc_prc") Then
            objInfo.NumParc_prc = NumParc_prc
        End If

        If Not IsColumnNull("NumParcGer_prc") Then
            objInfo.NumParcGer_prc = NumParcGer_prc
        End If

        If Not IsColumnNull("IdxReaj_Prc") Then
            objInfo.IdxReaj_Prc = IdxReaj_Prc
        End If

        If Not IsColumnNull("Multa_ven") Then
            objInfo.Multa_ven = Multa_ven
        End If

        If Not IsColumnNull("MultaFracionada_ven") Then
            objInfo.MultaFracionada_ven = MultaFracionada_ven
        End If

        If Not IsColumnNull("Juros_ven") Then
            objInfo.Juros_ven = Juros_ven
        End If

        If Not IsColumnNull("ComoParc_Prc") Then
            objInfo.ComoParc_Prc = ComoParc_Prc
        End If

        If Not IsColumnNull("TotParc_Prc") Then
            objInfo.TotParc_Prc = TotParc_Prc
        End If

        If Not IsColumnNull("ValorTaxaBol_Prc") Then
            objInfo.ValorTaxaBol_Prc = ValorTaxaBol_Prc
        End If

        If Not IsColumnNull("JurosParc_Prc") Then
            objInfo.JurosParc_Prc = JurosParc_Prc
        End If

        If Not IsColumnNull("AmortParc_Prc") Then
            objInfo.AmortParc_Prc = AmortParc_Prc
        End If

        If Not IsColumnNull("GrupoIdx_Prc") Then
            objInfo.GrupoIdx_Prc = GrupoIdx_Prc
        End If

        ' The date columns follow the same guard, so a null date leaves the info property at its
        ' constructed value rather than any sentinel date.
        If Not IsColumnNull("Data_Prc") Then
            objInfo.Data_Prc = Data_Prc
        End If

        If Not IsColumnNull("DataCad_ven") Then
            objInfo.DataCad_ven = DataCad_ven
        End If

        If Not IsColumnNull("Data_ven") Then
            objInfo.Data_ven = Data_ven
        End If

        If Not IsColumnNull("DataCancel_ven") Then
            objInfo.DataCancel_ven = DataCancel_ven
        End If

        If Not IsColumnNull("DataCessao_ven") Then
            objInfo.DataCessao_ven = DataCessao_ven
        End If

        If Not IsColumnNull("DtIdxParc_Prc") Then
            objInfo.DtIdxParc_Prc = DtIdxParc_Prc
        End If

        If Not IsColumnNull("DtJurParc_Prc") Then
            objInfo.DtJurParc_Prc = DtJurParc_Prc
        End If

        If Not IsColumnNull("DataPror_prc") Then
            objInfo.DataPror_prc = DataPror_prc
        End If

        If Not IsColumnNull("DtParc_Prc") Then
            objInfo.DtParc_Prc = DtParc_Prc
        End If

        If Not IsColumnNull("BegEndParc_Prc") Then
            objInfo.BegEndParc_Prc = BegEndParc_Prc
        End If

        If Not IsColumnNull("CobrarMulta_prc") Then
            objInfo.CobrarMulta_prc = CobrarMulta_prc
        End If

        If Not IsColumnNull("CobrarCorrecao_prc") Then
            objInfo.CobrarCorrecao_prc = CobrarCorrecao_prc
        End If

        If Not IsColumnNull("CobrarJurosAtr_prc") Then
            objInfo.CobrarJurosAtr_prc = CobrarJurosAtr_prc
        End If

        If Not IsColumnNull("ValPrincipalReal_PrcVenda") Then
            objInfo.ValPrincipalReal_PrcVenda = ValPrincipalReal_PrcVenda
        End If

        If Not IsColumnNull("ValJurosReal_PrcVenda") Then
            objInfo.ValJurosReal_PrcVenda = ValJurosReal_PrcVenda
        End If

        ' Unlike the blocks around them, these three reads have no null guard. What a null column
        ' yields here depends on the property getters themselves.
        objInfo.Cliente_Prc = Cliente_Prc
        objInfo.NomeCliente_ven = NomeCliente_ven
        objInfo.Calculado_ven = Calculado_ven

        If Not IsColumnNull("TIPO_ven") Then
            objInfo.TIPO_ven = TIPO_ven
        End If

        If Not IsColumnNull("Cap_Prc") Then
            objInfo.Cap_Prc = Cap_Prc
        End If

        If Not IsColumnNull("CapCorrecaoAtr_Prc") Then
            objInfo.CapCorrecaoAtr_Prc = CapCorrecaoAtr_Prc
        End If

        If Not IsColumnNull("CapJuros_Prc") Then
            objInfo.CapJuros_Prc = CapJuros_Prc
        End If

        If Not IsColumnNull("CapCorrecao_Prc") Then
            objInfo.CapCorrecao_Prc = CapCorrecao_Prc
        End If

        If Not IsColumnNull("CapMulta_Prc") Then
            objInfo.CapMulta_Prc = CapMulta_Prc
        End If

        If Not IsColumnNull("CapJurosAtr_Prc") Then
            objInfo.CapJurosAtr_Prc = CapJurosAtr_Prc
        End If

        If Not IsColumnNull("CapAcrescimo_Prc") Then
            objInfo.CapAcrescimo_Prc = CapAcrescimo_Prc
        End If

        If Not IsColumnNull("CapDesconto_Prc") Then
            objInfo.CapDesconto_Prc = CapDesconto_Prc
        End If

        If Not IsColumnNull("CapDescontoAntec_Prc") Then
            objInfo.CapDescontoAntec_Prc = CapDescontoAntec_Prc
        End If

        If Not IsColumnNull("CapTaxaBol_prc") Then
            objInfo.CapTaxaBol_prc = CapTaxaBol_prc
        End If

        If Not IsColumnNull("CapDescontoCusta_prc") Then
            objInfo.CapDescontoCusta_prc = CapDescontoCusta_prc
        End If

        If Not IsColumnNull("ObraFiscal_Ven") Then
            objInfo.ObraFiscal_Ven = ObraFiscal_Ven
        End If

        If Not IsColumnNull("ValorTot_Ven") Then
            objInfo.ValorTot_Ven = ValorTot_Ven
        End If

        If Not IsColumnNull("VlrVendLiq_Ven") Then
            objInfo.VlrVendLiq_Ven = VlrVendLiq_Ven
        End If

        If Not IsColumnNull("ValorDeposito_Venda") Then
            objInfo.ValorDeposito_Venda = ValorDeposito_Venda
        End If

        If Not IsColumnNull("AntecipaJurosLinear_ven") Then
            objInfo.AntecipaJurosLinear_ven = AntecipaJurosLinear_ven
        End If

        If Not IsColumnNull("PeriodoMesReajuste_ven") Then
            objInfo.PeriodoMesReajuste_ven = PeriodoMesReajuste_ven
        End If

        If Not IsColumnNull("ZerarCorrecaoNegativa_ven") Then
            objInfo.ZerarCorrecaoNegativa_ven = ZerarCorrecaoNegativa_ven
        End If

        If Not IsColumnNull("JuroAtrasoMensal_ven") Then
            objInfo.JuroAtrasoMensal_ven = JuroAtrasoMensal_ven
        End If

        If Not IsColumnNull("CapRepasse_Prc") Then
            objInfo.CapRepasse_Prc = CapRepasse_Prc
        End If

        If Not IsColumnNull("CorrecaoCrescente_ven") Then
            objInfo.CorrecaoCrescente_ven = CorrecaoCrescente_ven
        End If

        If Not IsColumnNull("Data_Dep") Then
            objInfo.Data_Dep = Data_Dep
        End If

        If Not IsColumnNull("SPEDPisCofins_ven") Then
            objInfo.SPEDPisCofins_ven = SPEDPisCofins_ven
        End If

        If Not IsColumnNull("ValProvisaoCurto_Ven") Then
            objInfo.ValProvisaoCurto_Ven = ValProvisaoCurto_Ven
        End If

        If Not IsColumnNull("ValProvisaoLongo_Ven") Then
            objInfo.ValProvisaoLongo_Ven = ValProvisaoLongo_Ven
        End If

        ' Read without a guard, unlike VlrPrincipal_PrcVenda just after it. Adding a guard here
        ' would make it match the guarded pattern.
        objInfo.CorrecaoAtrasoPerson_ven = CorrecaoAtrasoPerson_ven

        If Not IsColumnNull("VlrPrincipal_PrcVenda") Then
            objInfo.VlrPrincipal_PrcVenda = VlrPrincipal_PrcVenda
        End If

        If Not IsColumnNull("PorcSegJuros_prc") Then
            objInfo.PorcSegJuros_prc = PorcSegJuros_prc
        End If

        If Not IsColumnNull("DataSegJuros_prc") Then
            objInfo.DataSegJuros_prc = DataSegJuros_prc
        End If

        If Not IsColumnNull("CarenciaAtraso_prc") Then
            objInfo.CarenciaAtraso_prc = CarenciaAtraso_prc
        End If

        If Not IsColumnNull("CarenciaAtrasoCorrecao_prc") Then
            objInfo.CarenciaAtrasoCorrecao_prc = CarenciaAtrasoCorrecao_prc
        End If

        If Not IsColumnNull("CobrarJurosProRata_prc") Then
            objInfo.CobrarJurosProRata_prc = CobrarJurosProRata_prc
        End If

        If Not IsColumnNull("CobrarJurosProRataPrimeiroMes_prc") Then
            objInfo.CobrarJurosProRataPrimeiroMes_prc = CobrarJurosProRataPrimeiroMes_prc
        End If

        If Not IsColumnNull("StatusVenda_ven") Then
            objInfo.StatusVenda_ven = StatusVenda_ven
        End If

        If Not IsColumnNull("JurosAnual_ven") Then
            objInfo.JurosAnual_ven = JurosAnual_ven
        End If

        If Not IsColumnNull("PeriodoMesJuros_ven") Then
            objInfo.PeriodoMesJuros_ven = PeriodoMesJuros_ven
        End If

        If Not IsColumnNull("ParcelaReceberExcluidaVendaCancelada_prc") Then
            objInfo.ParcelaReceberExcluidaVendaCancelada_prc = ParcelaReceberExcluidaVendaCancelada_prc
        End If

        If Not IsColumnNull("VlrDistDescAntecipAVP") Then
            objInfo.VlrDistDescAntecipAVP = VlrDistDescAntecipAVP
        End If

        If Not IsColumnNull("DataProrrogacao_Prc") Then
            objInfo.DataProrrogacao_Prc = DataProrrogacao_Prc
        End If

        If Not IsColumnNull("NumCtp_Prc") Then
            objInfo.NumCtp_Prc = NumCtp_Prc
        End If

        If Not IsColumnNull("DataCad_Prc") Then
            objInfo.DataCad_Prc = DataCad_Prc
        End If

        If Not IsColumnNull("DataIniPeriodoAluguel_Prc") Then
            objInfo.DataIniPeriodoAluguel_Prc = DataIniPeriodoAluguel_Prc
        End If

        ' The last three fields are read unguarded as well. Nothing is read after them, so the
        ' returned object holds every column this method maps.
        objInfo.FechouVenda_prc = FechouVenda_prc
        objInfo.DataCadastro_prc = DataCadastro_prc
        objInfo.DataVisao_prc = DataVisao_prc


        ' A row with every guarded column null still returns an object with the key fields and the
        ' unguarded fields filled in.
        Return objInfo
    End Function

#End Region

#Region "Helpers"
<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters


#Region "Num_rrc"

    ''' <summary>
    ''' Every property in Parameters takes this form: the parameter name is @ followed by the
    ''' property name. Each Get calls UAUADODBUtil.CriaADODBAParameter again instead of returning a
    ''' stored instance, so two reads make two separate calls. Fixed-width SqlDbType entries such as
    ''' BigInt pass 0 as the size.
    ''' </summary>
    Public Shared ReadOnly Property Num_rrc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Num_rrc", SqlDbType.BigInt, 0)
        End Get
    End Property

#End Region

#Region "Empresa_prc"

    ''' <summary>
    ''' SmallInt in SQL Server holds values from -32768 to 32767, so Empresa_prc values outside that
    ''' range do not fit this parameter type.
    ''' </summary>
    Public Shared ReadOnly Property Empresa_prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Empresa_prc", SqlDbType.SmallInt, 0)
        End Get
    End Property

#End Region

#Region "Obra_Prc"

    Public Shared ReadOnly Property Obra_Prc() As UAUADODB.Parameter
        Get
            ' VarChar entries pass a nonzero size: 20 here, 3 for Tipo_Prc, and 5 for IdxReaj_Prc
            ' and ComoParc_Prc. Changing a column width means changing this number to match.
            Return UAUADODBUtil.CriaADODBAParameter("@Obra_Prc", SqlDbType.VarChar, 20)
        End Get
    End Property

#End Region

#Region "NumVend_prc"

    Public Shared ReadOnly Property NumVend_prc() As UAUADODB.Parameter
        Get
            ' NumVend_prc, NumParc_prc and NumParcGer_prc use Int, while Num_rrc uses BigInt.
            ' Values copied between them must fit the narrower type.
            Return UAUADODBUtil.CriaADODBAParameter("@NumVend_prc", SqlDbType.Int, 0)
        End Get
    End Property

#End Region

#Region "ValorCorrecao_prcVenda"

    Public Shared ReadOnly Property ValorCorrecao_prcVenda() As UAUADODB.Parameter
        Get
            ' From here on, the value columns use the UAUADODB.DataTypeEnum overload with
            ' adDouble, size 18 and an extra Short argument (the S suffix makes 2S a Short
            ' literal). That argument is 2 for most *_prcVenda values. It is 6 for
            ' ValDescontoCusta_prc, ValDescontoImposto_prc, ValorResiduo_Prc, Valor_PrcVenda,
            ' Multa_ven and ValorTaxaBol_Prc, and 15 for Juros_ven and JurosParc_Prc.
            Return UAUADODBUtil.CriaADODBAParameter("@ValorCorrecao_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorCorrecaoAtr_prcVenda"

    Public Shared ReadOnly Property ValorCorrecaoAtr_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorCorrecaoAtr_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorJurosParc_prcVenda"

    Public Shared ReadOnly Property ValorJurosParc_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosParc_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorMulta_prcVenda"

    Public Shared ReadOnly Property ValorMulta_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorMulta_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorJuros_prcVenda"

    Public Shared ReadOnly Property ValorJuros_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorJuros_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorAcres_prcVenda"

    Public Shared ReadOnly Property ValorAcres_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorAcres_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorDesconto_prcVenda"

    Public Shared ReadOnly Property ValorDesconto_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorDesconto_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "VlrDescAdiant_prcVenda"

    Public Shared ReadOnly Property VlrDescAdiant_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@VlrDescAdiant_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValDescontoCusta_prc"

    Public Shared ReadOnly Property ValDescontoCusta_prc() As UAUADODB.Parameter
        Get
            ' Passes 6S where the neighbouring *_prcVenda values pass 2S. This argument differs by
            ' column and should be copied per column, not assumed.
            Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "ValDescontoImposto_prc"

    Public Shared ReadOnly Property ValDescontoImposto_prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "VlCorrecaoEmb_prcVenda"

    Public Shared ReadOnly Property VlCorrecaoEmb_prcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmb_prcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
        End Get
    End Property

#End Region

#Region "ValorResiduo_Prc"

    Public Shared ReadOnly Property ValorResiduo_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorResiduo_Prc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "Valor_PrcVenda"

    Public Shared ReadOnly Property Valor_PrcVenda() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Valor_PrcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "Tipo_Prc"

    Public Shared ReadOnly Property Tipo_Prc() As UAUADODB.Parameter
        Get
            ' Tipo_Prc is the narrowest VarChar here at 3 characters.
            Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Prc", SqlDbType.VarChar, 3)
        End Get
    End Property

#End Region

#Region "NumParc_prc"

    Public Shared ReadOnly Property NumParc_prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumParc_prc", SqlDbType.Int, 0)
        End Get
    End Property

#End Region

#Region "NumParcGer_prc"

    Public Shared ReadOnly Property NumParcGer_prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_prc", SqlDbType.Int, 0)
        End Get
    End Property

#End Region

#Region "IdxReaj_Prc"

    Public Shared ReadOnly Property IdxReaj_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Prc", SqlDbType.VarChar, 5)
        End Get
    End Property

#End Region

#Region "Multa_ven"

    Public Shared ReadOnly Property Multa_ven() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Multa_ven", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "MultaFracionada_ven"

    Public Shared ReadOnly Property MultaFracionada_ven() As UAUADODB.Parameter
        Get
            ' Bit passes size 0 like the other fixed-width SqlDbType entries. It pairs with the
            ' guarded MultaFracionada_ven read in GetInfoData.
            Return UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_ven", SqlDbType.Bit, 0)
        End Get
    End Property

#End Region

#Region "Juros_ven"

    Public Shared ReadOnly Property Juros_ven() As UAUADODB.Parameter
        Get
            ' Passes 15S, as JurosParc_Prc does; this is the largest of the three values this
            ' class uses for that argument.
            Return UAUADODBUtil.CriaADODBAParameter("@Juros_ven", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
        End Get
    End Property

#End Region

#Region "ComoParc_Prc"

    Public Shared ReadOnly Property ComoParc_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ComoParc_Prc", SqlDbType.VarChar, 5)
        End Get
    End Property

#End Region

#Region "TotParc_Prc"

    Public Shared ReadOnly Property TotParc_Prc() As UAUADODB.Parameter
        Get
            ' TotParc_Prc is SmallInt, the same as Empresa_prc and GrupoIdx_Prc.
            Return UAUADODBUtil.CriaADODBAParameter("@TotParc_Prc", SqlDbType.SmallInt, 0)
        End Get
    End Property

#End Region

#Region "ValorTaxaBol_Prc"

    Public Shared ReadOnly Property ValorTaxaBol_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@ValorTaxaBol_Prc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
        End Get
    End Property

#End Region

#Region "JurosParc_Prc"

    Public Shared ReadOnly Property JurosParc_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@JurosParc_Prc", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
        End Get
    End Property

#End Region

#Region "AmortParc_Prc"

    Public Shared ReadOnly Property AmortParc_Prc() As UAUADODB.Parameter
        Get
            ' TinyInt, unlike the SmallInt used for TotParc_Prc and GrupoIdx_Prc. TinyInt in SQL
            ' Server holds only 0 to 255.
            Return UAUADODBUtil.CriaADODBAParameter("@AmortParc_Prc", SqlDbType.TinyInt, 0)
        End Get
    End Property

#End Region

#Region "GrupoIdx_Prc"

    Public Shared ReadOnly Property GrupoIdx_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_Prc", SqlDbType.SmallInt, 0)
        End Get
    End Property

#End Region

#Region "Data_Prc"

    Public Shared ReadOnly Property Data_Prc() As UAUADODB.Parameter
        Get
            ' This and each DateTime entry after it, through DtJurParc_Prc, pass size 0. SQL
            ' Server datetime starts at the year 1753, so .NET DateTime.MinValue is outside its
            ' range.
            Return UAUADODBUtil.CriaADODBAParameter("@Data_Prc", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "DataCad_ven"

    Public Shared ReadOnly Property DataCad_ven() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ven", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "Data_ven"

    Public Shared ReadOnly Property Data_ven() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@Data_ven", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "DataCancel_ven"

    Public Shared ReadOnly Property DataCancel_ven() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_ven", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "DataCessao_ven"

    Public Shared ReadOnly Property DataCessao_ven() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataCessao_ven", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "DtIdxParc_Prc"

    Public Shared ReadOnly Property DtIdxParc_Prc() As UAUADODB.Parameter
        Get
            Return UAUADODBUtil.CriaADODBAParameter("@DtIdxParc_Prc", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

#Region "DtJurParc_Prc"

    Public Shared ReadOnly Property DtJurParc_Prc() As UAUADODB.Parameter
        Get
            ' Last parameter defined in this class, pairing with the guarded DtJurParc_Prc read in
            ' GetInfoData.
            Return UAUADODBUtil.CriaADODBAParameter("@DtJurParc_Prc", SqlDbType.DateTime, 0)
        End Get
    End Property

#End Region

End Class
#End Region

End Class
