' Builds named database parameters and column-name strings for a table whose columns end in _infp,
' so command-building and row-reading code can name each field through a member instead of a
' hand-typed literal. The nested Parameters class turns each field into a parameter object through
' one factory call that fixes its @-prefixed name, its data type and its size figures. The nested
' column-names class returns the same field names without the prefix, so members with the same
' name in the two classes refer to the same field. Neither class holds state, and no member
' depends on another being called first.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

    Partial Public Class Parameters

        ''' <summary>
        ''' Every member of this class is a Shared getter that runs the factory again on each read,
        ''' and no field stores the result. A caller that needs one object across several steps
        ''' should keep the object it received rather than read the property again. TinyInt with a
        ''' size of 0 is the pattern used here for fixed-width integers, where no length applies;
        ''' its SQL Server range is 0 to 255.
        ''' </summary>
        Public Shared ReadOnly Property MotivoDesoneracaoICMS_infp() As UAUADODB.Parameter
            Get
                ' The name passed is the column name from the column-names class below with an @
                ' prefix, the form named parameters take in a SQL command. Renaming the string in
                ' one class and not the other breaks the pairing between the two.
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoDesoneracaoICMS_infp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property STPis_infp() As UAUADODB.Parameter
            Get
                ' For VarChar parameters the third argument is the maximum text length: 3 here,
                ' the same width passed for STCofins, CSOSN, STCBS and STCBSReg.
                Return UAUADODBUtil.CriaADODBAParameter("@STPis_infp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property STCofins_infp() As UAUADODB.Parameter
            Get
                ' This matches STPis exactly except for the name, so the two codes take the same
                ' 3-character limit. Longer text does not fit the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@STCofins_infp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTIcms_infp() As UAUADODB.Parameter
            Get
                ' Int with size 0 covers -2,147,483,648 to 2,147,483,647. NumSTIpi, NumCSOSN,
                ' NumSTCBS, NumCTCBS and their Reg versions share this type.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTIcms_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotBaseICMS_infp() As UAUADODB.Parameter
            Get
                ' Double parameters pass the ADO type enum rather than SqlDbType, followed by two
                ' numbers instead of one, and the factory accepts both forms. The ValTot totals in
                ' this group pass 21 and 6, while the per-charge values further down pass 18 and
                ' 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseICMS_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotICMS_infp() As UAUADODB.Parameter
            Get
                ' This has the same 21 and 6 shape as ValTotBaseICMS. All four ICMS totals in this
                ' run are declared identically apart from the name.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotICMS_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotOutras_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotOutras_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotIsenta_infp() As UAUADODB.Parameter
            Get
                ' This is the last of the four ICMS totals. The IPI totals later in the class
                ' repeat the same 21 and 6 figures.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotIsenta_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CodNatOper_infp() As UAUADODB.Parameter
            Get
                ' This allows 10 characters of text, the same as CodigoTbfi further down, so a
                ' longer code exceeds the parameter's declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@CodNatOper_infp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTIpi_infp() As UAUADODB.Parameter
            Get
                ' NumSTIpi is an Int, while the next member, NumApi, is a SmallInt. The choice of
                ' type sets the range of values each one can carry.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTIpi_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApi_infp() As UAUADODB.Parameter
            Get
                ' SmallInt covers -32,768 to 32,767, so a NumApi value outside that range does not
                ' fit this parameter's type. NumMscPlc and AnoPlc use the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@NumApi_infp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CEST_infp() As UAUADODB.Parameter
            Get
                ' CEST takes up to 7 characters, between the 6 of the ClassTrib codes and the 10
                ' of CodNatOper.
                Return UAUADODBUtil.CriaADODBAParameter("@CEST_infp", SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property NumCSOSN_infp() As UAUADODB.Parameter
            Get
                ' NumCSOSN is an Int and CSOSN, next, is a 3-character VarChar. The same
                ' number-plus-text pairing appears for NumSTCBS with STCBS, and for NumSTCBSReg
                ' with STCBSReg.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCSOSN_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CSOSN_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CSOSN_infp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemProduto_infp() As UAUADODB.Parameter
            Get
                ' OrigemProduto takes TinyInt, so values run from 0 to 255, as for
                ' MotivoDesoneracaoICMS at the top of the class.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemProduto_infp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCreditoSimplesNacional_infp() As UAUADODB.Parameter
            Get
                ' Percentages such as this one pass 18 and 15 after the double type, while the
                ' money value that follows passes 18 and 6. Only the second number differs between
                ' the two shapes.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCreditoSimplesNacional_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValCreditoSimplesNacional_infp() As UAUADODB.Parameter
            Get
                ' This pairs with the percentage above: same first number, 18, but 6 as the second
                ' number.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCreditoSimplesNacional_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPIFrete_infp() As UAUADODB.Parameter
            Get
                ' The IPI-over-charge fields come four at a time (base, value, Outras, Isenta) for
                ' Frete, then Seguro, then DespAcess, all with 18 and 6. A new charge type would
                ' need all four members here plus four matching names in the column class.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPIFrete_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIPIFrete_infp() As UAUADODB.Parameter
            Get
                ' This is the value slot of the Frete group, declared the same as its base.
                Return UAUADODBUtil.CriaADODBAParameter("@ValIPIFrete_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasIPIFrete_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPIFrete_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaIPIFrete_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPIFrete_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPISeguro_infp() As UAUADODB.Parameter
            Get
                ' The Seguro group begins here with the same base, value, Outras, Isenta order
                ' used for Frete.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPISeguro_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIPISeguro_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIPISeguro_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasIPISeguro_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPISeguro_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaIPISeguro_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPISeguro_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPIDespAcess_infp() As UAUADODB.Parameter
            Get
                ' The DespAcess group begins here and closes the twelve per-charge IPI parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPIDespAcess_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIPIDespAcess_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIPIDespAcess_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasIPIDespAcess_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPIDespAcess_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIsentaIPIDespAcess_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPIDespAcess_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotBaseIPI_infp() As UAUADODB.Parameter
            Get
                ' The four IPI totals return to the 21 and 6 shape of the ICMS totals, with a
                ' first number 3 higher than the 18 of the per-charge parts they sit beside.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseIPI_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotIPI_infp() As UAUADODB.Parameter
            Get
                ' This is the IPI counterpart of ValTotICMS, with an identical type and figures.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotIPI_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotOutrasIPI_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotOutrasIPI_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotIsentaIPI_infp() As UAUADODB.Parameter
            Get
                ' This ends the IPI totals. The members after it switch back to integer and text
                ' types.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotIsentaIPI_infp", DataTypeEnum.adDouble, 21, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumMscPlc_infp() As UAUADODB.Parameter
            Get
                ' NumMscPlc and AnoPlc are both SmallInt, and ContaPlc, two members down, is text.
                ' All three carry the Plc part in their names.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_infp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AnoPlc_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_infp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaPlc_infp() As UAUADODB.Parameter
            Get
                ' At 25 characters, ContaPlc allows the widest text of any parameter in this
                ' class.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_infp", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMSInter_infp() As UAUADODB.Parameter
            Get
                ' PorcICMSInter and PorcICMSUFDest take the 18 and 15 percentage shape. The base
                ' and value for UFDest that follow take 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMSInter_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMSUFDest_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMSUFDest_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseICMSUFDest_infp() As UAUADODB.Parameter
            Get
                ' This is the UFDest base, declared like the other ICMS and IPI money values.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseICMSUFDest_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSUFDest_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValICMSUFDest_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMSDiferido_infp() As UAUADODB.Parameter
            Get
                ' PorcICMSDiferido passes 18 and 6, and ValICMSDiferido below it passes the same
                ' figures.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMSDiferido_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSDiferido_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValICMSDiferido_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTbfi_infp() As UAUADODB.Parameter
            Get
                ' CodigoTbfi takes up to 10 characters, the same limit as CodNatOper.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTbfi_infp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property ValCMSDesonerado_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCMSDesonerado_infp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property STCBS_infp() As UAUADODB.Parameter
            Get
                ' The CBS and IBS fields start here: 3-character STCBS and 6-character
                ' ClassTribCBS codes, each followed by an Int number member.
                Return UAUADODBUtil.CriaADODBAParameter("@STCBS_infp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCBS_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBS_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ClassTribCBS_infp() As UAUADODB.Parameter
            Get
                ' ClassTribCBS allows 6 characters, one fewer than CEST, and ClassTribCBSReg
                ' repeats that width.
                Return UAUADODBUtil.CriaADODBAParameter("@ClassTribCBS_infp", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCTCBS_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCTCBS_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCBS_infp() As UAUADODB.Parameter
            Get
                ' Each CBS and IBS rate comes as a plain member and an Efetiva member, all passing
                ' 18 and 15.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCBS_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCBSEfetiva_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCBSEfetiva_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSUF_infp() As UAUADODB.Parameter
            Get
                ' The IBS rates split by UF and Municipio, and each split has its own Efetiva
                ' partner, so there are four IBS rate members in this run.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUF_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSUFEfetiva_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUFEfetiva_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSMunicipio_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipio_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSMunicipioEfetiva_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipioEfetiva_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCBSIBS_infp() As UAUADODB.Parameter
            Get
                ' The CBS/IBS base and values pass 18 and 2, unlike the 18 and 6 used for the ICMS
                ' and IPI values. The second number therefore follows the tax group rather than
                ' the kind of field.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValCBS_infp() As UAUADODB.Parameter
            Get
                ' This has the same 18 and 2 shape as the base above, as do the UF and Municipio
                ' IBS values that follow.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCBS_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSUF_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSMunicipio_infp() As UAUADODB.Parameter
            Get
                ' This ends the value members of the first CBS/IBS set.
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentReducaoCBS_infp() As UAUADODB.Parameter
            Get
                ' The two reduction percentages keep the 18 and 15 shape of the other rates.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentReducaoIBS_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property STCBSReg_infp() As UAUADODB.Parameter
            Get
                ' The Reg members repeat the CBS/IBS layout: a 3-character code, an Int number, a
                ' 6-character class code, three rates with 18 and 15 and three values with 18 and
                ' 2. They have no Efetiva rates and no base value.
                Return UAUADODBUtil.CriaADODBAParameter("@STCBSReg_infp", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCBSReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSReg_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ClassTribCBSReg_infp() As UAUADODB.Parameter
            Get
                ' This has the same 6-character width as ClassTribCBS, so a code that fits one
                ' fits the other.
                Return UAUADODBUtil.CriaADODBAParameter("@ClassTribCBSReg_infp", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCTCBSReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCTCBSReg_infp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCBSReg_infp() As UAUADODB.Parameter
            Get
                ' The three Reg rates follow the order CBS, IBS UF, IBS Municipio, the same order
                ' as the values after them.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCBSReg_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSUFReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUFReg_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIBSMunicipioReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipioReg_infp", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        ''' <summary>
        ''' The Reg values pass 18 and 2, matching the non-Reg CBS and IBS values.
        ''' </summary>
        Public Shared ReadOnly Property ValCBSReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCBSReg_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSUFReg_infp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUFReg_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSMunicipioReg_infp() As UAUADODB.Parameter
            Get
                ' As with every member above, this getter reads and keeps no field, so its result
                ' depends only on the literal arguments it passes.
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipioReg_infp", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

    End Class

    ' NOME DAS COLUNAS DE ItensNotaFiscalProduto
    <ComClass()>
    Partial Public Class ItensNotaFiscalProdutoColumnNames

        ''' <summary>
        ''' ComClass exposes this class to COM, which creates objects through a public parameterless
        ''' constructor. This empty constructor gives COM that entry point.
        ''' </summary>
        Public Sub New()
            ' The class names no base type, so this calls the Object constructor and does no other
            ' setup.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' These properties are instance members rather than Shared ones as in Parameters, because
        ''' COM clients reach members through an object. A caller creates an instance first and then
        ''' reads names from it. Each getter returns a fixed literal equal to its own property name.
        ''' </summary>
        Public ReadOnly Property Empresa_infp() As String
            Get
                Return "Empresa_infp"
            End Get
        End Property

        Public ReadOnly Property NumNf_infp() As String
            Get
                Return "NumNf_infp"
            End Get
        End Property

        ''' <summary>
        ''' Num_infp is the shortest name in the set. Like the others, it comes back exactly as
        ''' written, with no prefix.
        ''' </summary>
        Public ReadOnly Property Num_infp() As String
            Get
                Return "Num_infp"
            End Get
        End Property

        Public ReadOnly Property NumProd_infp() As String
            Get
                Return "NumProd_infp"
            End Get
        End Property

        Public ReadOnly Property DescrProd_infp() As String
            Get
                Return "DescrProd_infp"
            End Get
        End Property

        Public ReadOnly Property Unid_infp() As String
            Get
                Return "Unid_infp"
            End Get
        End Property

        ''' <summary>
        ''' Qtde_infp and ValUnit_infp return their names with the casing shown, and the getter
        ''' applies no case conversion.
        ''' </summary>
        Public ReadOnly Property Qtde_infp() As String
            Get
                Return "Qtde_infp"
            End Get
        End Property

        Public ReadOnly Property ValUnit_infp() As String
            Get
                Return "ValUnit_infp"
            End Get
        End Property

        Public ReadOnly Property PorcDescProd_infp() As String
            Get
                Return "PorcDescProd_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infp() As String
            Get
                Return "ValTotProd_infp"
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infp() As String
            Get
                Return "PorcIPI_Infp"
            End Get
        End Property

        Public ReadOnly Property ValIpi_infp() As String
            Get
                Return "ValIpi_infp"
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_infp() As String
            Get
                Return "IpiIncideICMS_infp"
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infp() As String
            Get
                Return "PorcICMS_Infp"
            End Get
        End Property

        Public ReadOnly Property PorcReduc_Infp() As String
            Get
                Return "PorcReduc_Infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_Infp() As String
            Get
                Return "ValBaseIcms_Infp"
            End Get
        End Property

        Public ReadOnly Property ValIcmsProd_infp() As String
            Get
                Return "ValIcmsProd_infp"
            End Get
        End Property

        ''' <summary>
        ''' St_infp is a separate name from StIPI_infp, STPis_infp and the other ST-prefixed
        ''' members, so a caller matching names must use the full string.
        ''' </summary>
        Public ReadOnly Property St_infp() As String
            Get
                Return "St_infp"
            End Get
        End Property

        Public ReadOnly Property ClassFisc_infp() As String
            Get
                Return "ClassFisc_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutras_infp() As String
            Get
                Return "ValOutras_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsenta_infp() As String
            Get
                Return "ValIsenta_infp"
            End Get
        End Property

        ''' <summary>
        ''' NCM, ExTIPI and CFOP come back in the capitals shown. Any code that compares these
        ''' strings sees exactly that form.
        ''' </summary>
        Public ReadOnly Property NCM_infp() As String
            Get
                Return "NCM_infp"
            End Get
        End Property

        Public ReadOnly Property ExTIPI_infp() As String
            Get
                Return "ExTIPI_infp"
            End Get
        End Property

        Public ReadOnly Property CFOP_infp() As String
            Get
                Return "CFOP_infp"
            End Get
        End Property

        Public ReadOnly Property IVA_infp() As String
            Get
                Return "IVA_infp"
            End Get
        End Property

        ''' <summary>
        ''' DebitaIPI_infp and PorcReducIPI_infp start the plain IPI names, and the base, Outras and
        ''' Isenta names follow in that order.
        ''' </summary>
        Public ReadOnly Property DebitaIPI_infp() As String
            Get
                Return "DebitaIPI_infp"
            End Get
        End Property

        Public ReadOnly Property PorcReducIPI_infp() As String
            Get
                Return "PorcReducIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infp() As String
            Get
                Return "ValBaseIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPI_infp() As String
            Get
                Return "ValOutrasIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPI_infp() As String
            Get
                Return "ValIsentaIPI_infp"
            End Get
        End Property

        ''' <summary>
        ''' From ValFrete onward the names form a grid. For each of Frete, Seguro and DespAcess
        ''' there are ICMS base, ICMS value, Outras and Isenta names, and the IPI versions repeat
        ''' the grid further down.
        ''' </summary>
        Public ReadOnly Property ValFrete_infp() As String
            Get
                Return "ValFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValSeguro_infp() As String
            Get
                Return "ValSeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_infp() As String
            Get
                Return "ValDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValDesconto_infp() As String
            Get
                Return "ValDesconto_infp"
            End Get
        End Property

        ''' <summary>
        ''' The Frete ICMS group begins here with base first, the same order the Seguro and
        ''' DespAcess groups use.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSFrete_infp() As String
            Get
                Return "ValBaseICMSFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSFrete_infp() As String
            Get
                Return "ValICMSFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasFrete_infp() As String
            Get
                Return "ValOutrasFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaFrete_infp() As String
            Get
                Return "ValIsentaFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseICMSSeguro_infp() As String
            Get
                Return "ValBaseICMSSeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSSeguro_infp() As String
            Get
                Return "ValICMSSeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasSeguro_infp() As String
            Get
                Return "ValOutrasSeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaSeguro_infp() As String
            Get
                Return "ValIsentaSeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseICMSDespAcess_infp() As String
            Get
                Return "ValBaseICMSDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSDespAcess_infp() As String
            Get
                Return "ValICMSDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasDespAcess_infp() As String
            Get
                Return "ValOutrasDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaDespAcess_infp() As String
            Get
                Return "ValIsentaDespAcess_infp"
            End Get
        End Property

        ''' <summary>
        ''' The Sub names put Sub at the end (ValBaseICMSSub, ValICMSSub, PorcICMSSub), unlike the
        ''' charge groups above, which end in the charge name.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSub_infp() As String
            Get
                Return "ValBaseICMSSub_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSSub_infp() As String
            Get
                Return "ValICMSSub_infp"
            End Get
        End Property

        Public ReadOnly Property PorcICMSSub_infp() As String
            Get
                Return "PorcICMSSub_infp"
            End Get
        End Property

        Public ReadOnly Property Tipo_infp() As String
            Get
                Return "Tipo_infp"
            End Get
        End Property

        ''' <summary>
        ''' NumSTPis and NumSTCofins appear here, while STPis and STCofins come after
        ''' MotivoDesoneracaoICMS. From that point on, the column list follows the same order as the
        ''' Parameters class.
        ''' </summary>
        Public ReadOnly Property NumSTPis_infp() As String
            Get
                Return "NumSTPis_infp"
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_infp() As String
            Get
                Return "NumSTCofins_infp"
            End Get
        End Property

        ''' <summary>
        ''' Pis and Cofins each get base, rate and value names with the Debito suffix, in the same
        ''' order for both.
        ''' </summary>
        Public ReadOnly Property ValBasePisDebito_infp() As String
            Get
                Return "ValBasePisDebito_infp"
            End Get
        End Property

        Public ReadOnly Property PorcPisDebito_infp() As String
            Get
                Return "PorcPisDebito_infp"
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_infp() As String
            Get
                Return "ValPisDebito_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_infp() As String
            Get
                Return "ValBaseCofinsDebito_infp"
            End Get
        End Property

        Public ReadOnly Property PorcCofinsDebito_infp() As String
            Get
                Return "PorcCofinsDebito_infp"
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_infp() As String
            Get
                Return "ValCofinsDebito_infp"
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infp() As String
            Get
                Return "CodigoEAN_infp"
            End Get
        End Property

        ''' <summary>
        ''' ModalidadeBaseICMS and ModalidadeBaseICMSSub pair the plain ICMS names with their Sub
        ''' counterparts.
        ''' </summary>
        Public ReadOnly Property ModalidadeBaseICMS_infp() As String
            Get
                Return "ModalidadeBaseICMS_infp"
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSSub_infp() As String
            Get
                Return "ModalidadeBaseICMSSub_infp"
            End Get
        End Property

        Public ReadOnly Property PorcMargemICMSSub_infp() As String
            Get
                Return "PorcMargemICMSSub_infp"
            End Get
        End Property

        Public ReadOnly Property PorcReducICMSSub_infp() As String
            Get
                Return "PorcReducICMSSub_infp"
            End Get
        End Property

        ''' <summary>
        ''' StIPI is spelled with a lower-case t, unlike STPis and STCofins below, and the returned
        ''' literal keeps that spelling.
        ''' </summary>
        Public ReadOnly Property StIPI_infp() As String
            Get
                Return "StIPI_infp"
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_infp() As String
            Get
                Return "MotivoDesoneracaoICMS_infp"
            End Get
        End Property

        Public ReadOnly Property STPis_infp() As String
            Get
                Return "STPis_infp"
            End Get
        End Property

        Public ReadOnly Property STCofins_infp() As String
            Get
                Return "STCofins_infp"
            End Get
        End Property

        Public ReadOnly Property NumSTIcms_infp() As String
            Get
                Return "NumSTIcms_infp"
            End Get
        End Property

        ''' <summary>
        ''' The four ValTot ICMS names here pair with the parameters that pass 21 and 6.
        ''' </summary>
        Public ReadOnly Property ValTotBaseICMS_infp() As String
            Get
                Return "ValTotBaseICMS_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotICMS_infp() As String
            Get
                Return "ValTotICMS_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotOutras_infp() As String
            Get
                Return "ValTotOutras_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotIsenta_infp() As String
            Get
                Return "ValTotIsenta_infp"
            End Get
        End Property

        Public ReadOnly Property CodNatOper_infp() As String
            Get
                Return "CodNatOper_infp"
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_infp() As String
            Get
                Return "NumSTIpi_infp"
            End Get
        End Property

        Public ReadOnly Property NumApi_infp() As String
            Get
                Return "NumApi_infp"
            End Get
        End Property

        Public ReadOnly Property CEST_infp() As String
            Get
                Return "CEST_infp"
            End Get
        End Property

        Public ReadOnly Property NumCSOSN_infp() As String
            Get
                Return "NumCSOSN_infp"
            End Get
        End Property

        Public ReadOnly Property CSOSN_infp() As String
            Get
                Return "CSOSN_infp"
            End Get
        End Property

        ''' <summary>
        ''' OrigemProduto_infp pairs with the TinyInt parameter of the same name, so values read
        ''' under this column fall in the 0 to 255 range.
        ''' </summary>
        Public ReadOnly Property OrigemProduto_infp() As String
            Get
                Return "OrigemProduto_infp"
            End Get
        End Property

        Public ReadOnly Property PorcCreditoSimplesNacional_infp() As String
            Get
                Return "PorcCreditoSimplesNacional_infp"
            End Get
        End Property

        Public ReadOnly Property ValCreditoSimplesNacional_infp() As String
            Get
                Return "ValCreditoSimplesNacional_infp"
            End Get
        End Property

        ''' <summary>
        ''' The IPI-over-charge names repeat base, value, Outras and Isenta for Frete, Seguro and
        ''' DespAcess, in the same order as the parameters, giving twelve names in all.
        ''' </summary>
        Public ReadOnly Property ValBaseIPIFrete_infp() As String
            Get
                Return "ValBaseIPIFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValIPIFrete_infp() As String
            Get
                Return "ValIPIFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPIFrete_infp() As String
            Get
                Return "ValOutrasIPIFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPIFrete_infp() As String
            Get
                Return "ValIsentaIPIFrete_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseIPISeguro_infp() As String
            Get
                Return "ValBaseIPISeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValIPISeguro_infp() As String
            Get
                Return "ValIPISeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPISeguro_infp() As String
            Get
                Return "ValOutrasIPISeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPISeguro_infp() As String
            Get
                Return "ValIsentaIPISeguro_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseIPIDespAcess_infp() As String
            Get
                Return "ValBaseIPIDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValIPIDespAcess_infp() As String
            Get
                Return "ValIPIDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPIDespAcess_infp() As String
            Get
                Return "ValOutrasIPIDespAcess_infp"
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPIDespAcess_infp() As String
            Get
                Return "ValIsentaIPIDespAcess_infp"
            End Get
        End Property

        ''' <summary>
        ''' These four IPI totals pair with the 21 and 6 parameters above.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIPI_infp() As String
            Get
                Return "ValTotBaseIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotIPI_infp() As String
            Get
                Return "ValTotIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotOutrasIPI_infp() As String
            Get
                Return "ValTotOutrasIPI_infp"
            End Get
        End Property

        Public ReadOnly Property ValTotIsentaIPI_infp() As String
            Get
                Return "ValTotIsentaIPI_infp"
            End Get
        End Property

        ''' <summary>
        ''' NumMscPlc, AnoPlc and ContaPlc pair with two SmallInt parameters and one 25-character
        ''' VarChar parameter.
        ''' </summary>
        Public ReadOnly Property NumMscPlc_infp() As String
            Get
                Return "NumMscPlc_infp"
            End Get
        End Property

        Public ReadOnly Property AnoPlc_infp() As String
            Get
                Return "AnoPlc_infp"
            End Get
        End Property

        Public ReadOnly Property ContaPlc_infp() As String
            Get
                Return "ContaPlc_infp"
            End Get
        End Property

        ''' <summary>
        ''' PorcICMSInter and PorcICMSUFDest pair with the 18 and 15 percentage parameters.
        ''' </summary>
        Public ReadOnly Property PorcICMSInter_infp() As String
            Get
                Return "PorcICMSInter_infp"
            End Get
        End Property

        Public ReadOnly Property PorcICMSUFDest_infp() As String
            Get
                Return "PorcICMSUFDest_infp"
            End Get
        End Property

        Public ReadOnly Property ValBaseICMSUFDest_infp() As String
            Get
                Return "ValBaseICMSUFDest_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSUFDest_infp() As String
            Get
                Return "ValICMSUFDest_infp"
            End Get
        End Property

        ''' <summary>
        ''' The Diferido rate and value names pair with parameters that both pass 18 and 6.
        ''' </summary>
        Public ReadOnly Property PorcICMSDiferido_infp() As String
            Get
                Return "PorcICMSDiferido_infp"
            End Get
        End Property

        Public ReadOnly Property ValICMSDiferido_infp() As String
            Get
                Return "ValICMSDiferido_infp"
            End Get
        End Property

        Public ReadOnly Property CodigoTbfi_infp() As String
            Get
                Return "CodigoTbfi_infp"
            End Get
        End Property

        Public ReadOnly Property ValCMSDesonerado_infp() As String
            Get
                Return "ValCMSDesonerado_infp"
            End Get
        End Property

        ''' <summary>
        ''' The CBS names start here and keep the same order as the CBS parameters, with the code
        ''' before its number.
        ''' </summary>
        Public ReadOnly Property STCBS_infp() As String
            Get
                Return "STCBS_infp"
            End Get
        End Property

        Public ReadOnly Property NumSTCBS_infp() As String
            Get
                Return "NumSTCBS_infp"
            End Get
        End Property

        Public ReadOnly Property ClassTribCBS_infp() As String
            Get
                Return "ClassTribCBS_infp"
            End Get
        End Property

        Public ReadOnly Property NumCTCBS_infp() As String
            Get
                Return "NumCTCBS_infp"
            End Get
        End Property

        Public ReadOnly Property PorcCBS_infp() As String
            Get
                Return "PorcCBS_infp"
            End Get
        End Property

        ''' <summary>
        ''' This is the last name in the class. Like the others it is an instance getter returning a
        ''' literal, so a new column needs a property of the same shape here and an @-prefixed
        ''' parameter in Parameters.
        ''' </summary>
        Public ReadOnly Property PorcCBSEfetiva_infp() As String
            Get
                Return "PorcCBSEfetiva_infp"
            End Get
        End Property

    End Class

End Class
