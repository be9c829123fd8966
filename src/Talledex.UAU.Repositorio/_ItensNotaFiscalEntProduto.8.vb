' Copies the current row of the entity's DefaultView, column by column, into an
' ItensNotaFiscalEntProdutoInfo, and exposes a nested Parameters class whose shared properties
' build ADODB parameter descriptors named after the same columns. GetInfoData reads through
' same-named members of this object, so the caller must load the data and position DefaultView on
' the wanted row before calling it. Calling it again after moving the cursor yields a separate
' info object for the new row. The Parameters properties hold no state and do not depend on
' GetInfoData, so a command can be built from them without reading any row. Column names,
' parameter names and declared sizes appear as separate literals in each part, so they have to be
' kept aligned by hand when a column changes.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Data.SqlClient

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity
#Region "GetInfoData (CSLA Support)"
    ''' <summary>
    ''' Copies the current row of DefaultView into a new ItensNotaFiscalEntProdutoInfo. With no
    ''' current row (EOF or BOF) the block is skipped and the object keeps only its initial
    ''' values. A caller therefore cannot tell an empty result from a row of default values by
    ''' the return value alone. The class is MustInherit and Partial, so it is used through a
    ''' derived class and other parts may add members to it.
    ''' </summary>
    Public Function GetInfoData() As ItensNotaFiscalEntProdutoInfo

        ' The object is built before the row check so that one Return serves both the row and
        ' no-row paths. Any field not assigned below keeps whatever the
        ' ItensNotaFiscalEntProdutoInfo constructor gives it.
        Dim infoData As New ItensNotaFiscalEntProdutoInfo()

        ' The test is false when there is no current row, that is, when EOF or BOF is set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' These key columns, and the numeric amounts further down, are read with no
            ' IsColumnNull check, unlike the text and code columns. A null in one of them goes
            ' straight to the typed property.
            infoData.Empresa_infep = Empresa_infep
            ' NumNfe_infep and Num_infep both pair with Int parameters, while Empresa_infep pairs
            ' with SmallInt. The three key columns therefore do not share one width.
            infoData.NumNfe_infep = NumNfe_infep
            infoData.Num_infep = Num_infep
            ' A null column is not copied, so the info field keeps the value the new object
            ' starts with. The same pattern repeats for every column guarded by IsColumnNull
            ' below.
            If Not IsColumnNull("NumProd_infep") Then
                ' Each guard passes the column name as a string literal. That literal must name
                ' the same column as the property read inside the block, or the guard will test
                ' one column while the copy reads another.
                infoData.NumProd_infep = NumProd_infep
            End If
            If Not IsColumnNull("DescrProd_infep") Then
                ' The description is passed through as read, with no length check. Its parameter
                ' allows up to 1000 characters.
                infoData.DescrProd_infep = DescrProd_infep
            End If
            If Not IsColumnNull("Unid_infep") Then
                ' Unid_infep pairs with a 5-character parameter, so a unit read here that is
                ' longer than 5 characters exceeds the size declared for writing it back.
                infoData.Unid_infep = Unid_infep
            End If
            ' Quantity, unit value, discount and line total are copied independently. Nothing here
            ' checks that the total matches quantity times unit value, for example 3 × 10.5 =
            ' 31.5.
            infoData.Qtde_infep = Qtde_infep
            infoData.ValUnit_infep = ValUnit_infep
            infoData.PorcDescProd_infep = PorcDescProd_infep
            infoData.ValTotProd_infep = ValTotProd_infep
            ' PorcIPI_Infep, PorcICMS_Infep, PorcReduc_Infep and ValBaseIcms_Infep end in a
            ' capital-I Infep. The parameter names use the same spelling, so renaming one side
            ' means renaming the other.
            infoData.PorcIPI_Infep = PorcIPI_Infep
            infoData.ValIpi_infep = ValIpi_infep
            ' IpiIncideICMS_infep pairs with a TinyInt parameter, while CreditaIPI_infep further
            ' down pairs with Bit. The two flag-like columns accept different ranges.
            infoData.IpiIncideICMS_infep = IpiIncideICMS_infep
            infoData.PorcICMS_Infep = PorcICMS_Infep
            ' PorcReduc_Infep is the one value in this run whose parameter keeps 15 decimals
            ' instead of 6.
            infoData.PorcReduc_Infep = PorcReduc_Infep
            infoData.ValBaseIcms_Infep = ValBaseIcms_Infep
            infoData.ValIcmsProd_infep = ValIcmsProd_infep
            If Not IsColumnNull("St_infep") Then
                ' St_infep and ClassFisc_infep are guarded text codes whose parameters allow 3 and
                ' 20 characters.
                infoData.St_infep = St_infep
            End If
            If Not IsColumnNull("ClassFisc_infep") Then
                infoData.ClassFisc_infep = ClassFisc_infep
            End If
            infoData.ValOutras_infep = ValOutras_infep
            infoData.ValIsenta_infep = ValIsenta_infep
            If Not IsColumnNull("NCM_infep") Then
                ' NCM_infep and CFOP_infep are guarded. Their parameters are VarChar of 8 and 7,
                ' so a longer value read here exceeds the declared size on write.
                infoData.NCM_infep = NCM_infep
            End If
            If Not IsColumnNull("CFOP_infep") Then
                infoData.CFOP_infep = CFOP_infep
            End If
            ' CreditaIPI_infep is copied without a guard, even though its Bit parameter can carry
            ' null as a separate state. A null in the column reaches the typed property directly.
            infoData.CreditaIPI_infep = CreditaIPI_infep
            ' The IPI group of reduction, base, other and exempt follows the same unguarded
            ' pattern as the ICMS group above. Its parameters are 18, 6 throughout.
            infoData.PorcReducIPI_infep = PorcReducIPI_infep
            infoData.ValBaseIPI_infep = ValBaseIPI_infep
            infoData.ValOutrasIPI_infep = ValOutrasIPI_infep
            infoData.ValIsentaIPI_infep = ValIsentaIPI_infep
            ' ValFrete_infep, ValSeguro_infep, ValDespAcess_infep and ValDesconto_infep are
            ' followed by four-field groups of ValBase, Val, ValOutras and ValIsenta for Frete,
            ' Seguro and DespAcess in turn. The order matches the order of the parameter
            ' properties below.
            infoData.ValFrete_infep = ValFrete_infep
            infoData.ValSeguro_infep = ValSeguro_infep
            infoData.ValDespAcess_infep = ValDespAcess_infep
            infoData.ValDesconto_infep = ValDesconto_infep
            infoData.ValBaseICMSFrete_infep = ValBaseICMSFrete_infep
            infoData.ValICMSFrete_infep = ValICMSFrete_infep
            infoData.ValOutrasFrete_infep = ValOutrasFrete_infep
            infoData.ValIsentaFrete_infep = ValIsentaFrete_infep
            infoData.ValBaseICMSSeguro_infep = ValBaseICMSSeguro_infep
            infoData.ValICMSSeguro_infep = ValICMSSeguro_infep
            infoData.ValOutrasSeguro_infep = ValOutrasSeguro_infep
            infoData.ValIsentaSeguro_infep = ValIsentaSeguro_infep
            infoData.ValBaseICMSDespAcess_infep = ValBaseICMSDespAcess_infep
            infoData.ValICMSDespAcess_infep = ValICMSDespAcess_infep
            infoData.ValOutrasDespAcess_infep = ValOutrasDespAcess_infep
            infoData.ValIsentaDespAcess_infep = ValIsentaDespAcess_infep
            ' The Sub group reads base, value and percentage. PorcICMSSub_infep is declared 18, 6,
            ' while PorcMargemICMSSub_infep and PorcReducICMSSub_infep, read later, are declared
            ' 8, 5.
            infoData.ValBaseICMSSub_infep = ValBaseICMSSub_infep
            infoData.ValICMSSub_infep = ValICMSSub_infep
            infoData.PorcICMSSub_infep = PorcICMSSub_infep
            ' Tipo_infep is a 3-character text column read without a guard. St_infep, STPis_infep,
            ' STCofins_infep and StIPI_infep, the other 3-character codes, are all guarded.
            infoData.Tipo_infep = Tipo_infep
            If Not IsColumnNull("NumSTPis_infep") Then
                ' NumSTPis_infep and NumSTCofins_infep are guarded even though they are Int. A
                ' null leaves the info field at its initial value rather than passing a null to an
                ' integer property.
                infoData.NumSTPis_infep = NumSTPis_infep
            End If
            If Not IsColumnNull("NumSTCofins_infep") Then
                infoData.NumSTCofins_infep = NumSTCofins_infep
            End If
            ' The PIS and COFINS credit blocks each read base, percentage and value, with
            ' percentages at 18, 15 and the rest at 18, 6. A base of 200 at 2.5 would give 5, but
            ' the value is copied as stored and never recomputed here.
            infoData.ValBasePisCredito_infep = ValBasePisCredito_infep
            infoData.PorcPisCredito_infep = PorcPisCredito_infep
            infoData.ValPisCredito_infep = ValPisCredito_infep
            infoData.ValBaseCofinsCredito_infep = ValBaseCofinsCredito_infep
            infoData.PorcCofinsCredito_infep = PorcCofinsCredito_infep
            infoData.ValCofinsCredito_infep = ValCofinsCredito_infep
            If Not IsColumnNull("NaturezaCredito_infep") Then
                infoData.NaturezaCredito_infep = NaturezaCredito_infep
            End If
            If Not IsColumnNull("STPis_infep") Then
                infoData.STPis_infep = STPis_infep
            End If
            If Not IsColumnNull("STCofins_infep") Then
                infoData.STCofins_infep = STCofins_infep
            End If
            If Not IsColumnNull("NumSTIcms_infep") Then
                infoData.NumSTIcms_infep = NumSTIcms_infep
            End If
            If Not IsColumnNull("CodigoEAN_infep") Then
                infoData.CodigoEAN_infep = CodigoEAN_infep
            End If
            If Not IsColumnNull("ModalidadeBaseICMS_infep") Then
                infoData.ModalidadeBaseICMS_infep = ModalidadeBaseICMS_infep
            End If
            If Not IsColumnNull("ModalidadeBaseICMSSub_infep") Then
                infoData.ModalidadeBaseICMSSub_infep = ModalidadeBaseICMSSub_infep
            End If
            ' The margin and reduction percentages for Sub are unguarded. Their parameters allow
            ' at most 999.99999, so a margin of 1000 exceeds the declared precision when written
            ' back.
            infoData.PorcMargemICMSSub_infep = PorcMargemICMSSub_infep
            infoData.PorcReducICMSSub_infep = PorcReducICMSSub_infep
            If Not IsColumnNull("StIPI_infep") Then
                infoData.StIPI_infep = StIPI_infep
            End If
            If Not IsColumnNull("MotivoDesoneracaoICMS_infep") Then
                infoData.MotivoDesoneracaoICMS_infep = MotivoDesoneracaoICMS_infep
            End If
            If Not IsColumnNull("CodNatOper_infep") Then
                infoData.CodNatOper_infep = CodNatOper_infep
            End If
            If Not IsColumnNull("NumSTIpi_infep") Then
                ' NumSTIpi_infep through OrigemProduto_infep are all guarded. Any of them may be
                ' null in the row without the null reaching the typed properties.
                infoData.NumSTIpi_infep = NumSTIpi_infep
            End If
            If Not IsColumnNull("NumApi_infep") Then
                infoData.NumApi_infep = NumApi_infep
            End If
            If Not IsColumnNull("CEST_infep") Then
                infoData.CEST_infep = CEST_infep
            End If
            If Not IsColumnNull("NumCSOSN_infep") Then
                ' NumCSOSN_infep and CSOSN_infep are guarded separately. One can be copied while
                ' the other keeps its initial value.
                infoData.NumCSOSN_infep = NumCSOSN_infep
            End If
            If Not IsColumnNull("CSOSN_infep") Then
                infoData.CSOSN_infep = CSOSN_infep
            End If
            If Not IsColumnNull("OrigemProduto_infep") Then
                infoData.OrigemProduto_infep = OrigemProduto_infep
            End If
            ' PorcCreditoSimplesNacional_infep and ValCreditoSimplesNacional_infep form a
            ' percentage and value pair, both copied unguarded and with no arithmetic between
            ' them.
            infoData.PorcCreditoSimplesNacional_infep = PorcCreditoSimplesNacional_infep
            infoData.ValCreditoSimplesNacional_infep = ValCreditoSimplesNacional_infep
            ' The IPI breakdown repeats the Frete, Seguro and DespAcess grouping used for ICMS
            ' above, with four fields each in the order ValBase, Val, ValOutras, ValIsenta.
            infoData.ValBaseIPIFrete_infep = ValBaseIPIFrete_infep
            infoData.ValIPIFrete_infep = ValIPIFrete_infep
            infoData.ValOutrasIPIFrete_infep = ValOutrasIPIFrete_infep
            infoData.ValIsentaIPIFrete_infep = ValIsentaIPIFrete_infep
            infoData.ValBaseIPISeguro_infep = ValBaseIPISeguro_infep
            infoData.ValIPISeguro_infep = ValIPISeguro_infep
            infoData.ValOutrasIPISeguro_infep = ValOutrasIPISeguro_infep
            infoData.ValIsentaIPISeguro_infep = ValIsentaIPISeguro_infep
            infoData.ValBaseIPIDespAcess_infep = ValBaseIPIDespAcess_infep
            infoData.ValIPIDespAcess_infep = ValIPIDespAcess_infep
            infoData.ValOutrasIPIDespAcess_infep = ValOutrasIPIDespAcess_infep
            infoData.ValIsentaIPIDespAcess_infep = ValIsentaIPIDespAcess_infep
            If Not IsColumnNull("NumMscPlc_infep") Then
                ' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep are guarded one by one, so a
                ' row may carry some of the three and not others. The info object then holds a mix
                ' of copied and initial values.
                infoData.NumMscPlc_infep = NumMscPlc_infep
            End If
            If Not IsColumnNull("AnoPlc_infep") Then
                infoData.AnoPlc_infep = AnoPlc_infep
            End If
            If Not IsColumnNull("ContaPlc_infep") Then
                infoData.ContaPlc_infep = ContaPlc_infep
            End If
            If Not IsColumnNull("STCBS_infep") Then
                ' The code columns STCBS_infep, NumSTCBS_infep, ClassTribCBS_infep and
                ' NumCTCBS_infep are guarded, while every rate and amount after them is copied
                ' unguarded.
                infoData.STCBS_infep = STCBS_infep
            End If
            If Not IsColumnNull("NumSTCBS_infep") Then
                infoData.NumSTCBS_infep = NumSTCBS_infep
            End If
            If Not IsColumnNull("ClassTribCBS_infep") Then
                infoData.ClassTribCBS_infep = ClassTribCBS_infep
            End If
            If Not IsColumnNull("NumCTCBS_infep") Then
                infoData.NumCTCBS_infep = NumCTCBS_infep
            End If
            ' Each rate is read beside its Efetiva variant. Both are copied as stored, and no
            ' arithmetic here links them to each other or to the PorcentReducao columns.
            infoData.PorcCBS_infep = PorcCBS_infep
            infoData.PorcCBSEfetiva_infep = PorcCBSEfetiva_infep
            infoData.PorcIBSUF_infep = PorcIBSUF_infep
            infoData.PorcIBSUFEfetiva_infep = PorcIBSUFEfetiva_infep
            infoData.PorcIBSMunicipio_infep = PorcIBSMunicipio_infep
            infoData.PorcIBSMunicipioEfetiva_infep = PorcIBSMunicipioEfetiva_infep
            ' ValBaseCBSIBS_infep is the single base read before the three values that follow. A
            ' base of 500 at a rate of 2 would give 10, but each value is taken from the row
            ' rather than derived.
            infoData.ValBaseCBSIBS_infep = ValBaseCBSIBS_infep
            infoData.ValCBS_infep = ValCBS_infep
            infoData.ValIBSUF_infep = ValIBSUF_infep
            infoData.ValIBSMunicipio_infep = ValIBSMunicipio_infep
            infoData.PorcentReducaoCBS_infep = PorcentReducaoCBS_infep
            ' This is the last column copied. A column added to the row needs its own line inside
            ' the If block, or GetInfoData will leave its info field at the initial value.
            infoData.PorcentReducaoIBS_infep = PorcentReducaoIBS_infep
        End If
        ' This is always a new object and never Nothing, even when no row was read.
        Return infoData
    End Function
#End Region

#Region "Parameter Class"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every access and nothing is cached in
        ''' this class. Each name carries the @ prefix used for SQL Server parameters and must
        ''' match the parameter name in the SQL that uses it. For fixed-width types such as
        ''' SmallInt the third argument is 0. SmallInt holds -32768 to 32767.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_infep() As UAUADODB.Parameter
            Get
                ' Empresa_infep is the only SmallInt parameter in this class, so a company value
                ' above 32767 exceeds its declared type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_infep", SqlDbType.SmallInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' The factory is called again on each read of the property. A caller that sets a value
        ''' should keep the reference it received and set the value on that, not on a second read of
        ''' the property.
        ''' </summary>
        Public Shared ReadOnly Property NumNfe_infep() As UAUADODB.Parameter
            Get
                ' Int is a 32-bit signed value, from -2147483648 to 2147483647, and passes 0
                ' as its size like the other fixed-width types.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumNfe_infep", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Num_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_infep", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property NumProd_infep() As UAUADODB.Parameter
            Get
                ' For VarChar the third argument is the length in characters, so product
                ' numbers take up to 60.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_infep", SqlDbType.VarChar, 60)
            End Get
        End Property


        Public Shared ReadOnly Property DescrProd_infep() As UAUADODB.Parameter
            Get
                ' At 1000 characters this is the widest text parameter here.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DescrProd_infep", SqlDbType.VarChar, 1000)
            End Get
        End Property


        Public Shared ReadOnly Property Unid_infep() As UAUADODB.Parameter
            Get
                ' The unit allows only 5 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Unid_infep", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property Qtde_infep() As UAUADODB.Parameter
            Get
                ' Numeric values are declared as adDouble, an 8-byte binary float, with 18 and
                ' 6 as precision and scale. That leaves 12 digits before the point and 6
                ' after, for a largest magnitude of 999999999999.999999. A double carries only
                ' about 15 to 17 significant digits, so a value using all 18 digits may not
                ' round-trip exactly. A decimal such as 0.1 also has no exact binary form.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' The DataTypeEnum calls pass a fourth argument for scale, while the SqlDbType calls pass
        ''' only name, type and size. Changing a column between the two kinds changes the argument
        ''' count.
        ''' </summary>
        Public Shared ReadOnly Property ValUnit_infep() As UAUADODB.Parameter
            Get
                ' ValUnit_infep shares the 18, 6 declaration with Qtde_infep. A unit value of
                ' 0.1234567 has seven decimals, one more than the declared scale of 6.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValUnit_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcDescProd_infep() As UAUADODB.Parameter
            Get
                ' PorcDescProd_infep is a percentage but uses the 18, 6 layout of the amounts, not
                ' the 18, 15 of PorcReduc_Infep.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcDescProd_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValTotProd_infep() As UAUADODB.Parameter
            Get
                ' ValTotProd_infep is declared 18, 6, not the 21, 6 of the ValTot totals further
                ' down, despite the similar name.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotProd_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcIPI_Infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIPI_Infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIpi_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIpi_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' TinyInt accepts values such as 2 or 255, while the Bit used for CreditaIPI_infep carries
        ''' only 0 or 1. The two columns are not interchangeable.
        ''' </summary>
        Public Shared ReadOnly Property IpiIncideICMS_infep() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, so a negative value does not fit.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IpiIncideICMS_infep", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property PorcICMS_Infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcICMS_Infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcReduc_Infep() As UAUADODB.Parameter
            Get
                ' A scale of 15 inside a precision of 18 leaves only 3 integer digits. The
                ' range is therefore up to 999.999999999999999, which holds a percentage of
                ' 100 but not 1000.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReduc_Infep", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseIcms_Infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIcms_Infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIcmsProd_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIcmsProd_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property St_infep() As UAUADODB.Parameter
            Get
                ' This is a 3-character code, the same width as Tipo_infep, STPis_infep,
                ' STCofins_infep and StIPI_infep.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@St_infep", SqlDbType.VarChar, 3)
            End Get
        End Property


        ''' <summary>
        ''' ClassFisc_infep allows 20 characters, the same width as CodigoEAN_infep.
        ''' </summary>
        Public Shared ReadOnly Property ClassFisc_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ClassFisc_infep", SqlDbType.VarChar, 20)
            End Get
        End Property


        Public Shared ReadOnly Property ValOutras_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutras_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIsenta_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsenta_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property NCM_infep() As UAUADODB.Parameter
            Get
                ' This is limited to 8 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NCM_infep", SqlDbType.VarChar, 8)
            End Get
        End Property


        Public Shared ReadOnly Property CFOP_infep() As UAUADODB.Parameter
            Get
                ' This is limited to 7 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CFOP_infep", SqlDbType.VarChar, 7)
            End Get
        End Property


        Public Shared ReadOnly Property CreditaIPI_infep() As UAUADODB.Parameter
            Get
                ' Bit carries only 0 or 1, with null allowed as a separate state.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CreditaIPI_infep", SqlDbType.Bit, 0)
            End Get
        End Property


        ''' <summary>
        ''' PorcReducIPI_infep keeps 6 decimals, while PorcReduc_Infep keeps 15. The two reduction
        ''' percentages therefore carry different numbers of decimal places.
        ''' </summary>
        Public Shared ReadOnly Property PorcReducIPI_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReducIPI_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseIPI_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIPI_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValOutrasIPI_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPI_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIsentaIPI_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPI_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' ValFrete_infep starts a run of parameters that all repeat the 18, 6 double declaration
        ''' through PorcICMSSub_infep.
        ''' </summary>
        Public Shared ReadOnly Property ValFrete_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValFrete_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValSeguro_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValSeguro_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValDespAcess_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDespAcess_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValDesconto_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesconto_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' The Frete group follows the pattern ValBaseICMS, ValICMS, ValOutras and ValIsenta plus
        ''' the suffix. The Seguro and DespAcess groups below use the same pattern and order.
        ''' </summary>
        Public Shared ReadOnly Property ValBaseICMSFrete_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSFrete_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValICMSFrete_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSFrete_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValOutrasFrete_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasFrete_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIsentaFrete_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaFrete_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseICMSSeguro_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSSeguro_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValICMSSeguro_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSSeguro_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValOutrasSeguro_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasSeguro_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIsentaSeguro_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaSeguro_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseICMSDespAcess_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSDespAcess_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValICMSDespAcess_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSDespAcess_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValOutrasDespAcess_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasDespAcess_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValIsentaDespAcess_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaDespAcess_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseICMSSub_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSSub_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValICMSSub_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValICMSSub_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcICMSSub_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcICMSSub_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property Tipo_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_infep", SqlDbType.VarChar, 3)
            End Get
        End Property


        Public Shared ReadOnly Property NumSTPis_infep() As UAUADODB.Parameter
            Get
                ' The numeric ST references (NumSTPis, NumSTCofins, NumSTIcms) are Int, while
                ' the matching ST codes are VarChar 3.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTPis_infep", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property NumSTCofins_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTCofins_infep", SqlDbType.Int, 0)
            End Get
        End Property


        ''' <summary>
        ''' ValBasePisCredito_infep at 18, 6 pairs with PorcPisCredito_infep at 18, 15. A base of
        ''' 200 with a percentage of 2.5 would give 5, which is supplied through ValPisCredito_infep
        ''' rather than computed here.
        ''' </summary>
        Public Shared ReadOnly Property ValBasePisCredito_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBasePisCredito_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcPisCredito_infep() As UAUADODB.Parameter
            Get
                ' This has the same 18, 15 layout as PorcReduc_Infep: 3 integer digits and 15
                ' decimals.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcPisCredito_infep", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property


        Public Shared ReadOnly Property ValPisCredito_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValPisCredito_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValBaseCofinsCredito_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsCredito_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property PorcCofinsCredito_infep() As UAUADODB.Parameter
            Get
                ' This has the same 18, 15 layout: 3 integer digits and 15 decimals.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcCofinsCredito_infep", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property


        Public Shared ReadOnly Property ValCofinsCredito_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValCofinsCredito_infep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        Public Shared ReadOnly Property NaturezaCredito_infep() As UAUADODB.Parameter
            Get
                ' At 2 characters this is the shortest text parameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NaturezaCredito_infep", SqlDbType.VarChar, 2)
            End Get
        End Property


        Public Shared ReadOnly Property STPis_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@STPis_infep", SqlDbType.VarChar, 3)
            End Get
        End Property


        Public Shared ReadOnly Property STCofins_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@STCofins_infep", SqlDbType.VarChar, 3)
            End Get
        End Property


        ''' <summary>
        ''' NumSTIcms_infep is Int like NumSTPis_infep and NumSTCofins_infep, and it passes 0 as its
        ''' size.
        ''' </summary>
        Public Shared ReadOnly Property NumSTIcms_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTIcms_infep", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property ValTotBaseICMS_infep() As UAUADODB.Parameter
            Get
                ' The totals use precision 21 with scale 6, which gives 15 integer digits,
                ' three more than the per-line amounts at 18, 6. GetInfoData does not copy any
                ' of these four ValTot columns.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotBaseICMS_infep", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property


        ''' <summary>
        ''' ValTotICMS_infep has 15 integer digits, so it is declared to hold up to
        ''' 999999999999999.999999.
        ''' </summary>
        Public Shared ReadOnly Property ValTotICMS_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotICMS_infep", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValTotOutras_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotOutras_infep", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property


        Public Shared ReadOnly Property ValTotIsenta_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotIsenta_infep", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property


        Public Shared ReadOnly Property CodigoEAN_infep() As UAUADODB.Parameter
            Get
                ' This is stored as text of up to 20 characters rather than as a number, so
                ' leading zeros are kept.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoEAN_infep", SqlDbType.VarChar, 20)
            End Get
        End Property


        Public Shared ReadOnly Property ModalidadeBaseICMS_infep() As UAUADODB.Parameter
            Get
                ' This and ModalidadeBaseICMSSub_infep are TinyInt, limited to 0 to 255. In
                ' GetInfoData both are guarded by IsColumnNull.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMS_infep", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property ModalidadeBaseICMSSub_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMSSub_infep", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property PorcMargemICMSSub_infep() As UAUADODB.Parameter
            Get
                ' A precision of 8 with a scale of 5 leaves 3 integer digits, up to 999.99999.
                ' This is narrower than the 18, 6 used for the other percentages.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcMargemICMSSub_infep", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property


        Public Shared ReadOnly Property PorcReducICMSSub_infep() As UAUADODB.Parameter
            Get
                ' This has the same 8, 5 layout as the margin: at most 999.99999.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReducICMSSub_infep", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property


        ''' <summary>
        ''' StIPI_infep is VarChar 3 and is guarded in GetInfoData, unlike Tipo_infep, which has the
        ''' same width and is read unguarded.
        ''' </summary>
        Public Shared ReadOnly Property StIPI_infep() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@StIPI_infep", SqlDbType.VarChar, 3)
            End Get
        End Property


        Public Shared ReadOnly Property MotivoDesoneracaoICMS_infep() As UAUADODB.Parameter
            Get
                ' This is also TinyInt, 0 to 255, and is guarded by IsColumnNull in
                ' GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MotivoDesoneracaoICMS_infep", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CodNatOper_infep() As UAUADODB.Parameter
            Get
                ' This holds up to 10 characters. In GetInfoData it is guarded by
                ' IsColumnNull, so a null leaves the info field unset.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodNatOper_infep", SqlDbType.VarChar, 10)
            End Get
        End Property


    End Class
#End Region

End Class
