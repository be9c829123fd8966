Option Strict Off

Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Negocio.Recebimento
Imports Talledex.UAU.Vendas.Utilitarios
Imports System.Linq
Imports UAU.VendasProxy
Imports UAU.Comp.ObjetosDeNegocio.Recebimento
Imports System.Text
Imports Talledex.UAU.ObjetosAdicionais.objetosDeNegocio.Calculo
Imports UAU.VendaCalculoParcelasNegocio
Imports UAU.ContratosVendas
Imports UAU.CalculoParcelas
Imports Talledex.UAU.Vendas.Exceptions


Namespace ObjetosDeNegocio.Venda


''' -----------------------------------------------------------------------------
''' <summary>
''' Descreve uma parcela de um contrato de venda para o uau
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Partial Public Class Parcela
    Implements IDisposable

#Region " Declaração das propriedades "

    ''' <summary>
    ''' Total dos recebimentos da parcela que já foram depositados
    ''' </summary>
    Public ReadOnly Property TotalRecebimentosDepositados As Decimal
        Get
            ' Only receipts marked Depositado = Sim count; an empty Recebimentos gives 0.
            ' Math.Round with no mode uses banker's rounding, so 2.345 becomes 2.34.
            Return Math.Round(Recebimentos.Where(Function(depositado) depositado.Depositado = EnumeradoresVenda.SimNao.Sim).Sum(Function(depositado) depositado.Valor), 2)
        End Get
    End Property

    Private ReadOnly Property TotalReceitasNaoConfirmado As Decimal
        Get
            ' ValorResiduo counts only in the pending total; the confirmed income below has no
            ' residue term.
            Return Math.Round(ValorPrincipal + ValorJurosContrato + ValorCorrecao + ValorAcrescimo + ValorTaxaBoleto + ValorMulta + ValorJurosAtraso + ValorCorrecaoAtraso + ValorResiduo, 2)
        End Get
    End Property

    Private ReadOnly Property TotalDescontosNaoConfirmado As Decimal
        Get
            Return Math.Round(ValorDesconto + ValorDescontoCusta + ValorDescontoImposto + ValorDescontoCondicional, 2)
        End Get
    End Property

    Private ReadOnly Property TotalNaoConfirmado As Decimal
        Get
            ' Net pending amount: pending income minus pending discounts, which can go negative
            ' when discounts exceed income.
            Return Math.Round(TotalReceitasNaoConfirmado - TotalDescontosNaoConfirmado, 2)
        End Get
    End Property

    Private ReadOnly Property TotalReceitasConfirmado As Decimal
        Get
            Return Math.Round(ValorPrincipalConfirmado + ValorJurosContratoConfirmado + ValorCorrecaoConfirmado + ValorAcrescimoConfirmado + ValorTaxaBoletoConfirmado + ValorMultaConfirmado + ValorJurosAtrasoConfirmado + ValorCorrecaoAtrasoConfirmado, 2)
        End Get
    End Property

    Private ReadOnly Property TotalDescontosConfirmado As Decimal
        Get
            Return Math.Round(ValorDescontoConfirmado + ValorDescontoCustaConfirmado + ValorDescontoImpostoConfirmado + ValorDescontoCondicionalConfirmado, 2)
        End Get
    End Property

    Private ReadOnly Property TotalConfirmado As Decimal
        Get
            Return Math.Round(TotalReceitasConfirmado - TotalDescontosConfirmado, 2)
        End Get
    End Property

    Public ReadOnly Property TotalRecebimentosParcela As Decimal
        Get
            ' Pending and confirmed net totals are each rounded to two places before they are
            ' added. Example: pending 100.00 income minus 10.00 discount plus confirmed 50.00
            ' income minus 5.00 discount gives 135.00.
            Return Math.Round(TotalNaoConfirmado + TotalConfirmado, 2)
        End Get
    End Property

    Public ReadOnly Property TotalRecebimentosParcelaSemDesconto As Decimal
        Get
            ' Gross total of pending and confirmed income, with no discount subtracted.
            Return Math.Round(TotalReceitasNaoConfirmado + TotalReceitasConfirmado, 2)
        End Get
    End Property

    Public ReadOnly Property TotalDescontosParcela As Decimal
        Get
            ' Pending and confirmed discounts together, the amount left out of the gross total
            ' above.
            Return Math.Round(TotalDescontosNaoConfirmado + TotalDescontosConfirmado, 2)
        End Get
    End Property

    Public ReadOnly Property ValorTotalDescontoImposto As Decimal
        Get
            ' This sums the DescontosDeImposto items and does not read ValorDescontoImposto, which
            ' is the value the insert writes.
            Return Math.Round(DescontosDeImposto.Sum(Function(desconto) desconto.ValorDoDescontoDeImposto()), 2)
        End Get
    End Property

    Public ReadOnly Property ValorPrincipalDaParcela As Decimal
        Get
            ' Principal still pending plus principal already confirmed.
            Return Math.Round(ValorPrincipal + ValorPrincipalConfirmado, 2)
        End Get
    End Property

#End Region

#Region " Conversão para SQL "

    ''' <summary>
    ''' Retorna os valores da parcela já preparado para utilizar em uma sql (access) 
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="numeroVenda">Código do contrato de venda</param>
    ''' <param name="codigoCliente">Código do cliente da parcela</param>
    ''' <returns>Um StringBuilder com a SQL para gravar a parcela</returns>
    ''' <remarks></remarks>
    Private Function RetornaInsertAReceber(ByVal empresa As Short,
                                           ByVal obra As String,
                                           ByVal numeroVenda As Integer,
                                           ByVal codigoCliente As Integer) As StringBuilder

        ' Builds an INSERT for one row of ContasReceber from this installment; the caller supplies
        ' company, project, sale and client codes.
        Dim sql As New StringBuilder
        Try

            sql.Append("INSERT INTO ContasReceber ")
            ' The column list and the VALUES list are matched only by position, so any column
            ' added, removed or moved here needs its value appended at the same place below, or
            ' values land in the wrong columns.
            sql.Append("(NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc, Status_Prc, ")
            sql.Append("EmBanco_Prc,Origem_Prc, Cliente_Prc, DataPror_Prc, JurosParc_Prc, ComoParc_Prc, IdxReaj_Prc, AmortParc_Prc, ")
            sql.Append("BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, Cap_Prc, TotParc_Prc, DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, ")
            sql.Append("GrupoParc_Prc, StatusCbr_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, ")
            sql.Append("CapAcrescimo_Prc, CapDesconto_Prc, Anexos_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, ValorTaxaBol_prc, NumCtp_prc, ")
            sql.Append("Obs_Prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, ")
            sql.Append("CobrarCPMF_prc, RepassarLocador_prc, ValDescontoCusta_prc, CapDescontoCusta_prc, ValDescontoImposto_prc, ")
            sql.Append("TotParcGrupo_prc, DataCad_Prc, DtJurosComJuros_Prc, DataIniPeriodoAluguel_prc, CapRepasse_Prc, ")
            sql.Append("NumeroBanco_prc, ContaBanco_prc, NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, ")
            sql.Append("CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, ")
            sql.Append("CapDescontoCondicional_prc, NumMdrPreferencial_prc) ")

            sql.Append("VALUES( ")

            sql.Append(NumeroParcela & ", ")
            ' Single quotes are doubled so a quote inside the text stays part of the literal
            ' instead of closing it. Every quoted text value below does the same.
            sql.Append("'" & Replace(TipoParcela, "'", "''") & "', ")
            sql.Append(NumeroParcelaGeral & ", ")
            sql.Append(empresa & ", ")
            sql.Append("'" & Replace(obra, "'", "''") & "', ")
            sql.Append(numeroVenda & ", ")
            ' DataVencimento must have a value here; reading Value on an empty Nullable throws
            ' InvalidOperationException and no SQL is returned. Dates are written month first.
            sql.Append("'" & DataVencimento.Value.ToString("MM/dd/yyyy") & "', ")
            ' Decimal.ToString follows the current culture, so a comma decimal separator is
            ' swapped for a dot to keep the literal valid in SQL, e.g. "1234,56" becomes 1234.56.
            sql.Append(ValorPrincipal.ToString.Replace(",", ".") & ", ")
            sql.Append(0 & ", ")
            sql.Append("NULL, ")
            ' NumeroParcelaGeral is written a second time, as the origin column.
            sql.Append(NumeroParcelaGeral & ", ")
            sql.Append(codigoCliente & ", ")

            If (DataProrrogacao.HasValue) Then
                sql.Append("'" & DataProrrogacao.Value.ToString("MM/dd/yyyy") & "', ")
            Else
                sql.Append("NULL, ")
            End If

            ' Types "1" and "2" get a zero first-period rate and, further down, zero amortization,
            ' no second-period date or rate, and the cost type and note. Or evaluates both sides,
            ' and TipoParcela must not be Nothing or Equals throws.
            If TipoParcela.Equals("1") Or TipoParcela.Equals("2") Then
                sql.Append("0.0, ")
            Else
                ' The first-period rate goes through Funcoes.Converter100PercentualPara1 and then
                ' gets the same decimal-separator fix as the amounts.
                sql.Append(Funcoes.Converter100PercentualPara1(Me.TaxaPrimeiroJuros).ToString.Replace(",", ".") & ", ")
            End If

            sql.Append("'" & Replace(Me.FrequenciaVencimento, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.IndiceReajuste, "'", "''") & "', ")

            If TipoParcela.Equals("1") Or TipoParcela.Equals("2") Then
                sql.Append("0, ")
            Else
                sql.Append(Me.Amortizacao & ", ")
            End If

            sql.Append(Me.BeginEndPrice & ", ")
            ' DataInicioReajuste, DataInicioPrimeiroJuros and DataPrimeiraParcelaGrupo have no
            ' null branch, so each must have a value before this method runs.
            sql.Append("'" & Me.DataInicioReajuste.Value.ToString("MM/dd/yyyy") & "', ")
            sql.Append("'" & Me.DataInicioPrimeiroJuros.Value.ToString("MM/dd/yyyy") & "', ")
            sql.Append("'" & Replace(Me.CapPrincipal, "'", "''") & "', ")
            sql.Append(Me.TotalParcelasDoGrupo & ", ")
            sql.Append("'" & Me.DataPrimeiraParcelaGrupo.Value.ToString("MM/dd/yyyy") & "', ")
            sql.Append(Me.ValorResiduo.ToString.Replace(",", ".") & ", ")
            sql.Append(Me.GrupoPlanoIndexador & ", ")
            sql.Append(Me.NumeroDoGrupoDaParcela & ", ")
            ' StatusCbr_Prc, and below Anexos, bank number and bank account, are always inserted
            ' as NULL.
            sql.Append("NULL, ")
            sql.Append("'" & Replace(Me.CapCorrecaoAtraso, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapJuros, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapCorrecao, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapMulta, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapJurosAtraso, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapAcrescimo, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapDesconto, "'", "''") & "', ")
            sql.Append("NULL, ") 'Anexos
            sql.Append("'" & Replace(Me.CapDescontoAntecipacao, "'", "''") & "', ")
            sql.Append("'" & Replace(Me.CapTaxaBoleto, "'", "''") & "', ") 'CapTaxaBol_prc
            sql.Append(Me.ValorTaxaBoleto.ToString.Replace(",", ".") & ", ") 'ValorTaxaBol_prc
            If TipoParcela.Equals("1") Or TipoParcela.Equals("2") Then
                ' TipoDaCusta goes in without quotes, so it has to render as a number.
                sql.Append(TipoDaCusta & ", ") 'Tipo da custa
                sql.Append("'" & Replace(Me.ObservacaoCusta, "'", "''") & "', ") 'Observação Custa
            Else
                sql.Append("NULL, ") 'Tipo da custa
                sql.Append("NULL, ") 'Observação Custa
            End If
            sql.Append(Me.OrigemCusta & ", ") 'Origem da custa
            sql.Append(Me.CobrarMultaCusta & ", ") 'Cobrar - Multa
            sql.Append(Me.CobrarJurosAtrasoCusta & ", ") 'Cobrar - Juros Atraso
            sql.Append(Me.CobrarTaxaAdministracaoCusta & ", ") 'Cobrar - Taxa Administração
            sql.Append(Me.CobrarImpostoCusta & ", ") 'Cobrar - Imposto
            sql.Append(Me.CobrarCorrecaoCusta & ", ") 'Cobrar - Correção
            sql.Append(0 & ", ") 'Cobrar - CPMF
            sql.Append(Me.RepassarValorLocadorCusta & ", ") 'Repassar - Valor Locador
            sql.Append(Me.ValorDescontoCusta.ToString.Replace(",", ".") & ", ") 'Desconto Custas
            sql.Append("'" & Replace(Me.CapDescontoCusta, "'", "''") & "', ")
            sql.Append(Me.ValorDescontoImposto.ToString.Replace(",", ".") & ", ") 'Desconto imposto
            sql.Append(TotalParcelasDoGrupoInformado & ", ")

            'DataCadastro
            If Me.DataCadastro Is Nothing Or Me.DataCadastro = Date.MinValue Then
                ' Without a registration date, or with Date.MinValue, the current date is used,
                ' written year first, unlike the other dates in this statement.
                sql.Append("'" & Date.Now.ToString("yyyy-MM-dd") & "', ")
            Else
                sql.Append("'" & Me.DataCadastro.Value.ToString("MM/dd/yyyy") & "', ")
            End If

            ' This value carries no trailing comma; from here on each appended value starts with
            ' its own leading comma, so new values after this point must follow that form.
            sql.Append(CInt(CobrarJurosPrimeiroPeriodo))

            'DataInicioPeriodoAluguel
            If (Me.DataInicioPeriodoAluguel Is Nothing) OrElse (Me.DataInicioPeriodoAluguel = Date.MinValue) Then
                sql.Append(", NULL ")
            Else
                sql.Append(", '" & Me.DataInicioPeriodoAluguel.Value.ToString("MM/dd/yyyy") & "'")
            End If

            ''Adicionado para salvar o capRepasse na tabela.
            sql.Append(",'" & Replace(CapRepasse, "'", "''") & "'")

            'código do banco - vai para nulo
            sql.Append(",NULL ")
            'ContasBanco - vai para nulo
            sql.Append(",NULL ")

            sql.Append("," & PadraoCobranca)

            'DtJuroSegundoPeriodo
            If (DataInicioSegundoJuros Is Nothing OrElse (DataInicioSegundoJuros = Nothing OrElse DataInicioSegundoJuros = Date.MinValue)) Or TipoParcela.Equals("1") Or TipoParcela.Equals("2") Then
                sql.Append(", NULL ")
            Else
                sql.Append(",'" & Me.DataInicioSegundoJuros.Value.ToString("MM/dd/yyyy") & "'")
            End If

            'PorCentJuroSegundoPeriodo
            If TaxaSegundoJuros = 0 Or TipoParcela.Equals("1") Or TipoParcela.Equals("2") Then
                sql.Append(", NULL ")
            Else
                sql.Append("," & Funcoes.Converter100PercentualPara1(TaxaSegundoJuros).ToString.Replace(",", "."))
            End If

            'Dias de carencia
            sql.Append("," & DiasCarenciaMultaJurosAtraso)
            sql.Append("," & DiasCarenciaCorrecaoAtraso)

            'CobrarJurosProRata
            sql.Append("," & CInt(CobrarJurosProRata))

            'Tipo do seguro
            If TipoParcela.Equals("0") Then
                ' Only type "0" writes an insurance type, and TipoSeguro must parse as a Byte (0
                ' to 255); otherwise Byte.Parse throws and the whole insert is lost.
                sql.Append(String.Format(",{0}", Byte.Parse(TipoSeguro)))
            Else
                sql.Append(", NULL ")
            End If

            sql.Append("," & CInt(CobrarJurosProRataPrimeiroMes))

            ' An empty or missing conditional-discount cap is stored as NULL rather than as an
            ' empty string.
            If Not String.IsNullOrEmpty(CapDescontoCondicional) Then
                sql.Append(", '" & Replace(CapDescontoCondicional, "'", "''") & "'")
            Else
                sql.Append(", NULL ")
            End If

            'Parâmetro referente ao meio de recebimento preferencial
            sql.Append("," & MeioRecebimentoPreferencial)

            'Finalizando a sql
            sql.Append(");")

            RetornaInsertAReceber = sql
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Deserialização "

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ObservacaoCustaSpecified() As Boolean
        Get
            ' XmlSerializer writes property X only when XSpecified is True, so ObservacaoCusta is
            ' left out when it is Nothing or empty.
            Return Not String.IsNullOrEmpty(ObservacaoCusta)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ValorPrincipalPriceSpecified() As Boolean
        Get
            ' Always False, so this value is never written to XML; the same holds for the other
            ' properties here that return False.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ValorJurosPriceSpecified() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property InconsistenciasSpecified() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataVencimentoSpecified() As Boolean
        Get
            ' Nullable dates are written only when they hold a value, so no empty element is
            ' produced.
            Return Me.DataVencimento.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataCadastroSpecified() As Boolean
        Get
            Return Me.DataCadastro.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataPrimeiraParcelaGrupoSpecified() As Boolean
        Get
            Return Me.DataPrimeiraParcelaGrupo.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataProrrogacaoSpecified() As Boolean
        Get
            Return Me.DataProrrogacao.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataInicioPrimeiroJurosSpecified() As Boolean
        Get
            Return Me.DataInicioPrimeiroJuros.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataInicioSegundoJurosSpecified() As Boolean
        Get
            Return Me.DataInicioSegundoJuros.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataInicioReajusteSpecified() As Boolean
        Get
            Return Me.DataInicioReajuste.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataRecebimentoSpecified() As Boolean
        Get
            Return Me.DataRecebimento.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataCalculoReajusteSpecified() As Boolean
        Get
            Return Me.DataCalculoReajuste.HasValue
        End Get
    End Property


    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DescontosDeCustaSpecified() As Boolean
        Get
            ' Lists are written only when they hold at least one item.
            Return (DescontosDeCusta.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DescontosDeImpostoSpecified() As Boolean
        Get
            Return (DescontosDeImposto.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DescontoCondicionalSpecified() As Boolean
        Get
            Return (DadosDescontoCondicional IsNot Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property RecebimentosSpecified() As Boolean
        Get
            Return (Recebimentos.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ProrrogacoesSpecified() As Boolean
        Get
            Return (Prorrogacoes.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property NumeroDoRecebimentoSpecified() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property TotalParcelasDoGrupoInformadoSpecified() As Boolean
        Get
            ' Zero and negative totals are left out of the XML.
            Return (TotalParcelasDoGrupoInformado > 0)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property UsuarioRecebeuSpecified() As Boolean
        Get
            ' In Visual Basic a Nothing string compares equal to String.Empty, so both Nothing and
            ' "" leave this value out.
            Return (Me.UsuarioRecebeu <> String.Empty)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property UsuarioCedeuDescontoSpecified() As Boolean
        Get
            Return (Me.UsuarioCedeuDesconto <> String.Empty)
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property DataInicioPeriodoAluguelSpecified() As Boolean
        Get
            Return Me.DataInicioPeriodoAluguel.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property GrupoDescontoPontuacaoSpecified() As Boolean
        Get
            Return GrupoDescontoPontuacao.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property RecebimentoPontuacaoSpecified() As Boolean
        Get
            Return RecebimentoPontuacao.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Indica que, para efeito de serialização, o valor da propriedade deve ser desconsiderado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ClienteCobrancaNumSpecified() As Boolean
        Get
            ' Only a positive client number is written.
            Return (ClienteCobrancaNum > 0)
        End Get
    End Property

#End Region


End Class

End Namespace
