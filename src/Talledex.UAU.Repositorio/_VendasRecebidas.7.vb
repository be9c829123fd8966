' Copies the column values of the entity's current recordset row into a VendasRecebidasInfo
' object, and supplies a ready-made ADODB parameter for each of those columns. GetInfoData reads
' every value through the class's own column properties and checks most of them with IsColumnNull
' first. A database null therefore leaves the matching Info property at the value its constructor
' gave it. The nested Parameters class holds no state: each of its shared properties calls
' UAUADODBUtil.CriaADODBAParameter on every access, passing an "@"-prefixed name, a data type and
' a size. The only shared state is the cursor position of DefaultView, so the caller must move it
' to the wanted row before calling GetInfoData.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
    Inherits SqlClientEntity

#Region " GetInfoData "

    ''' <summary>
    ''' Produces a detached snapshot of whichever row DefaultView currently points at. Every value
    ''' is read through a property of this class, not from DefaultView directly, so the result
    ''' depends on which row the cursor is on when the call starts. To get a snapshot for each row,
    ''' the caller has to move the cursor and call this method once per row.
    ''' </summary>
    Public Function GetInfoData() As VendasRecebidasInfo

        ' Created before the guard, so the caller always gets an object and never Nothing.
        ' With no current row every property keeps whatever value the constructor left it.
        Dim objInfo As New VendasRecebidasInfo()

        ' The block is skipped when EOF or BOF is true, which in ADO means the recordset has
        ' no current row. That includes a cursor moved past the last row of a non-empty
        ' recordset.
        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then

            ' These three values, and the others written without an IsColumnNull test further
            ' down, are copied whatever the column holds. For them, the Info object receives
            ' whatever the property getter returns for the current row, including when the column
            ' is null.
            objInfo.Empresa_vrec = Me.Empresa_vrec
            objInfo.Num_VRec = Me.Num_VRec
            objInfo.Obra_VRec = Me.Obra_VRec

            ' Each guarded copy follows the same pattern. The string literal passed to
            ' IsColumnNull names the column that the next line reads, so renaming a property does
            ' not update the check above it. When the column is null, the assignment is skipped
            ' and the Info property keeps its constructor value.
            If Not IsColumnNull("Contrato_VRec") Then
                objInfo.Contrato_VRec = Me.Contrato_VRec

            End If

            If Not IsColumnNull("Vendedor_VRec") Then
                objInfo.Vendedor_VRec = Me.Vendedor_VRec

            End If

            If Not IsColumnNull("Cliente_VRec") Then
                objInfo.Cliente_VRec = Me.Cliente_VRec

            End If

            ' ValorTot_VRec, Juros_VRec, Multa_VRec and Desconto_VRec are all nullable-checked
            ' here. Their matching Parameters entries below use adDouble rather than a SqlDbType
            ' value.
            If Not IsColumnNull("ValorTot_VRec") Then
                objInfo.ValorTot_VRec = Me.ValorTot_VRec

            End If

            If Not IsColumnNull("Juros_VRec") Then
                objInfo.Juros_VRec = Me.Juros_VRec

            End If

            If Not IsColumnNull("Multa_VRec") Then
                objInfo.Multa_VRec = Me.Multa_VRec

            End If

            If Not IsColumnNull("Desconto_VRec") Then
                objInfo.Desconto_VRec = Me.Desconto_VRec

            End If

            ' User_VRec and UserStatus_VRec are both guarded here. Their parameters further down
            ' both use VarChar with size 8.
            If Not IsColumnNull("User_VRec") Then
                objInfo.User_VRec = Me.User_VRec

            End If

            If Not IsColumnNull("IntExt_VRec") Then
                objInfo.IntExt_VRec = Me.IntExt_VRec

            End If

            ' Data_VRec is guarded. With a null column, the Info object's date keeps its
            ' constructor value rather than any value taken from the row.
            If Not IsColumnNull("Data_VRec") Then
                objInfo.Data_VRec = Me.Data_VRec

            End If

            If Not IsColumnNull("Status_VRec") Then
                objInfo.Status_VRec = Me.Status_VRec

            End If

            If Not IsColumnNull("UserStatus_VRec") Then
                objInfo.UserStatus_VRec = Me.UserStatus_VRec

            End If

            If Not IsColumnNull("Acrescimo_VRec") Then
                objInfo.Acrescimo_VRec = Me.Acrescimo_VRec

            End If

            ' The flag-like columns from here to GerarResiduo_VRec are guarded one by one. Their
            ' parameters all use TinyInt with size 0.
            If Not IsColumnNull("PlanoIndexador_VRec") Then
                objInfo.PlanoIndexador_VRec = Me.PlanoIndexador_VRec

            End If

            If Not IsColumnNull("JurContrato_VRec") Then
                objInfo.JurContrato_VRec = Me.JurContrato_VRec

            End If

            If Not IsColumnNull("Adiantamento_VRec") Then
                objInfo.Adiantamento_VRec = Me.Adiantamento_VRec

            End If

            ' StatusEscritura_VRec and StatusCobranca_VRec match VarChar parameters of size 255,
            ' the widest text parameters declared in this class.
            If Not IsColumnNull("StatusEscritura_VRec") Then
                objInfo.StatusEscritura_VRec = Me.StatusEscritura_VRec

            End If

            If Not IsColumnNull("StatusCobranca_VRec") Then
                objInfo.StatusCobranca_VRec = Me.StatusCobranca_VRec

            End If

            If Not IsColumnNull("VlrCorretagem_VRec") Then
                objInfo.VlrCorretagem_VRec = Me.VlrCorretagem_VRec

            End If

            If Not IsColumnNull("VlrLiberarCorretor_VRec") Then
                objInfo.VlrLiberarCorretor_VRec = Me.VlrLiberarCorretor_VRec

            End If

            If Not IsColumnNull("ReajusteAnual_VRec") Then
                objInfo.ReajusteAnual_VRec = Me.ReajusteAnual_VRec

            End If

            If Not IsColumnNull("GerarResiduo_VRec") Then
                objInfo.GerarResiduo_VRec = Me.GerarResiduo_VRec

            End If

            ' CarenciaAtraso_VRec and RetroagirIdx_VRec are copied without a null check, in
            ' contrast to the guarded fields around them. Both match SmallInt parameters.
            objInfo.CarenciaAtraso_VRec = Me.CarenciaAtraso_VRec

            objInfo.RetroagirIdx_VRec = Me.RetroagirIdx_VRec

            ' The literal here is written with a lower-case "rec" ending to match the property
            ' DataBaseResiduo_Vrec. Any change to the casing or spelling has to keep the two in
            ' step.
            If Not IsColumnNull("DataBaseResiduo_Vrec") Then
                objInfo.DataBaseResiduo_Vrec = Me.DataBaseResiduo_Vrec

            End If

            ' CorrecaoAtr_VRec and CorrecaoProRata_VRec are copied unguarded, as are the other
            ' unchecked fields.
            objInfo.CorrecaoAtr_VRec = Me.CorrecaoAtr_VRec

            objInfo.CorrecaoProRata_VRec = Me.CorrecaoProRata_VRec

            ' Anexos_Vrec is guarded even though its parameter is a TinyInt like the unguarded
            ' correction fields just above. Which fields get a null check is set field by field,
            ' not by their type.
            If Not IsColumnNull("Anexos_Vrec") Then
                objInfo.Anexos_Vrec = Me.Anexos_Vrec

            End If

            If Not IsColumnNull("DataCessao_Vrec") Then
                objInfo.DataCessao_Vrec = Me.DataCessao_Vrec

            End If

            If Not IsColumnNull("DataCancel_Vrec") Then
                objInfo.DataCancel_Vrec = Me.DataCancel_Vrec

            End If

            ' CodDvg_Vrec and NumFin_Vrec are both guarded. Both match SmallInt parameters of size
            ' 0.
            If Not IsColumnNull("CodDvg_Vrec") Then
                objInfo.CodDvg_Vrec = Me.CodDvg_Vrec

            End If

            If Not IsColumnNull("NumFin_Vrec") Then
                objInfo.NumFin_Vrec = Me.NumFin_Vrec

            End If

            ' This is the longest unguarded run in the method, nine copies from
            ' AniversarioContr_Vrec through ValProvisaoLongo_VRec. None of them consults
            ' IsColumnNull before reading.
            objInfo.AniversarioContr_Vrec = Me.AniversarioContr_Vrec

            objInfo.CobrarTaxaBol_Vrec = Me.CobrarTaxaBol_Vrec

            objInfo.DataCad_Vrec = Me.DataCad_Vrec

            objInfo.AlmoxCentral_Vrec = Me.AlmoxCentral_Vrec

            objInfo.ObraFiscal_Vrec = Me.ObraFiscal_Vrec

            objInfo.TipoVenda_VRec = Me.TipoVenda_VRec

            objInfo.DiaRepasse_VRec = Me.DiaRepasse_VRec

            objInfo.ValProvisaoCurto_Vrec = Me.ValProvisaoCurto_Vrec

            objInfo.ValProvisaoLongo_VRec = Me.ValProvisaoLongo_VRec

            ' The two capital-provision text fields are guarded. Their parameters are VarChar with
            ' size 30, while the matching ValProvisao amounts above are copied unguarded.
            If Not IsColumnNull("CapProvisaoCurto_Vrec") Then
                objInfo.CapProvisaoCurto_Vrec = Me.CapProvisaoCurto_Vrec

            End If

            If Not IsColumnNull("CapProvisaoLongo_Vrec") Then
                objInfo.CapProvisaoLongo_Vrec = Me.CapProvisaoLongo_Vrec

            End If

            ' Three more copies run unguarded here, from CarenciaAtrasoCorrecao_Vrec to
            ' CobrarJurosRecPosChave_Vrec.
            objInfo.CarenciaAtrasoCorrecao_Vrec = Me.CarenciaAtrasoCorrecao_Vrec

            objInfo.AntecipaCorrecao_Vrec = Me.AntecipaCorrecao_Vrec

            objInfo.CobrarJurosRecPosChave_Vrec = Me.CobrarJurosRecPosChave_Vrec

            ' The contract start and end dates are each guarded separately. One can be null while
            ' the other is copied.
            If Not IsColumnNull("DataIniContrato_Vrec") Then
                objInfo.DataIniContrato_Vrec = Me.DataIniContrato_Vrec

            End If

            If Not IsColumnNull("DataFimContrato_Vrec") Then
                objInfo.DataFimContrato_Vrec = Me.DataFimContrato_Vrec

            End If

            ' TipoFianca_vrec is copied unguarded. The text, date and value fields for the same
            ' guarantee that follow are each guarded.
            objInfo.TipoFianca_vrec = Me.TipoFianca_vrec

            ' The three guarantee text fields share one pattern. Each has a VarChar parameter of
            ' size 150.
            If Not IsColumnNull("Txt1Fianca_vrec") Then
                objInfo.Txt1Fianca_vrec = Me.Txt1Fianca_vrec

            End If

            If Not IsColumnNull("Txt2Fianca_vrec") Then
                objInfo.Txt2Fianca_vrec = Me.Txt2Fianca_vrec

            End If

            If Not IsColumnNull("Txt3Fianca_vrec") Then
                objInfo.Txt3Fianca_vrec = Me.Txt3Fianca_vrec

            End If

            If Not IsColumnNull("DataFianca_vrec") Then
                objInfo.DataFianca_vrec = Me.DataFianca_vrec

            End If

            If Not IsColumnNull("ValFianca_vrec") Then
                objInfo.ValFianca_vrec = Me.ValFianca_vrec

            End If

            ' The fire-insurance name, policy, value and due-date fields are all guarded. The name
            ' is a VarChar of size 150, and the policy is a VarChar of size 50.
            If Not IsColumnNull("NomeSegIncendio_vrec") Then
                objInfo.NomeSegIncendio_vrec = Me.NomeSegIncendio_vrec

            End If

            If Not IsColumnNull("ApoliceSegIncendio_vrec") Then
                objInfo.ApoliceSegIncendio_vrec = Me.ApoliceSegIncendio_vrec

            End If

            If Not IsColumnNull("ValSegIncendio_vrec") Then
                objInfo.ValSegIncendio_vrec = Me.ValSegIncendio_vrec

            End If

            If Not IsColumnNull("DataVencSegIncendio_vrec") Then
                objInfo.DataVencSegIncendio_vrec = Me.DataVencSegIncendio_vrec

            End If

            ' MultaFracionada_Vrec and AntecipaJurosLinear_vrec are copied unguarded. Their
            ' parameters are the only Bit-typed ones in this class.
            objInfo.MultaFracionada_Vrec = Me.MultaFracionada_Vrec

            objInfo.AntecipaJurosLinear_vrec = Me.AntecipaJurosLinear_vrec

            objInfo.ValDescontoImposto_vrec = Me.ValDescontoImposto_vrec

            ' PeriodoMesReajuste_vrec and the three HistLanc fields that follow are each guarded.
            If Not IsColumnNull("PeriodoMesReajuste_vrec") Then
                objInfo.PeriodoMesReajuste_vrec = Me.PeriodoMesReajuste_vrec

            End If

            If Not IsColumnNull("HistLanc_vrec") Then
                objInfo.HistLanc_vrec = Me.HistLanc_vrec

            End If

            If Not IsColumnNull("HistLancRec_vrec") Then
                objInfo.HistLancRec_vrec = Me.HistLancRec_vrec

            End If

            If Not IsColumnNull("HistLancJurosCorrecao_vrec") Then
                objInfo.HistLancJurosCorrecao_vrec = Me.HistLancJurosCorrecao_vrec

            End If

            ' Five copies run unguarded here, from ZerarCorrecaoNegativa_vrec through
            ' CorrecaoAtrasoPerson_vrec.
            objInfo.ZerarCorrecaoNegativa_vrec = Me.ZerarCorrecaoNegativa_vrec

            objInfo.JuroAtrasoMensal_vrec = Me.JuroAtrasoMensal_vrec

            objInfo.CorrecaoCrescente_VRec = Me.CorrecaoCrescente_VRec

            objInfo.SPEDPisCofins_vrec = Me.SPEDPisCofins_vrec

            objInfo.CorrecaoAtrasoPerson_vrec = Me.CorrecaoAtrasoPerson_vrec

            ' ContratoCEF_vrec is guarded, while Atividade_vrec and the four provision amounts
            ' after it are not.
            If Not IsColumnNull("ContratoCEF_vrec") Then
                objInfo.ContratoCEF_vrec = Me.ContratoCEF_vrec

            End If

            objInfo.Atividade_vrec = Me.Atividade_vrec

            objInfo.ValProvisaoCurtoBaixa_vrec = Me.ValProvisaoCurtoBaixa_vrec

            objInfo.ValProvisaoLongoBaixa_vrec = Me.ValProvisaoLongoBaixa_vrec

            objInfo.ValProvisaoCurtoCessao_vrec = Me.ValProvisaoCurtoCessao_vrec

            objInfo.ValProvisaoLongoCessao_vrec = Me.ValProvisaoLongoCessao_vrec

            ' The two Baixa capital-provision fields and HistLancBaixaProvisao_vrec are guarded,
            ' in contrast to the unguarded Baixa and Cessao amounts just above.
            If Not IsColumnNull("CapProvisaoCurtoBaixa_vrec") Then
                objInfo.CapProvisaoCurtoBaixa_vrec = Me.CapProvisaoCurtoBaixa_vrec

            End If

            If Not IsColumnNull("CapProvisaoLongoBaixa_vrec") Then
                objInfo.CapProvisaoLongoBaixa_vrec = Me.CapProvisaoLongoBaixa_vrec

            End If

            If Not IsColumnNull("HistLancBaixaProvisao_vrec") Then
                objInfo.HistLancBaixaProvisao_vrec = Me.HistLancBaixaProvisao_vrec

            End If

            ' From Validador_vrec to RET_vrec the copies run unguarded. NumRet_vrec and
            ' NumCsf_vrec after them are guarded.
            objInfo.Validador_vrec = Me.Validador_vrec

            objInfo.JurosAnual_vrec = Me.JurosAnual_vrec

            objInfo.PeriodoMesJuros_vrec = Me.PeriodoMesJuros_vrec

            objInfo.ValPrestServico_vrec = Me.ValPrestServico_vrec

            objInfo.AnteciparCorrecaoProxPer_vrec = Me.AnteciparCorrecaoProxPer_vrec

            objInfo.RET_vrec = Me.RET_vrec

            If Not IsColumnNull("NumRet_vrec") Then
                objInfo.NumRet_vrec = Me.NumRet_vrec

            End If

            If Not IsColumnNull("NumCsf_vrec") Then
                objInfo.NumCsf_vrec = Me.NumCsf_vrec

            End If

            ' UtilizarDescUltimaParc_vrec is the last field copied, without a null check. Fields
            ' written after the guard only reach the caller if they are also copied in this block.
            objInfo.UtilizarDescUltimaParc_vrec = Me.UtilizarDescUltimaParc_vrec

        End If

        ' This point is reached on both paths, so with no current row the untouched object
        ' is returned rather than failing.
        Return objInfo

    End Function

#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' The nested Parameters class is marked ComVisible(False), so it is not exposed to COM
        ''' clients. Each property runs CriaADODBAParameter again on every read. Code that needs the
        ''' same parameter object more than once should keep the value it got, rather than read the
        ''' property again and compare or reuse it. For this SmallInt field the third argument is 0.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vrec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_VRec() As UAUADODB.Parameter
            Get
                ' Integer and date columns pass 0 as the size, while text columns pass their
                ' width.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_VRec", (SqlDbType.Int), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_VRec() As UAUADODB.Parameter
            Get
                ' The third argument is 5 here. ObraFiscal_Vrec below uses the same VarChar width
                ' of 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_VRec", (SqlDbType.VarChar), 5)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_VRec() As UAUADODB.Parameter
            Get
                ' Contrato_VRec, Vendedor_VRec and Cliente_VRec are all Int with size 0, like
                ' Num_VRec.
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_VRec", (SqlDbType.Int), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Vendedor_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Vendedor_VRec", (SqlDbType.Int), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cliente_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cliente_VRec", (SqlDbType.Int), 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTot_VRec() As UAUADODB.Parameter
            Get
                ' The adDouble parameters pass two trailing numbers instead of one, here 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Juros_VRec() As UAUADODB.Parameter
            Get
                ' Juros_VRec passes 18 and 15, unlike the other adDouble parameters in this class,
                ' which pass 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Juros_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Multa_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Multa_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Desconto_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desconto_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property User_VRec() As UAUADODB.Parameter
            Get
                ' User_VRec is a VarChar of width 8, the same as UserStatus_VRec.
                Return UAUADODBUtil.CriaADODBAParameter("@User_VRec", (SqlDbType.VarChar), 8)
            End Get
        End Property

        Public Shared ReadOnly Property IntExt_VRec() As UAUADODB.Parameter
            Get
                ' IntExt_VRec is the narrowest text parameter, with a width of 1.
                Return UAUADODBUtil.CriaADODBAParameter("@IntExt_VRec", (SqlDbType.VarChar), 1)
            End Get
        End Property

        Public Shared ReadOnly Property Data_VRec() As UAUADODB.Parameter
            Get
                ' Like every DateTime parameter in this class, Data_VRec passes a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_VRec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_VRec() As UAUADODB.Parameter
            Get
                ' TinyInt is the most common type among these parameters, and every TinyInt here
                ' passes 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property UserStatus_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UserStatus_VRec", (SqlDbType.VarChar), 8)
            End Get
        End Property

        Public Shared ReadOnly Property Acrescimo_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acrescimo_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PlanoIndexador_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PlanoIndexador_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurContrato_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurContrato_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Adiantamento_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adiantamento_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusEscritura_VRec() As UAUADODB.Parameter
            Get
                ' Both status-text parameters use 255, the largest width passed in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusEscritura_VRec", (SqlDbType.VarChar), 255)
            End Get
        End Property

        Public Shared ReadOnly Property StatusCobranca_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusCobranca_VRec", (SqlDbType.VarChar), 255)
            End Get
        End Property

        Public Shared ReadOnly Property VlrCorretagem_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrCorretagem_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlrLiberarCorretor_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrLiberarCorretor_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ReajusteAnual_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReajusteAnual_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarResiduo_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarResiduo_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_VRec() As UAUADODB.Parameter
            Get
                ' CarenciaAtraso_VRec and RetroagirIdx_VRec are SmallInt. GetInfoData copies both
                ' of them unguarded.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_VRec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property RetroagirIdx_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RetroagirIdx_VRec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaseResiduo_Vrec() As UAUADODB.Parameter
            Get
                ' The parameter name keeps the same mixed casing as the property,
                ' "@DataBaseResiduo_Vrec".
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaseResiduo_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtr_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtr_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoProRata_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoProRata_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Vrec() As UAUADODB.Parameter
            Get
                ' Anexos_Vrec is a TinyInt with size 0, although GetInfoData null-checks it.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCessao_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCessao_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCancel_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDvg_Vrec() As UAUADODB.Parameter
            Get
                ' CodDvg_Vrec and NumFin_Vrec are both SmallInt with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDvg_Vrec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumFin_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFin_Vrec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property AniversarioContr_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AniversarioContr_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTaxaBol_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaBol_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property AlmoxCentral_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AlmoxCentral_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_Vrec() As UAUADODB.Parameter
            Get
                ' ObraFiscal_Vrec uses the same VarChar width of 5 as Obra_VRec.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_Vrec", (SqlDbType.VarChar), 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoVenda_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoVenda_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiaRepasse_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiaRepasse_VRec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoCurto_Vrec() As UAUADODB.Parameter
            Get
                ' The provision amounts pass 18 and 6, like the other adDouble values except
                ' Juros_VRec.
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_Vrec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoLongo_VRec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_VRec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoCurto_Vrec() As UAUADODB.Parameter
            Get
                ' The capital-provision text parameters use a width of 30.
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurto_Vrec", (SqlDbType.VarChar), 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapProvisaoLongo_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongo_Vrec", (SqlDbType.VarChar), 30)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As UAUADODB.Parameter
            Get
                ' CarenciaAtrasoCorrecao_Vrec is the last SmallInt declared here.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_Vrec", (SqlDbType.SmallInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaCorrecao_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaCorrecao_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosRecPosChave_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosRecPosChave_Vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniContrato_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniContrato_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFimContrato_Vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimContrato_Vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoFianca_vrec() As UAUADODB.Parameter
            Get
                ' TipoFianca_vrec is a TinyInt, while its three text companions below are VarChar
                ' with width 150.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFianca_vrec", (SqlDbType.TinyInt), 0)
            End Get
        End Property

        Public Shared ReadOnly Property Txt1Fianca_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt1Fianca_vrec", (SqlDbType.VarChar), 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt2Fianca_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt2Fianca_vrec", (SqlDbType.VarChar), 150)
            End Get
        End Property

        Public Shared ReadOnly Property Txt3Fianca_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Txt3Fianca_vrec", (SqlDbType.VarChar), 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataFianca_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFianca_vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValFianca_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFianca_vrec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NomeSegIncendio_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeSegIncendio_vrec", (SqlDbType.VarChar), 150)
            End Get
        End Property

        Public Shared ReadOnly Property ApoliceSegIncendio_vrec() As UAUADODB.Parameter
            Get
                ' ApoliceSegIncendio_vrec is a VarChar of width 50, narrower than the 150 used by
                ' NomeSegIncendio_vrec.
                Return UAUADODBUtil.CriaADODBAParameter("@ApoliceSegIncendio_vrec", (SqlDbType.VarChar), 50)
            End Get
        End Property

        Public Shared ReadOnly Property ValSegIncendio_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSegIncendio_vrec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataVencSegIncendio_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencSegIncendio_vrec", (SqlDbType.DateTime), 0)
            End Get
        End Property

        Public Shared ReadOnly Property MultaFracionada_Vrec() As UAUADODB.Parameter
            Get
                ' MultaFracionada_Vrec and AntecipaJurosLinear_vrec pass SqlDbType.Bit with size
                ' 0. They are the only Bit parameters in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@MultaFracionada_Vrec", (SqlDbType.Bit), 0)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaJurosLinear_vrec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_vrec", (SqlDbType.Bit), 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoImposto_vrec() As UAUADODB.Parameter
            Get
                ' ValDescontoImposto_vrec is the last parameter declared in this class.
                ' GetInfoData copies more fields than there are properties here, so a field such
                ' as PeriodoMesReajuste_vrec has no entry in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_vrec", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

    End Class

End Class
