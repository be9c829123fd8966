' Supplies SQL column names and ADO parameter definitions for the entity class
' _ReceberRecebidaParcelas. The whole block compiles only when the conditional symbol
' CustomReceberRecebidaParcelas is not defined, so defining that symbol removes every member below
' from the build. ReceberRecebidaParcelasColumnNames returns each column name as an instance
' property that COM clients can reach. Parameters exposes Shared properties that each build a
' named UAUADODB.Parameter through UAUADODBUtil.CriaADODBAParameter. The two lists are tied by
' name: every parameter is called "@" plus the exact string that the matching column-name property
' returns. None of these properties reads or writes a field, so they can be called in any order.
#If Not CustomReceberRecebidaParcelas Then
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

#Region "ReceberRecebidaParcelasColumnNames class"

    <ComClass()> _
    Partial Public Class ReceberRecebidaParcelasColumnNames

        ''' <summary>
        ''' The ComClass attribute needs a public constructor with no parameters so that COM clients
        ''' can create the class. The body is empty because every property below returns a literal
        ''' and needs nothing initialised.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each getter in this class returns a literal equal to its own property name, casing
        ''' included, so Obra_Prc yields "Obra_Prc" and Empresa_prc yields "Empresa_prc". Renaming a
        ''' property without editing its literal makes the two disagree. The getters are instance
        ''' members rather than Shared, because COM exposes instance members and does not expose
        ''' Shared ones.
        ''' </summary>
        Public ReadOnly Property Num_rrc() As String
            Get
                Return "Num_rrc"
            End Get
        End Property

        Public ReadOnly Property Empresa_prc() As String
            Get
                Return "Empresa_prc"
            End Get
        End Property

        Public ReadOnly Property Obra_Prc() As String
            Get
                Return "Obra_Prc"
            End Get
        End Property

        Public ReadOnly Property NumVend_prc() As String
            Get
                Return "NumVend_prc"
            End Get
        End Property

        ''' <summary>
        ''' Several names in this run differ by a single segment, such as ValorCorrecao_prcVenda and
        ''' ValorCorrecaoAtr_prcVenda, or ValorJuros_prcVenda and ValorJurosParc_prcVenda. Each
        ''' returns a distinct column name, so choose by the exact literal and not by a near match.
        ''' </summary>
        Public ReadOnly Property ValorCorrecao_prcVenda() As String
            Get
                Return "ValorCorrecao_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As String
            Get
                Return "ValorCorrecaoAtr_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorJurosParc_prcVenda() As String
            Get
                Return "ValorJurosParc_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorMulta_prcVenda() As String
            Get
                Return "ValorMulta_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorJuros_prcVenda() As String
            Get
                Return "ValorJuros_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorAcres_prcVenda() As String
            Get
                Return "ValorAcres_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorDesconto_prcVenda() As String
            Get
                Return "ValorDesconto_prcVenda"
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_prcVenda() As String
            Get
                Return "VlrDescAdiant_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCusta_prc() As String
            Get
                Return "ValDescontoCusta_prc"
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_prc() As String
            Get
                Return "ValDescontoImposto_prc"
            End Get
        End Property

        ''' <summary>
        ''' The prefix here is Vl, while neighbouring names use Valor or Vlr. The literal keeps that
        ''' spelling, so a caller typing "ValorCorrecaoEmb_prcVenda" gets no match.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoEmb_prcVenda() As String
            Get
                Return "VlCorrecaoEmb_prcVenda"
            End Get
        End Property

        Public ReadOnly Property ValorResiduo_Prc() As String
            Get
                Return "ValorResiduo_Prc"
            End Get
        End Property

        Public ReadOnly Property Valor_PrcVenda() As String
            Get
                Return "Valor_PrcVenda"
            End Get
        End Property

        ''' <summary>
        ''' Tipo_Prc and TIPO_ven (further down) are separate names that differ in both case and
        ''' suffix. Each getter returns its own spelling unchanged.
        ''' </summary>
        Public ReadOnly Property Tipo_Prc() As String
            Get
                Return "Tipo_Prc"
            End Get
        End Property

        ''' <summary>
        ''' NumParc_prc and NumParcGer_prc are distinct columns whose names differ only by the Ger
        ''' segment.
        ''' </summary>
        Public ReadOnly Property NumParc_prc() As String
            Get
                Return "NumParc_prc"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_prc() As String
            Get
                Return "NumParcGer_prc"
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Prc() As String
            Get
                Return "IdxReaj_Prc"
            End Get
        End Property

        Public ReadOnly Property Multa_ven() As String
            Get
                Return "Multa_ven"
            End Get
        End Property

        Public ReadOnly Property MultaFracionada_ven() As String
            Get
                Return "MultaFracionada_ven"
            End Get
        End Property

        Public ReadOnly Property Juros_ven() As String
            Get
                Return "Juros_ven"
            End Get
        End Property

        Public ReadOnly Property ComoParc_Prc() As String
            Get
                Return "ComoParc_Prc"
            End Get
        End Property

        Public ReadOnly Property TotParc_Prc() As String
            Get
                Return "TotParc_Prc"
            End Get
        End Property

        Public ReadOnly Property ValorTaxaBol_Prc() As String
            Get
                Return "ValorTaxaBol_Prc"
            End Get
        End Property

        Public ReadOnly Property JurosParc_Prc() As String
            Get
                Return "JurosParc_Prc"
            End Get
        End Property

        Public ReadOnly Property AmortParc_Prc() As String
            Get
                Return "AmortParc_Prc"
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_Prc() As String
            Get
                Return "GrupoIdx_Prc"
            End Get
        End Property

        ''' <summary>
        ''' This class has several date names that differ only in prefix or suffix: Data_Prc,
        ''' DtParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataCad_Prc, DataCadastro_prc and DataCad_ven.
        ''' Each returns a different column name.
        ''' </summary>
        Public ReadOnly Property Data_Prc() As String
            Get
                Return "Data_Prc"
            End Get
        End Property

        Public ReadOnly Property DataCad_ven() As String
            Get
                Return "DataCad_ven"
            End Get
        End Property

        Public ReadOnly Property Data_ven() As String
            Get
                Return "Data_ven"
            End Get
        End Property

        Public ReadOnly Property DataCancel_ven() As String
            Get
                Return "DataCancel_ven"
            End Get
        End Property

        Public ReadOnly Property DataCessao_ven() As String
            Get
                Return "DataCessao_ven"
            End Get
        End Property

        Public ReadOnly Property DtIdxParc_Prc() As String
            Get
                Return "DtIdxParc_Prc"
            End Get
        End Property

        Public ReadOnly Property DtJurParc_Prc() As String
            Get
                Return "DtJurParc_Prc"
            End Get
        End Property

        ''' <summary>
        ''' DataPror_prc and DataProrrogacao_Prc are both present as separate columns, and each has
        ''' its own DateTime parameter in Parameters. Swapping one for the other reads or writes a
        ''' different column.
        ''' </summary>
        Public ReadOnly Property DataPror_prc() As String
            Get
                Return "DataPror_prc"
            End Get
        End Property

        Public ReadOnly Property DtParc_Prc() As String
            Get
                Return "DtParc_Prc"
            End Get
        End Property

        ''' <summary>
        ''' Its parameter counterpart is declared as TinyInt, which is the same type used for
        ''' CobrarMulta_prc, CobrarCorrecao_prc and CobrarJurosAtr_prc below.
        ''' </summary>
        Public ReadOnly Property BegEndParc_Prc() As String
            Get
                Return "BegEndParc_Prc"
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_prc() As String
            Get
                Return "CobrarMulta_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_prc() As String
            Get
                Return "CobrarCorrecao_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_prc() As String
            Get
                Return "CobrarJurosAtr_prc"
            End Get
        End Property

        ''' <summary>
        ''' ValPrincipalReal_PrcVenda and VlrPrincipal_PrcVenda are separate columns. In Parameters,
        ''' both are created through the adDouble overload with the arguments 18 and 2.
        ''' </summary>
        Public ReadOnly Property ValPrincipalReal_PrcVenda() As String
            Get
                Return "ValPrincipalReal_PrcVenda"
            End Get
        End Property

        Public ReadOnly Property ValJurosReal_PrcVenda() As String
            Get
                Return "ValJurosReal_PrcVenda"
            End Get
        End Property

        ''' <summary>
        ''' The parameter for this column is declared as Int, and the parameter for NomeCliente_ven
        ''' as VarChar 150.
        ''' </summary>
        Public ReadOnly Property Cliente_Prc() As String
            Get
                Return "Cliente_Prc"
            End Get
        End Property

        Public ReadOnly Property NomeCliente_ven() As String
            Get
                Return "NomeCliente_ven"
            End Get
        End Property

        Public ReadOnly Property Calculado_ven() As String
            Get
                Return "Calculado_ven"
            End Get
        End Property

        Public ReadOnly Property TIPO_ven() As String
            Get
                Return "TIPO_ven"
            End Get
        End Property

        ''' <summary>
        ''' All twelve names that begin with Cap (Cap_Prc through CapDescontoCusta_prc here, plus
        ''' CapRepasse_Prc below) have VarChar 30 parameters. Their values therefore travel as text
        ''' of up to 30 characters, not as numbers.
        ''' </summary>
        Public ReadOnly Property Cap_Prc() As String
            Get
                Return "Cap_Prc"
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Prc() As String
            Get
                Return "CapCorrecaoAtr_Prc"
            End Get
        End Property

        Public ReadOnly Property CapJuros_Prc() As String
            Get
                Return "CapJuros_Prc"
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_Prc() As String
            Get
                Return "CapCorrecao_Prc"
            End Get
        End Property

        Public ReadOnly Property CapMulta_Prc() As String
            Get
                Return "CapMulta_Prc"
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Prc() As String
            Get
                Return "CapJurosAtr_Prc"
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Prc() As String
            Get
                Return "CapAcrescimo_Prc"
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Prc() As String
            Get
                Return "CapDesconto_Prc"
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Prc() As String
            Get
                Return "CapDescontoAntec_Prc"
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_prc() As String
            Get
                Return "CapTaxaBol_prc"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_prc() As String
            Get
                Return "CapDescontoCusta_prc"
            End Get
        End Property

        ''' <summary>
        ''' The matching parameter is VarChar with size 5, which is the shortest text size among
        ''' these parameters.
        ''' </summary>
        Public ReadOnly Property ObraFiscal_Ven() As String
            Get
                Return "ObraFiscal_Ven"
            End Get
        End Property

        ''' <summary>
        ''' ValorTot_Ven is created through the adDouble overload with 18 and 6, while
        ''' VlrVendLiq_Ven and ValorDeposito_Venda pass 18 and 2.
        ''' </summary>
        Public ReadOnly Property ValorTot_Ven() As String
            Get
                Return "ValorTot_Ven"
            End Get
        End Property

        Public ReadOnly Property VlrVendLiq_Ven() As String
            Get
                Return "VlrVendLiq_Ven"
            End Get
        End Property

        Public ReadOnly Property ValorDeposito_Venda() As String
            Get
                Return "ValorDeposito_Venda"
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_ven() As String
            Get
                Return "AntecipaJurosLinear_ven"
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_ven() As String
            Get
                Return "PeriodoMesReajuste_ven"
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_ven() As String
            Get
                Return "ZerarCorrecaoNegativa_ven"
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_ven() As String
            Get
                Return "JuroAtrasoMensal_ven"
            End Get
        End Property

        Public ReadOnly Property CapRepasse_Prc() As String
            Get
                Return "CapRepasse_Prc"
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_ven() As String
            Get
                Return "CorrecaoCrescente_ven"
            End Get
        End Property

        ''' <summary>
        ''' This is the only name here that ends in _Dep. Its parameter is DateTime.
        ''' </summary>
        Public ReadOnly Property Data_Dep() As String
            Get
                Return "Data_Dep"
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_ven() As String
            Get
                Return "SPEDPisCofins_ven"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurto_Ven() As String
            Get
                Return "ValProvisaoCurto_Ven"
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongo_Ven() As String
            Get
                Return "ValProvisaoLongo_Ven"
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_ven() As String
            Get
                Return "CorrecaoAtrasoPerson_ven"
            End Get
        End Property

        Public ReadOnly Property VlrPrincipal_PrcVenda() As String
            Get
                Return "VlrPrincipal_PrcVenda"
            End Get
        End Property

        ''' <summary>
        ''' Its parameter passes 18 and 15 to the adDouble overload. That is the largest second
        ''' number in Parameters; the other adDouble entries use 2 or 6.
        ''' </summary>
        Public ReadOnly Property PorcSegJuros_prc() As String
            Get
                Return "PorcSegJuros_prc"
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_prc() As String
            Get
                Return "DataSegJuros_prc"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_prc() As String
            Get
                Return "CarenciaAtraso_prc"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As String
            Get
                Return "CarenciaAtrasoCorrecao_prc"
            End Get
        End Property

        ''' <summary>
        ''' CobrarJurosProRata_prc is declared SmallInt, while CobrarJurosProRataPrimeiroMes_prc is
        ''' declared Bit. Only the SmallInt one can carry values other than 0 and 1.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_prc() As String
            Get
                Return "CobrarJurosProRata_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_prc"
            End Get
        End Property

        Public ReadOnly Property StatusVenda_ven() As String
            Get
                Return "StatusVenda_ven"
            End Get
        End Property

        Public ReadOnly Property JurosAnual_ven() As String
            Get
                Return "JurosAnual_ven"
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_ven() As String
            Get
                Return "PeriodoMesJuros_ven"
            End Get
        End Property

        Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As String
            Get
                Return "ParcelaReceberExcluidaVendaCancelada_prc"
            End Get
        End Property

        Public ReadOnly Property VlrDistDescAntecipAVP() As String
            Get
                Return "VlrDistDescAntecipAVP"
            End Get
        End Property

        Public ReadOnly Property DataProrrogacao_Prc() As String
            Get
                Return "DataProrrogacao_Prc"
            End Get
        End Property

        ''' <summary>
        ''' Its parameter is Int, the same type as Cliente_Prc and FechouVenda_prc.
        ''' </summary>
        Public ReadOnly Property NumCtp_Prc() As String
            Get
                Return "NumCtp_Prc"
            End Get
        End Property

        Public ReadOnly Property DataCad_Prc() As String
            Get
                Return "DataCad_Prc"
            End Get
        End Property

        Public ReadOnly Property DataIniPeriodoAluguel_Prc() As String
            Get
                Return "DataIniPeriodoAluguel_Prc"
            End Get
        End Property

        ''' <summary>
        ''' FechouVenda_prc is declared Int in Parameters, not TinyInt or Bit, so it accepts the
        ''' full 32-bit signed range.
        ''' </summary>
        Public ReadOnly Property FechouVenda_prc() As String
            Get
                Return "FechouVenda_prc"
            End Get
        End Property

        Public ReadOnly Property DataCadastro_prc() As String
            Get
                Return "DataCadastro_prc"
            End Get
        End Property

        ''' <summary>
        ''' This is the last column name in the class, and its parameter counterpart is the last
        ''' entry in Parameters.
        ''' </summary>
        Public ReadOnly Property DataVisao_prc() As String
            Get
                Return "DataVisao_prc"
            End Get
        End Property

    End Class

#End Region

#If False Then
    <ComVisible(False)> _
#End If
    Partial Public Class Parameters

#Region "Parameters"

        ''' <summary>
        ''' Every getter in Parameters calls the helper again on each read instead of returning a
        ''' stored field. Keep the returned reference while setting its value and adding it to a
        ''' command, because a second read gives whatever the helper returns on that later call.
        ''' Fixed-size SQL types pass 0 as the size; only VarChar entries pass a real length.
        ''' </summary>
        Public Shared ReadOnly Property DataPror_prc() As UAUADODB.Parameter
            Get
                ' SQL Server datetime covers a narrower range than .NET DateTime, and
                ' DateTime.MinValue falls outside it. A caller must therefore supply a real date
                ' or a null for these DateTime parameters, not an uninitialised Date.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPror_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtParc_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtParc_Prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BegEndParc_Prc() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, so a value of 256 or a negative number does not fit this
                ' parameter or the other TinyInt ones.
                Return UAUADODBUtil.CriaADODBAParameter("@BegEndParc_Prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarMulta_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCorrecao_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosAtr_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValPrincipalReal_PrcVenda() As UAUADODB.Parameter
            Get
                ' All adDouble entries use the four-argument overload, with 18 and then 2, 6 or
                ' 15, while the SqlDbType entries use the three-argument form. ADO adDouble is an
                ' 8-byte floating-point type, so these amounts travel as binary doubles and not as
                ' exact decimals.
                Return UAUADODBUtil.CriaADODBAParameter("@ValPrincipalReal_PrcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValJurosReal_PrcVenda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValJurosReal_PrcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property Cliente_Prc() As UAUADODB.Parameter
            Get
                ' SQL Int is a 32-bit signed integer, which matches the range of VB Integer.
                Return UAUADODBUtil.CriaADODBAParameter("@Cliente_Prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeCliente_ven() As UAUADODB.Parameter
            Get
                ' At 150, this is the longest VarChar size in Parameters. VarChar is non-Unicode,
                ' so characters outside the server code page may not round-trip.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeCliente_ven", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Calculado_ven() As UAUADODB.Parameter
            Get
                ' Calculado_ven and TIPO_ven are TinyInt, with the same 0 to 255 limit as the
                ' other TinyInt parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Calculado_ven", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TIPO_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TIPO_ven", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Prc() As UAUADODB.Parameter
            Get
                ' This is the first of the twelve Cap parameters, each VarChar 30. A value longer
                ' than 30 characters exceeds the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecaoAtr_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJuros_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecao_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapMulta_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJurosAtr_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapAcrescimo_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDesconto_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoAntec_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapTaxaBol_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCusta_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_Ven() As UAUADODB.Parameter
            Get
                ' Size 5 limits ObraFiscal_Ven to five characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_Ven", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTot_Ven() As UAUADODB.Parameter
            Get
                ' ValorTot_Ven passes 6 where VlrVendLiq_Ven and ValorDeposito_Venda pass 2. Keep
                ' that difference if these definitions are regenerated.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlrVendLiq_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrVendLiq_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDeposito_Venda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDeposito_Venda", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property AntecipaJurosLinear_ven() As UAUADODB.Parameter
            Get
                ' Bit carries only 0 or 1; a VB Boolean True maps to 1 and False to 0.
                ' AntecipaJurosLinear_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven,
                ' CorrecaoCrescente_ven, SPEDPisCofins_ven, CorrecaoAtrasoPerson_ven and
                ' CobrarJurosProRataPrimeiroMes_prc all use it.
                Return UAUADODBUtil.CriaADODBAParameter("@AntecipaJurosLinear_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesReajuste_ven() As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767. PeriodoMesReajuste_ven, CarenciaAtraso_prc,
                ' CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc and PeriodoMesJuros_ven share
                ' this type.
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_ven", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ZerarCorrecaoNegativa_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ZerarCorrecaoNegativa_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JuroAtrasoMensal_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JuroAtrasoMensal_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_Prc() As UAUADODB.Parameter
            Get
                ' CapRepasse_Prc sits outside the block of Cap parameters above it but uses the
                ' same VarChar 30 definition.
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoCrescente_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoCrescente_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Dep() As UAUADODB.Parameter
            Get
                ' Data_Dep is DateTime like the other date parameters, so it has the same datetime
                ' range limit.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Dep", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SPEDPisCofins_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoCurto_Ven() As UAUADODB.Parameter
            Get
                ' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven both pass 18 and 6, matching
                ' ValorTot_Ven and VlrDistDescAntecipAVP.
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurto_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValProvisaoLongo_Ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongo_Ven", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CorrecaoAtrasoPerson_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtrasoPerson_ven", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VlrPrincipal_PrcVenda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrPrincipal_PrcVenda", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSegJuros_prc() As UAUADODB.Parameter
            Get
                ' PorcSegJuros_prc passes 15 as the last argument, while every other adDouble
                ' entry passes 2 or 6.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_prc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property DataSegJuros_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRata_prc() As UAUADODB.Parameter
            Get
                ' This parameter is SmallInt even though its neighbour
                ' CobrarJurosProRataPrimeiroMes_prc is Bit, so a value such as 2 fits here but not
                ' there.
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_prc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusVenda_ven() As UAUADODB.Parameter
            Get
                ' StatusVenda_ven, JurosAnual_ven and ParcelaReceberExcluidaVendaCancelada_prc are
                ' TinyInt, limited to 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusVenda_ven", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosAnual_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JurosAnual_ven", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodoMesJuros_ven() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesJuros_ven", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParcelaReceberExcluidaVendaCancelada_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VlrDistDescAntecipAVP() As UAUADODB.Parameter
            Get
                ' The parameter name drops no suffix and keeps the literal
                ' "@VlrDistDescAntecipAVP", matching its column-name property exactly.
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDistDescAntecipAVP", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataProrrogacao_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataProrrogacao_Prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCtp_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCtp_Prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniPeriodoAluguel_Prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniPeriodoAluguel_Prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FechouVenda_prc() As UAUADODB.Parameter
            Get
                ' FechouVenda_prc is Int, so it is not limited to the 0 to 255 range of the
                ' TinyInt parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@FechouVenda_prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCadastro_prc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadastro_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataVisao_prc() As UAUADODB.Parameter
            Get
                ' DataVisao_prc is the last parameter defined here. Like the other DateTime
                ' entries, it passes 0 as the size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@DataVisao_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

#End Region

    End Class

End Class
#End If
