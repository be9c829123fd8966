' Copies one invoice-item row from a SQL-backed entity into a plain info object, and hands out
' ready-made ADODB parameters for that row's columns. GetInfoData reads whichever row DefaultView
' is positioned on, so callers must move the view to the wanted row before calling it. Inside that
' method, every column that can hold null is checked with IsColumnNull before it is read. The
' nested Parameters class pairs each column's "@" name with a SQL or ADODB type and a size, and
' builds the parameter each time it is read. When the CompiladoEm_NetFx constant is below 20, the
' file compiles with Option Strict Off and Option Explicit On; otherwise it compiles with Option
' Strict On.
#If CompiladoEm_NetFx < 20 Then
Option Strict Off
Option Explicit On
#Else
Option Strict On
#End If
Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Returns a separate info object on each call, built from the entity's current row. Assigning
    ''' values on the result only sets properties of that info instance; nothing is written back to
    ''' the row set. Calling it twice without moving the view gives two objects with the same
    ''' values.
    ''' </summary>
    Public Function GetInfoData() As ItensNotaFiscalProdutoInfo
        ' The object is created before the row check, so the method never returns Nothing. With no
        ' current row, the caller still gets a usable object, just with every property at its
        ' default.
        Dim info As New ItensNotaFiscalProdutoInfo()

        ' EOF or BOF is true when there is no current row. In that case no column is read, and the
        ' caller gets an info object that holds only its default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' These first three values are read without an IsColumnNull guard, as are the numeric
            ' and flag columns further down. The method therefore relies on the current row
            ' holding a value in each of them; only the guarded columns may be null.
            info.Empresa_infp = Empresa_infp
            info.NumNf_infp = NumNf_infp
            info.Num_infp = Num_infp

            ' Guard pattern used for every nullable column: IsColumnNull gets the column name as a
            ' string literal, and it must match the column in the view exactly. When the column is
            ' null, the property getter is never called and the info property keeps its default.
            ' For example, a row with a null NumProd_infp yields an info whose NumProd_infp was
            ' never assigned. A new nullable column needs the same guard, with its name spelled
            ' identically here and in Parameters.
            If Not Me.IsColumnNull("NumProd_infp") Then
                info.NumProd_infp = NumProd_infp
            End If

            ' DescrProd_infp pairs with the widest text parameter below (VarChar 1000), so long
            ' descriptions pass through here unchanged.
            If Not Me.IsColumnNull("DescrProd_infp") Then
                info.DescrProd_infp = DescrProd_infp
            End If

            If Not Me.IsColumnNull("Unid_infp") Then
                info.Unid_infp = Unid_infp
            End If

            ' Quantity, unit value, discount percentage and total are copied straight across with
            ' no null guard. Their parameters below are all adDouble.
            info.Qtde_infp = Qtde_infp
            info.ValUnit_infp = ValUnit_infp
            info.PorcDescProd_infp = PorcDescProd_infp
            info.ValTotProd_infp = ValTotProd_infp
            info.PorcIPI_Infp = PorcIPI_Infp
            info.ValIpi_infp = ValIpi_infp
            ' IpiIncideICMS_infp is unguarded, even though ModalidadeBaseICMS_infp, which is also
            ' TinyInt in Parameters, is guarded. Nullability here follows each column, not the
            ' data type.
            info.IpiIncideICMS_infp = IpiIncideICMS_infp
            info.PorcICMS_Infp = PorcICMS_Infp
            info.PorcReduc_Infp = PorcReduc_Infp
            info.ValBaseIcms_Infp = ValBaseIcms_Infp
            info.ValIcmsProd_infp = ValIcmsProd_infp

            ' St_infp and ClassFisc_infp are short text codes (VarChar 3 and 20 in Parameters) and
            ' may be null, so each one is guarded on its own.
            If Not Me.IsColumnNull("St_infp") Then
                info.St_infp = St_infp
            End If

            If Not Me.IsColumnNull("ClassFisc_infp") Then
                info.ClassFisc_infp = ClassFisc_infp
            End If

            ' The "other" and "exempt" amounts go through unguarded, like the rest of the adDouble
            ' values.
            info.ValOutras_infp = ValOutras_infp
            info.ValIsenta_infp = ValIsenta_infp

            ' NCM_infp, ExTIPI_infp, CFOP_infp and IVA_infp are guarded one by one. If only some
            ' are null, the info gets a mix of copied values and defaults.
            If Not Me.IsColumnNull("NCM_infp") Then
                info.NCM_infp = NCM_infp
            End If

            If Not Me.IsColumnNull("ExTIPI_infp") Then
                info.ExTIPI_infp = ExTIPI_infp
            End If

            If Not Me.IsColumnNull("CFOP_infp") Then
                info.CFOP_infp = CFOP_infp
            End If

            ' IVA_infp is numeric (adDouble in Parameters) but nullable, unlike most numeric
            ' columns in this method, so it keeps its guard.
            If Not Me.IsColumnNull("IVA_infp") Then
                info.IVA_infp = IVA_infp
            End If

            ' DebitaIPI_infp is a Bit column and is copied directly. The IPI base, reduction,
            ' other and exempt amounts that follow are unguarded doubles.
            info.DebitaIPI_infp = DebitaIPI_infp
            info.PorcReducIPI_infp = PorcReducIPI_infp
            info.ValBaseIPI_infp = ValBaseIPI_infp
            info.ValOutrasIPI_infp = ValOutrasIPI_infp
            info.ValIsentaIPI_infp = ValIsentaIPI_infp
            ' Freight, insurance, accessory expenses and discount come first, then their ICMS
            ' splits (base, value, other, exempt). All are unguarded, so their order does not
            ' matter; the grouping only mirrors the column layout.
            info.ValFrete_infp = ValFrete_infp
            info.ValSeguro_infp = ValSeguro_infp
            info.ValDespAcess_infp = ValDespAcess_infp
            info.ValDesconto_infp = ValDesconto_infp
            info.ValBaseICMSFrete_infp = ValBaseICMSFrete_infp
            info.ValICMSFrete_infp = ValICMSFrete_infp
            info.ValOutrasFrete_infp = ValOutrasFrete_infp
            info.ValIsentaFrete_infp = ValIsentaFrete_infp
            info.ValBaseICMSSeguro_infp = ValBaseICMSSeguro_infp
            info.ValICMSSeguro_infp = ValICMSSeguro_infp
            info.ValOutrasSeguro_infp = ValOutrasSeguro_infp
            info.ValIsentaSeguro_infp = ValIsentaSeguro_infp
            info.ValBaseICMSDespAcess_infp = ValBaseICMSDespAcess_infp
            info.ValICMSDespAcess_infp = ValICMSDespAcess_infp
            info.ValOutrasDespAcess_infp = ValOutrasDespAcess_infp
            info.ValIsentaDespAcess_infp = ValIsentaDespAcess_infp
            ' The ICMS substitution base, value and percentage, plus the Tipo_infp text column,
            ' are read without guards. Tipo_infp is the only VarChar copied this way.
            info.ValBaseICMSSub_infp = ValBaseICMSSub_infp
            info.ValICMSSub_infp = ValICMSSub_infp
            info.PorcICMSSub_infp = PorcICMSSub_infp
            info.Tipo_infp = Tipo_infp

            ' NumSTPis_infp and NumSTCofins_infp are Int columns that may be null. STPis_infp and
            ' STCofins_infp are separate columns, guarded further down.
            If Not Me.IsColumnNull("NumSTPis_infp") Then
                info.NumSTPis_infp = NumSTPis_infp
            End If

            If Not Me.IsColumnNull("NumSTCofins_infp") Then
                info.NumSTCofins_infp = NumSTCofins_infp
            End If

            ' The PIS and COFINS debit base, rate and value are copied unguarded. In Parameters,
            ' the two rate columns use a fourth argument of 15, while the base and value columns
            ' use 6.
            info.ValBasePisDebito_infp = ValBasePisDebito_infp
            info.PorcPisDebito_infp = PorcPisDebito_infp
            info.ValPisDebito_infp = ValPisDebito_infp
            info.ValBaseCofinsDebito_infp = ValBaseCofinsDebito_infp
            info.PorcCofinsDebito_infp = PorcCofinsDebito_infp
            info.ValCofinsDebito_infp = ValCofinsDebito_infp

            ' CodigoEAN_infp is text (VarChar 20) and nullable, so it is guarded.
            If Not Me.IsColumnNull("CodigoEAN_infp") Then
                info.CodigoEAN_infp = CodigoEAN_infp
            End If

            ' The two modality columns are TinyInt and nullable. The percentages after them
            ' (margin and reduction for substitution) are unguarded doubles.
            If Not Me.IsColumnNull("ModalidadeBaseICMS_infp") Then
                info.ModalidadeBaseICMS_infp = ModalidadeBaseICMS_infp
            End If

            If Not Me.IsColumnNull("ModalidadeBaseICMSSub_infp") Then
                info.ModalidadeBaseICMSSub_infp = ModalidadeBaseICMSSub_infp
            End If

            info.PorcMargemICMSSub_infp = PorcMargemICMSSub_infp
            info.PorcReducICMSSub_infp = PorcReducICMSSub_infp

            ' From here to OrigemProduto_infp, every column is guarded separately, so each one is
            ' either copied or left at its default, independently of the others.
            If Not Me.IsColumnNull("StIPI_infp") Then
                info.StIPI_infp = StIPI_infp
            End If

            If Not Me.IsColumnNull("MotivoDesoneracaoICMS_infp") Then
                info.MotivoDesoneracaoICMS_infp = MotivoDesoneracaoICMS_infp
            End If

            If Not Me.IsColumnNull("STPis_infp") Then
                info.STPis_infp = STPis_infp
            End If

            If Not Me.IsColumnNull("STCofins_infp") Then
                info.STCofins_infp = STCofins_infp
            End If

            ' NumSTIcms_infp, CodNatOper_infp, NumSTIpi_infp and NumApi_infp are nullable. A
            ' missing value leaves the matching info property untouched, not set to a sentinel
            ' value.
            If Not Me.IsColumnNull("NumSTIcms_infp") Then
                info.NumSTIcms_infp = NumSTIcms_infp
            End If

            If Not Me.IsColumnNull("CodNatOper_infp") Then
                info.CodNatOper_infp = CodNatOper_infp
            End If

            If Not Me.IsColumnNull("NumSTIpi_infp") Then
                info.NumSTIpi_infp = NumSTIpi_infp
            End If

            If Not Me.IsColumnNull("NumApi_infp") Then
                info.NumApi_infp = NumApi_infp
            End If

            If Not Me.IsColumnNull("CEST_infp") Then
                info.CEST_infp = CEST_infp
            End If

            ' NumCSOSN_infp and CSOSN_infp are guarded independently, so an info object can carry
            ' one of them without the other.
            If Not Me.IsColumnNull("NumCSOSN_infp") Then
                info.NumCSOSN_infp = NumCSOSN_infp
            End If

            If Not Me.IsColumnNull("CSOSN_infp") Then
                info.CSOSN_infp = CSOSN_infp
            End If

            If Not Me.IsColumnNull("OrigemProduto_infp") Then
                info.OrigemProduto_infp = OrigemProduto_infp
            End If

            ' Simples Nacional credit values and the IPI splits for freight, insurance and
            ' accessory expenses are all copied unguarded.
            info.PorcCreditoSimplesNacional_infp = PorcCreditoSimplesNacional_infp
            info.ValCreditoSimplesNacional_infp = ValCreditoSimplesNacional_infp
            info.ValBaseIPIFrete_infp = ValBaseIPIFrete_infp
            info.ValIPIFrete_infp = ValIPIFrete_infp
            info.ValOutrasIPIFrete_infp = ValOutrasIPIFrete_infp
            info.ValIsentaIPIFrete_infp = ValIsentaIPIFrete_infp
            info.ValBaseIPISeguro_infp = ValBaseIPISeguro_infp
            info.ValIPISeguro_infp = ValIPISeguro_infp
            info.ValOutrasIPISeguro_infp = ValOutrasIPISeguro_infp
            info.ValIsentaIPISeguro_infp = ValIsentaIPISeguro_infp
            info.ValBaseIPIDespAcess_infp = ValBaseIPIDespAcess_infp
            info.ValIPIDespAcess_infp = ValIPIDespAcess_infp
            info.ValOutrasIPIDespAcess_infp = ValOutrasIPIDespAcess_infp
            info.ValIsentaIPIDespAcess_infp = ValIsentaIPIDespAcess_infp

            ' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are read as three separate guarded
            ' columns. A row where only some are null produces an info with only those properties
            ' left at their defaults.
            If Not Me.IsColumnNull("NumMscPlc_infp") Then
                info.NumMscPlc_infp = NumMscPlc_infp
            End If

            If Not Me.IsColumnNull("AnoPlc_infp") Then
                info.AnoPlc_infp = AnoPlc_infp
            End If

            If Not Me.IsColumnNull("ContaPlc_infp") Then
                info.ContaPlc_infp = ContaPlc_infp
            End If

            ' The interstate, destination-state and deferred ICMS percentages and values are
            ' unguarded.
            info.PorcICMSInter_infp = PorcICMSInter_infp
            info.PorcICMSUFDest_infp = PorcICMSUFDest_infp
            info.ValBaseICMSUFDest_infp = ValBaseICMSUFDest_infp
            info.ValICMSUFDest_infp = ValICMSUFDest_infp
            info.PorcICMSDiferido_infp = PorcICMSDiferido_infp
            info.ValICMSDiferido_infp = ValICMSDiferido_infp

            ' CodigoTbfi_infp is the single nullable column between the two unguarded groups
            ' around it.
            If Not Me.IsColumnNull("CodigoTbfi_infp") Then
                info.CodigoTbfi_infp = CodigoTbfi_infp
            End If

            ' ValCMSDesonerado_infp is copied as it stands, with no null check.
            info.ValCMSDesonerado_infp = ValCMSDesonerado_infp

            ' The CBS status and classification columns are nullable and guarded one by one. The
            ' CBS/IBS rates, effective rates, base, values and reduction percentages after them
            ' are unguarded.
            If Not Me.IsColumnNull("STCBS_infp") Then
                info.STCBS_infp = STCBS_infp
            End If

            If Not Me.IsColumnNull("NumSTCBS_infp") Then
                info.NumSTCBS_infp = NumSTCBS_infp
            End If

            If Not Me.IsColumnNull("ClassTribCBS_infp") Then
                info.ClassTribCBS_infp = ClassTribCBS_infp
            End If

            If Not Me.IsColumnNull("NumCTCBS_infp") Then
                info.NumCTCBS_infp = NumCTCBS_infp
            End If

            info.PorcCBS_infp = PorcCBS_infp
            info.PorcCBSEfetiva_infp = PorcCBSEfetiva_infp
            info.PorcIBSUF_infp = PorcIBSUF_infp
            info.PorcIBSUFEfetiva_infp = PorcIBSUFEfetiva_infp
            info.PorcIBSMunicipio_infp = PorcIBSMunicipio_infp
            info.PorcIBSMunicipioEfetiva_infp = PorcIBSMunicipioEfetiva_infp
            info.ValBaseCBSIBS_infp = ValBaseCBSIBS_infp
            info.ValCBS_infp = ValCBS_infp
            info.ValIBSUF_infp = ValIBSUF_infp
            info.ValIBSMunicipio_infp = ValIBSMunicipio_infp
            info.PorcentReducaoCBS_infp = PorcentReducaoCBS_infp
            info.PorcentReducaoIBS_infp = PorcentReducaoIBS_infp

            ' The "Reg" group repeats the CBS pattern: four guarded status and classification
            ' columns, then unguarded rates and values. A new column in this group needs the same
            ' split between guarded and unguarded reads.
            If Not Me.IsColumnNull("STCBSReg_infp") Then
                info.STCBSReg_infp = STCBSReg_infp
            End If

            If Not Me.IsColumnNull("NumSTCBSReg_infp") Then
                info.NumSTCBSReg_infp = NumSTCBSReg_infp
            End If

            If Not Me.IsColumnNull("ClassTribCBSReg_infp") Then
                info.ClassTribCBSReg_infp = ClassTribCBSReg_infp
            End If

            If Not Me.IsColumnNull("NumCTCBSReg_infp") Then
                info.NumCTCBSReg_infp = NumCTCBSReg_infp
            End If

            info.PorcCBSReg_infp = PorcCBSReg_infp
            info.PorcIBSUFReg_infp = PorcIBSUFReg_infp
            info.PorcIBSMunicipioReg_infp = PorcIBSMunicipioReg_infp
            info.ValCBSReg_infp = ValCBSReg_infp
            info.ValIBSUFReg_infp = ValIBSUFReg_infp
            info.ValIBSMunicipioReg_infp = ValIBSMunicipioReg_infp
        End If

        ' Returns either the filled object or, when there is no current row, one holding only
        ' default values.
        Return info

    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property in Parameters calls CriaADODBAParameter every time it is read, passing the
        ''' column name prefixed with "@". For fixed-width SqlDbType values such as SmallInt, Int,
        ''' TinyInt and Bit, the size argument is 0. For VarChar, the size argument is the text
        ''' length given for that column.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_infp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_infp() As UAUADODB.Parameter
            Get
                ' NumNf_infp is the only Int among the first three columns; Empresa_infp and
                ' Num_infp are SmallInt.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumNf_infp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_infp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProd_infp() As UAUADODB.Parameter
            Get
                ' The size of 60 is passed along with VarChar, so callers building commands get
                ' the length from here and do not set it themselves.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_infp", System.Data.SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property DescrProd_infp() As UAUADODB.Parameter
            Get
                ' This is the largest text size in this class. A wider DescrProd_infp column would
                ' need this value changed to match.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DescrProd_infp", System.Data.SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_infp() As UAUADODB.Parameter
            Get
                ' Unid_infp is the shortest general text column, with a length of 5.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Unid_infp", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_infp() As UAUADODB.Parameter
            Get
                ' Monetary and quantity columns use a different overload: an ADODB DataTypeEnum
                ' (adDouble) followed by 18 and a Short. Most of them pass 6 as that Short; the
                ' exceptions appear below.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValUnit_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValUnit_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcDescProd_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcDescProd_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValTotProd_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotProd_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcIPI_Infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIPI_Infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIpi_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIpi_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property IpiIncideICMS_infp() As UAUADODB.Parameter
            Get
                ' IpiIncideICMS_infp uses SqlDbType.TinyInt with size 0, matching the unguarded
                ' read in GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IpiIncideICMS_infp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMS_Infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcICMS_Infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcReduc_Infp() As UAUADODB.Parameter
            Get
                ' PorcReduc_Infp passes 15 as the Short argument instead of the usual 6. Copying a
                ' neighbouring property as a template would silently change this value.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReduc_Infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(15, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcms_Infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIcms_Infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIcmsProd_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIcmsProd_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property St_infp() As UAUADODB.Parameter
            Get
                ' St_infp is VarChar 3, the same length as ExTIPI_infp, Tipo_infp and StIPI_infp.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@St_infp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property ClassFisc_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ClassFisc_infp", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ValOutras_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutras_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIsenta_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsenta_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property NCM_infp() As UAUADODB.Parameter
            Get
                ' NCM_infp is VarChar 8 and CFOP_infp is VarChar 7. Each size is given per column,
                ' not shared between them.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NCM_infp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property ExTIPI_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ExTIPI_infp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property CFOP_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CFOP_infp", System.Data.SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property IVA_infp() As UAUADODB.Parameter
            Get
                ' IVA_infp is adDouble with the usual 18 and 6, even though it is one of the
                ' nullable columns in GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IVA_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DebitaIPI_infp() As UAUADODB.Parameter
            Get
                ' DebitaIPI_infp is the Bit column in this class, created with size 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DebitaIPI_infp", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcReducIPI_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReducIPI_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPI_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIPI_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasIPI_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPI_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaIPI_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPI_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValFrete_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValFrete_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValSeguro_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValSeguro_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValDespAcess_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDespAcess_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValDesconto_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesconto_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMSFrete_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSFrete_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSFrete_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSFrete_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasFrete_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasFrete_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaFrete_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaFrete_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMSSeguro_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSSeguro_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSSeguro_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSSeguro_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasSeguro_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasSeguro_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaSeguro_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaSeguro_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMSDespAcess_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSDespAcess_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSDespAcess_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSDespAcess_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasDespAcess_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasDespAcess_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaDespAcess_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaDespAcess_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMSSub_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSSub_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSSub_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSSub_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMSSub_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcICMSSub_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_infp() As UAUADODB.Parameter
            Get
                ' Tipo_infp is VarChar 3, the text column that GetInfoData reads without a guard.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_infp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTPis_infp() As UAUADODB.Parameter
            Get
                ' NumSTPis_infp and NumSTCofins_infp are Int with size 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTPis_infp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCofins_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTCofins_infp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValBasePisDebito_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBasePisDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcPisDebito_infp() As UAUADODB.Parameter
            Get
                ' PorcPisDebito_infp and PorcCofinsDebito_infp pass 15, like PorcReduc_Infp. Their
                ' base and value companions pass 6.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcPisDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(15, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValPisDebito_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValPisDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCofinsDebito_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcCofinsDebito_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcCofinsDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(15, Short))
            End Get
        End Property

        Public Shared ReadOnly Property ValCofinsDebito_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValCofinsDebito_infp", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property CodigoEAN_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoEAN_infp", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ModalidadeBaseICMS_infp() As UAUADODB.Parameter
            Get
                ' Both modality columns are TinyInt with size 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMS_infp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ModalidadeBaseICMSSub_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMSSub_infp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcMargemICMSSub_infp() As UAUADODB.Parameter
            Get
                ' PorcMargemICMSSub_infp and PorcReducICMSSub_infp pass 8 and 5 instead of the 18
                ' and 6 used elsewhere. The values given here are the ones that go to the
                ' parameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcMargemICMSSub_infp", UAUADODB.DataTypeEnum.adDouble, 8, CType(5, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcReducICMSSub_infp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReducICMSSub_infp", UAUADODB.DataTypeEnum.adDouble, 8, CType(5, Short))
            End Get
        End Property

        Public Shared ReadOnly Property StIPI_infp() As UAUADODB.Parameter
            Get
                ' StIPI_infp is VarChar 3, the same length as St_infp, and is the last parameter
                ' defined in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@StIPI_infp", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property
    End Class

End Class
