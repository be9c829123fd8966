' Copies the current row of this object's ADO recordset into a NotaFiscalEntTotalServicoInfo, and
' supplies ADO parameters named after the same columns. GetInfoData reads DefaultView as a
' UAUADODB recordset only to check the cursor position. It then takes each value from this class's
' same-named properties, calling IsColumnNull first for a subset of columns. The nested Parameters
' class needs no instance: each shared property builds one parameter through
' UAUADODBUtil.CriaADODBAParameter. Both parts name columns by literal string, so a renamed column
' must be changed in the IsColumnNull literals and in the parameter name strings alike.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity


#Region "Methods - Public - Functions"
    ''' <summary>
    ''' Obtém todos os dados do item corrente do <see cref="T:UAUADODB.Recordset" /> e insere em um objeto da classe <see cref="NotaFiscalEntTotalServicoInfo">NotaFiscalEntTotalServicoInfo</see>.
    ''' </summary>
    ''' <returns>Um objeto da classe <see cref="NotaFiscalEntTotalServicoInfo">NotaFiscalEntTotalServicoInfo</see> que contém os valores do item corrente do <see cref="T:UAUADODB.Recordset" />.</returns>
    Public Function GetInfoData() As NotaFiscalEntTotalServicoInfo
        ' The object is created before the position test so that both paths return this same
        ' instance; any field the block below skips keeps what the info class's own construction
        ' gave it.
        Dim dataInfo As New NotaFiscalEntTotalServicoInfo
        ' DirectCast needs DefaultView to be a UAUADODB.RecordsetClass at run time, or an
        ' InvalidCastException is thrown; if DefaultView is Nothing, the cast gives Nothing and
        ' reading rs.EOF throws a NullReferenceException. Values are not read through rs.Fields,
        ' so the caller must move the cursor to the wanted row before calling.
        Dim rs As UAUADODB.RecordsetClass = DirectCast(DefaultView, UAUADODB.RecordsetClass)
        ' The copy is skipped when there is no current row, which ADO reports by setting BOF or
        ' EOF to True. Even then a new object is returned, with every field at the value it had
        ' when it was created.
        If Not (rs.EOF OrElse rs.BOF) Then
            ' The unqualified names on the right are this class's instance properties. The nested
            ' Parameters class declares shared properties with the same names, but those are
            ' reached only as Parameters.Empresa_nfets and so on, and never here.
            dataInfo.Empresa_nfets = Empresa_nfets
            dataInfo.NumNfe_nfets = NumNfe_nfets
            ' For nullable columns the typed property is read only after IsColumnNull returns
            ' False. When the column is null, the dataInfo field is not assigned, so it keeps its
            ' initial value.
            If Not IsColumnNull("ISSNota_nfets") Then
                dataInfo.ISSNota_nfets = ISSNota_nfets
            End If
            If Not IsColumnNull("PorcISS_nfets") Then
                dataInfo.PorcISS_nfets = PorcISS_nfets
            End If
            ' This and the other unguarded lines read the typed property directly. A column that
            ' can hold null needs the IsColumnNull test used above if the info field is to keep
            ' its initial value in that case.
            dataInfo.ValTotServ_nfets = ValTotServ_nfets
            ' From here to DeduzirNfINSS_nfets, each tax has four columns in a fixed order: Porc,
            ' OrigemBaseCalc, Val and DeduzirNf. The taxes follow the order ISS, IRRF, PIS,
            ' COFINS, CSSL and INSS, and only PorcISS_nfets in this run has a null test.
            dataInfo.OrigemBaseCalcISS_nfets = OrigemBaseCalcISS_nfets
            dataInfo.ValISS_nfets = ValISS_nfets
            dataInfo.DeduzirNfISS_nfets = DeduzirNfISS_nfets
            ' The IRRF block repeats the ISS layout. A new column for one tax needs a line here
            ' and a matching property in Parameters, with the same name string in each.
            dataInfo.PorcIRRF_nfets = PorcIRRF_nfets
            dataInfo.OrigemBaseCalcIRRF_nfets = OrigemBaseCalcIRRF_nfets
            dataInfo.ValIRRF_nfets = ValIRRF_nfets
            dataInfo.DeduzirNfIRRF_nfets = DeduzirNfIRRF_nfets
            dataInfo.PorcPIS_nfets = PorcPIS_nfets
            dataInfo.OrigemBaseCalcPIS_nfets = OrigemBaseCalcPIS_nfets
            dataInfo.ValPIS_nfets = ValPIS_nfets
            dataInfo.DeduzirNfPIS_nfets = DeduzirNfPIS_nfets
            dataInfo.PorcCOFINS_nfets = PorcCOFINS_nfets
            dataInfo.OrigemBaseCalcCOFINS_nfets = OrigemBaseCalcCOFINS_nfets
            dataInfo.ValCOFINS_nfets = ValCOFINS_nfets
            dataInfo.DeduzirNfCOFINS_nfets = DeduzirNfCOFINS_nfets
            dataInfo.PorcCSSL_nfets = PorcCSSL_nfets
            dataInfo.OrigemBaseCalcCSSL_nfets = OrigemBaseCalcCSSL_nfets
            dataInfo.ValCSSL_nfets = ValCSSL_nfets
            dataInfo.DeduzirNfCSSL_nfets = DeduzirNfCSSL_nfets
            dataInfo.PorcINSS_nfets = PorcINSS_nfets
            dataInfo.OrigemBaseCalcINSS_nfets = OrigemBaseCalcINSS_nfets
            dataInfo.ValINSS_nfets = ValINSS_nfets
            dataInfo.DeduzirNfINSS_nfets = DeduzirNfINSS_nfets
            ' ValBenSociais_nfets is the only value between the per-tax blocks and the CodImposto
            ' columns that belongs to none of the six taxes.
            dataInfo.ValBenSociais_nfets = ValBenSociais_nfets
            ' All six CodImposto columns are guarded. ISS comes last in this run, although its
            ' Porc and Val columns come first above, so the order of these blocks carries no
            ' meaning beyond matching the column list.
            If Not IsColumnNull("CodImpostoIRRF_nfets") Then
                dataInfo.CodImpostoIRRF_nfets = CodImpostoIRRF_nfets
            End If
            If Not IsColumnNull("CodImpostoPIS_nfets") Then
                dataInfo.CodImpostoPIS_nfets = CodImpostoPIS_nfets
            End If
            If Not IsColumnNull("CodImpostoCOFINS_nfets") Then
                dataInfo.CodImpostoCOFINS_nfets = CodImpostoCOFINS_nfets
            End If
            ' The string passed to IsColumnNull must match the column name exactly. This tax is
            ' spelled CSSL in the CodImposto, Porc, OrigemBaseCalc, Val and Deduzir columns, but
            ' CSLL in NumCimpCSLL_nfets and CSLLPossuiDiferencaXML_nfets, so each literal must be
            ' kept as written.
            If Not IsColumnNull("CodImpostoCSSL_nfets") Then
                dataInfo.CodImpostoCSSL_nfets = CodImpostoCSSL_nfets
            End If
            If Not IsColumnNull("CodImpostoINSS_nfets") Then
                dataInfo.CodImpostoINSS_nfets = CodImpostoINSS_nfets
            End If
            If Not IsColumnNull("CodImpostoISS_nfets") Then
                dataInfo.CodImpostoISS_nfets = CodImpostoISS_nfets
            End If
            ' The PorcBaseCalculo and ValBaseCalculo pairs follow the same tax order as above, ISS
            ' first and INSS last, and none of them is checked with IsColumnNull.
            dataInfo.PorcBaseCalculoISS_nfets = PorcBaseCalculoISS_nfets
            dataInfo.ValBaseCalculoISS_nfets = ValBaseCalculoISS_nfets
            dataInfo.PorcBaseCalculoIRRF_nfets = PorcBaseCalculoIRRF_nfets
            dataInfo.ValBaseCalculoIRRF_nfets = ValBaseCalculoIRRF_nfets
            dataInfo.PorcBaseCalculoPIS_nfets = PorcBaseCalculoPIS_nfets
            dataInfo.ValBaseCalculoPIS_nfets = ValBaseCalculoPIS_nfets
            dataInfo.PorcBaseCalculoCOFINS_nfets = PorcBaseCalculoCOFINS_nfets
            dataInfo.ValBaseCalculoCOFINS_nfets = ValBaseCalculoCOFINS_nfets
            dataInfo.PorcBaseCalculoCSSL_nfets = PorcBaseCalculoCSSL_nfets
            dataInfo.ValBaseCalculoCSSL_nfets = ValBaseCalculoCSSL_nfets
            dataInfo.PorcBaseCalculoINSS_nfets = PorcBaseCalculoINSS_nfets
            dataInfo.ValBaseCalculoINSS_nfets = ValBaseCalculoINSS_nfets
            ' The IRRF deduction value and the PIS and COFINS credit base and credit values are
            ' copied unguarded, like the base-calculation pairs above.
            dataInfo.ValParcDeduzirIRRF_nfets = ValParcDeduzirIRRF_nfets
            dataInfo.ValBasePisCredito_nfets = ValBasePisCredito_nfets
            dataInfo.ValPisCredito_nfets = ValPisCredito_nfets
            dataInfo.ValBaseCofinsCredito_nfets = ValBaseCofinsCredito_nfets
            dataInfo.ValCofinsCredito_nfets = ValCofinsCredito_nfets
            ' Each NumCimp column is copied only when it is not null; Parameters declares all six
            ' as SqlDbType.Int.
            If Not IsColumnNull("NumCimpISS_nfets") Then
                dataInfo.NumCimpISS_nfets = NumCimpISS_nfets
            End If
            If Not IsColumnNull("NumCimpIRRF_nfets") Then
                dataInfo.NumCimpIRRF_nfets = NumCimpIRRF_nfets
            End If
            If Not IsColumnNull("NumCimpPIS_nfets") Then
                dataInfo.NumCimpPIS_nfets = NumCimpPIS_nfets
            End If
            If Not IsColumnNull("NumCimpCOFINS_nfets") Then
                dataInfo.NumCimpCOFINS_nfets = NumCimpCOFINS_nfets
            End If
            If Not IsColumnNull("NumCimpCSLL_nfets") Then
                dataInfo.NumCimpCSLL_nfets = NumCimpCSLL_nfets
            End If
            If Not IsColumnNull("NumCimpINSS_nfets") Then
                dataInfo.NumCimpINSS_nfets = NumCimpINSS_nfets
            End If
            ' In the INSSAdicional group, only TipoINSSAdicional_nfets is tested with
            ' IsColumnNull. Its origin, percentages, deduction flag and values are read directly.
            dataInfo.OrigemBaseCalcINSSAdicional_nfets = OrigemBaseCalcINSSAdicional_nfets
            dataInfo.PorcBaseCalculoINSSAdicional_nfets = PorcBaseCalculoINSSAdicional_nfets
            dataInfo.PorcINSSAdicional_nfets = PorcINSSAdicional_nfets
            dataInfo.DeduzirNfINSSAdicional_nfets = DeduzirNfINSSAdicional_nfets
            If Not IsColumnNull("TipoINSSAdicional_nfets") Then
                dataInfo.TipoINSSAdicional_nfets = TipoINSSAdicional_nfets
            End If
            dataInfo.ValINSSAdicional_nfets = ValINSSAdicional_nfets
            dataInfo.ValBaseCalculoINSSAdicional_nfets = ValBaseCalculoINSSAdicional_nfets
            ' The six PossuiDiferencaXML flags use CSLL, not CSSL, for that tax, in line with
            ' NumCimpCSLL_nfets. Parameters declares each of them as SqlDbType.Bit.
            dataInfo.ISSPossuiDiferencaXML_nfets = ISSPossuiDiferencaXML_nfets
            dataInfo.IRRFPossuiDiferencaXML_nfets = IRRFPossuiDiferencaXML_nfets
            dataInfo.PISPossuiDiferencaXML_nfets = PISPossuiDiferencaXML_nfets
            dataInfo.COFINSPossuiDiferencaXML_nfets = COFINSPossuiDiferencaXML_nfets
            dataInfo.CSLLPossuiDiferencaXML_nfets = CSLLPossuiDiferencaXML_nfets
            dataInfo.INSSPossuiDiferencaXML_nfets = INSSPossuiDiferencaXML_nfets
            ' CBS and the two IBS parts each carry a nominal and an Efetiva percentage, in the
            ' order CBS, IBSUF and IBSMunicipio. The three Val columns then follow in the same
            ' order, after one shared base value.
            dataInfo.PorcCBS_nfets = PorcCBS_nfets
            dataInfo.PorcCBSEfetiva_nfets = PorcCBSEfetiva_nfets
            dataInfo.PorcIBSUF_nfets = PorcIBSUF_nfets
            dataInfo.PorcIBSUFEfetiva_nfets = PorcIBSUFEfetiva_nfets
            dataInfo.PorcIBSMunicipio_nfets = PorcIBSMunicipio_nfets
            dataInfo.PorcIBSMunicipioEfetiva_nfets = PorcIBSMunicipioEfetiva_nfets
            dataInfo.ValBaseCBSIBS_nfets = ValBaseCBSIBS_nfets
            dataInfo.ValCBS_nfets = ValCBS_nfets
            dataInfo.ValIBSUF_nfets = ValIBSUF_nfets
            dataInfo.ValIBSMunicipio_nfets = ValIBSMunicipio_nfets
            ' The municipal IBS part is spelled IBSMun in the NumCimp and CodImposto columns but
            ' IBSMunicipio in the Porc and Val columns. Each literal must match its own column.
            If Not IsColumnNull("NumCimpCBS_nfets") Then
                dataInfo.NumCimpCBS_nfets = NumCimpCBS_nfets
            End If
            If Not IsColumnNull("NumCimpIBSUF_nfets") Then
                dataInfo.NumCimpIBSUF_nfets = NumCimpIBSUF_nfets
            End If
            If Not IsColumnNull("NumCimpIBSMun_nfets") Then
                dataInfo.NumCimpIBSMun_nfets = NumCimpIBSMun_nfets
            End If
            ' The reduction percentages come as one column for CBS and one for IBS, with no
            ' separate state and municipal IBS values.
            dataInfo.PorcentReducaoCBS_nfets = PorcentReducaoCBS_nfets
            dataInfo.PorcentReducaoIBS_nfets = PorcentReducaoIBS_nfets
            ' The three CBS and IBS CodImposto columns are guarded like the six CodImposto columns
            ' above.
            If Not IsColumnNull("CodImpostoCBS_nfets") Then
                dataInfo.CodImpostoCBS_nfets = CodImpostoCBS_nfets
            End If
            If Not IsColumnNull("CodImpostoIBSUF_nfets") Then
                dataInfo.CodImpostoIBSUF_nfets = CodImpostoIBSUF_nfets
            End If
            If Not IsColumnNull("CodImpostoIBSMun_nfets") Then
                dataInfo.CodImpostoIBSMun_nfets = CodImpostoIBSMun_nfets
            End If
        End If
        ' This result is never Nothing, even with no current row, so a non-Nothing return does
        ' not show that a row was read.
        Return dataInfo
    End Function
#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters


#Region "Parameter Names - Constants"
#End Region

#Region "Parameters - Getter - Shared Functions"
        ''' <summary>
        ''' Every property in Parameters is Shared and has only a getter that calls
        ''' CriaADODBAParameter again, so no parameter object is stored in this class. The name
        ''' passed is the column name with an @ prefix. Integer-like columns pass a SqlDbType value
        ''' and 0 as the third argument.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfets", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfe_nfets As UAUADODB.Parameter
            Get
                ' NumNfe_nfets passes SqlDbType.Int, whereas Empresa_nfets above passes SmallInt.
                ' The parameter types are chosen per column, not shared across columns.
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' ISSNota_nfets passes TinyInt, like the OrigemBaseCalc columns. GetInfoData, however,
        ''' tests ISSNota_nfets with IsColumnNull and copies the OrigemBaseCalc columns directly.
        ''' </summary>
        Public Shared ReadOnly Property ISSNota_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ISSNota_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Floating-point columns pass UAUADODB.DataTypeEnum.adDouble, an ADO type, instead of a
        ''' SqlDbType value. They also pass two trailing arguments, 18 and 6, so CriaADODBAParameter
        ''' is called in two argument forms within this class.
        ''' </summary>
        Public Shared ReadOnly Property PorcISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' ValTotServ_nfets has the same type and trailing arguments as every Porc and Val column
        ''' declared in this class except PorcCBS_nfets.
        ''' </summary>
        Public Shared ReadOnly Property ValTotServ_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotServ_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcISS_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValISS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Each DeduzirNf flag passes SqlDbType.Bit with 0 as the third argument.
        ''' </summary>
        Public Shared ReadOnly Property DeduzirNfISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' The IRRF properties follow the ISS group property for property, in the order Porc,
        ''' OrigemBaseCalc, Val and DeduzirNf that GetInfoData uses.
        ''' </summary>
        Public Shared ReadOnly Property PorcIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIRRF_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcIRRF_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIRRF_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfIRRF_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' The PIS and COFINS groups repeat the same four-property layout and argument values as
        ''' ISS and IRRF.
        ''' </summary>
        Public Shared ReadOnly Property PorcPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPIS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcPIS_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPIS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfPIS_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCOFINS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcCOFINS_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCOFINS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCOFINS_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' The name strings for this tax use CSSL, which is the spelling GetInfoData uses for the
        ''' Porc, OrigemBaseCalc, Val, DeduzirNf and CodImposto columns.
        ''' </summary>
        Public Shared ReadOnly Property PorcCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCSSL_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcCSSL_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCSSL_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCSSL_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' The INSS group completes the six four-property tax groups. It has the same types as the
        ''' other groups.
        ''' </summary>
        Public Shared ReadOnly Property PorcINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemBaseCalcINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcINSS_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValINSS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSS_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' ValBenSociais_nfets uses the same adDouble arguments as the tax values, although it sits
        ''' outside the tax groups.
        ''' </summary>
        Public Shared ReadOnly Property ValBenSociais_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBenSociais_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The CodImposto parameters are the only string parameters here. Each passes
        ''' SqlDbType.VarChar with 10 as the third argument, where the other SqlDbType properties
        ''' pass 0.
        ''' </summary>
        Public Shared ReadOnly Property CodImpostoIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIRRF_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoPIS_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCOFINS_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCSSL_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodImpostoINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoINSS_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' CodImpostoISS_nfets is declared last among the CodImposto parameters, which matches the
        ''' order of the guarded copies in GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property CodImpostoISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoISS_nfets", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Each PorcBaseCalculo and ValBaseCalculo pair uses the adDouble form with 18 and 6, in
        ''' the tax order ISS, IRRF, PIS, COFINS, CSSL and INSS.
        ''' </summary>
        Public Shared ReadOnly Property PorcBaseCalculoISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoISS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoIRRF_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoIRRF_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoPIS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoPIS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCOFINS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCOFINS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCSSL_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoCSSL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCSSL_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoINSS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The IRRF deduction value and the four PIS and COFINS credit properties use the same
        ''' adDouble arguments as the base-calculation pairs.
        ''' </summary>
        Public Shared ReadOnly Property ValParcDeduzirIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValParcDeduzirIRRF_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBasePisCredito_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisCredito_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPisCredito_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPisCredito_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCofinsCredito_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsCredito_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCofinsCredito_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsCredito_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Each NumCimp parameter passes SqlDbType.Int with 0 as the third argument. These are the
        ''' same type and argument as NumNfe_nfets.
        ''' </summary>
        Public Shared ReadOnly Property NumCimpISS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpISS_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpIRRF_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIRRF_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpPIS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpPIS_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCOFINS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCOFINS_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' This name string is spelled CSLL, which matches the IsColumnNull literal for
        ''' NumCimpCSLL_nfets rather than the CSSL spelling of the other CSSL columns.
        ''' </summary>
        Public Shared ReadOnly Property NumCimpCSLL_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCSLL_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpINSS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpINSS_nfets", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' The INSSAdicional properties are declared in the same order as GetInfoData copies them:
        ''' origin, base percentage, percentage, deduction flag, type and then the two values.
        ''' </summary>
        Public Shared ReadOnly Property OrigemBaseCalcINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemBaseCalcINSSAdicional_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSSAdicional_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSSAdicional_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSSAdicional_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' TipoINSSAdicional_nfets passes TinyInt, as the OrigemBaseCalc columns do. It is the
        ''' column in this group that GetInfoData copies only when it is not null.
        ''' </summary>
        Public Shared ReadOnly Property TipoINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoINSSAdicional_nfets", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValINSSAdicional_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoINSSAdicional_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoINSSAdicional_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The six PossuiDiferencaXML flags each pass SqlDbType.Bit with 0, like the DeduzirNf
        ''' flags.
        ''' </summary>
        Public Shared ReadOnly Property ISSPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ISSPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IRRFPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IRRFPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PISPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PISPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property COFINSPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@COFINSPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' The CSLL spelling here matches the dataInfo property that GetInfoData assigns for this
        ''' flag.
        ''' </summary>
        Public Shared ReadOnly Property CSLLPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CSLLPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property INSSPossuiDiferencaXML_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@INSSPossuiDiferencaXML_nfets", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' PorcCBS_nfets is the only adDouble property in this class whose last argument is 15
        ''' instead of 6. If this value is changed, it should be changed to match the column, not
        ''' the other Porc parameters.
        ''' </summary>
        Public Shared ReadOnly Property PorcCBS_nfets As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCBS_nfets", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

#End Region
    End Class

End Class
