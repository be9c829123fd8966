' Computes the money figures for one item of an incoming fiscal note: the item total, the net
' value after a discount, the ICMS base, and the leftover "outras" amounts for IPI and ICMS. It
' also checks the Notfisc_Proc table for a row that ties a process to a note number. The
' calculation functions share no state and read no fields. The ICMS base and both remainder
' functions take a net value as input, the kind of figure NFValorLiqItemProduto returns. The
' nested types are a COM-visible item record of tax fields and a fixed list of field-name
' constants.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.NotasFiscais
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerNotaFiscalEntrada

#Region "Propriedades"


#End Region

#Region "Variaveis"

#End Region

#Region "Metodos"

#Region "Metodos Privados da Classe"

  Private Function NFValorBaseICMSProduto(dblValorLiq As Double, dblPorcBase As Double, bytIncideIPI As Byte, dblValIPI As Double,
                                          Optional blnImportacao As Boolean = False) As Double

    ' Objetivo: Calcular o valor da Base de ICMS do Item
    ' Parâmetros: dblValorLiq       - Valor líquido do item
    '             dblPorcBase       - Porcentagem da base de cálculo de ICMS
    '             bytIncideIPI      - Indica se incide o IPI destacado sobre o ICMS 
    '             dblValIPI         - Valor do IPI
    '             blnImportacao     - Indica se é uma nota de importação
    ' Retornos:   double            - Valor da Base de ICMS
    '-------------------------------------------------------------------------------------------

    Dim dblVlrBaseICMS As Double
    ' Holds a different kind of number in each branch: a percentage in the import branch and a
    ' fraction between 0 and 1 in the other.
    Dim dblPorcICMS As Double

    Try

      ' Only the value 1 adds the IPI; any other byte leaves the net value as passed. The
      ' parameter is ByVal, so the caller's variable is not changed.
      If bytIncideIPI = 1 Then
        dblValorLiq = dblValorLiq + dblValIPI
      End If

      If blnImportacao Then

        dblPorcICMS = (dblPorcBase * 100) / dblValorLiq
        dblVlrBaseICMS = MetodosGerais.ArredN((100 - dblPorcICMS), 2)

      Else

        ' The percentage is turned into a fraction and the base is reduced by it. Example: net
        ' 1000 plus IPI 100 with bytIncideIPI = 1 gives 1100; dblPorcBase 20 gives 0.2, and 1100 *
        ' 0.8 = 880.
        dblPorcICMS = (dblPorcBase) / 100
        dblVlrBaseICMS = MetodosGerais.ArredN(dblValorLiq * (1 - dblPorcICMS), 2)

      End If

      ' The result is returned by assigning to the function name, so the exception handler below
      ' has no return path of its own.
      NFValorBaseICMSProduto = dblVlrBaseICMS

    Catch ex As Exception

      ' A bare Throw rethrows with the original stack trace, so callers see the same error as if
      ' there were no Try block.
      Throw

    End Try

  End Function

  Private Function NFValorTotalItemProduto(dblQtdeProd As Double, dblValUnit As Double) As Double

    ' Objetivo: Calcular o valor total do item quando informado
    ' Parâmetros: dblQtdeProd - Quantidade do Produto
    '             dblValUnit  - Valor Unitário
    ' Retornos:   double - Valor total do Item
    '-------------------------------------------------------------------------------------------

    Try

      ' Example: quantity 3 at unit value 12.5 gives 37.5, passed through ArredN with 2.
      NFValorTotalItemProduto = MetodosGerais.ArredN(dblQtdeProd * dblValUnit, 2)
    Catch ex As Exception

      Throw

    End Try
  End Function

  Private Function NFValorLiqItemProduto(dblQtdeProd As Double, dblValUnit As Double, dblValorDesc As Double,
                                         Optional ByVal blnUtilizarValorDesc As Boolean = True, Optional ByVal dblPorcDesc As Double = 0) As Double
    Try
      ' Two discount modes. With the default True, the fixed amount dblValorDesc is subtracted and
      ' dblPorcDesc is ignored. With False, dblValorDesc is ignored and the percentage is applied
      ' instead. Example: 10 units at 5 with a discount of 5 gives 45; with False and 10 percent
      ' it gives 50 * 0.9 = 45.
      If blnUtilizarValorDesc Then
        NFValorLiqItemProduto = MetodosGerais.ArredN((dblQtdeProd * dblValUnit) - dblValorDesc, 2)
      Else
        ' The percentage goes through ArredN with 6 before it is divided by 100, so the factor is
        ' built from that value and not from the raw input.
        NFValorLiqItemProduto = MetodosGerais.ArredN((dblQtdeProd * dblValUnit) * (1 - (MetodosGerais.ArredN(dblPorcDesc, 6) / 100)), 2)
      End If
    Catch ex As Exception

      Throw

    End Try
  End Function

  Private Function NFValorOutrasIPIProduto(dblValorLiq As Double, dblValBaseIPI As Double, dblValIPI As Double,
                                           bytDebitaIPI As Byte, dblValIsentoIPI As Double) As Double
    ' Objetivo: Calcular o valor das Outras do IPI 
    ' Parâmetros: dblValorLiq        - Valor Líquido do Item
    '             dblValBaseIPI      - Valor da Base do IPI
    '             dblValIPI          - Valor do IPI
    '             bytDebitaIPI       - Indica se debita o valor do IPI na Base
    '             dblValIsentoIPI    - Valor Isento do IPI
    ' Retornos:   double             - Movimentação
    '-------------------------------------------------------------------------------------------

    Try
      ' The IPI is added back only when bytDebitaIPI is 0; any other value leaves it out. Example:
      ' net 1000, IPI 50, base 800, exempt 100 gives 1050 - 800 - 100 = 150 with 0, and 100
      ' otherwise. IIf evaluates both branches and returns Object, which Option Strict Off allows
      ' in this arithmetic. Nothing stops the result from being negative.
      NFValorOutrasIPIProduto = MetodosGerais.ArredN((dblValorLiq + IIf(bytDebitaIPI = 0, dblValIPI, 0)) - dblValBaseIPI - dblValIsentoIPI, 2)
    Catch ex As Exception

      Throw

    End Try
  End Function

  Private Function NFValorOutrasICMSProduto(dblValorLiq As Double, dblValIPI As Double, dblValBaseICMS As Double,
                                            dblValIsentoICMS As Double) As Double
    ' Objetivo: Calcular o valor das Outras do ICMS 
    ' Parâmetros: dblValorLiq             - Valor Líquido 
    '             dblValIPI               - Valor do IPI
    '             dblValBaseICMS          - Valor da Base do ICMS
    '             dblValIsentoICMS        - Valor Isento do ICMS
    ' Retornos:   double             - Movimentação
    '-------------------------------------------------------------------------------------------

    Try
      ' Unlike the IPI remainder, the IPI here is always added, with no flag. Example: net 1000 +
      ' IPI 50 - base 880 - exempt 70 gives 100. A base plus exempt value above net plus IPI gives
      ' a negative result.
      NFValorOutrasICMSProduto = MetodosGerais.ArredN(dblValorLiq + dblValIPI - dblValBaseICMS - dblValIsentoICMS, 2)
    Catch ex As Exception

      Throw

    End Try
  End Function

  ''' <summary>
  ''' Returns True when Notfisc_Proc has at least one row matching the company, work, process number
  ''' and note number together, and False otherwise.
  ''' </summary>
  Private Function ProcessoTemVinculo(empresa As Short, obra As String, numProcesso As Integer, numNota As String) As Boolean
    Dim strSQL As New StringBuilder
    Dim rspProcesso As Recordset
    Dim processo As New NotaFiscalEntTotalProduto

    '- Montar Sql
    strSQL.AppendLine("SELECT Num_Proc")
    strSQL.AppendLine("FROM Notfisc_Proc")
    strSQL.AppendLine($"WHERE Empresa_proc = {empresa}")
    ' The two text values have single quotes doubled so that they fit inside SQL string literals.
    ' The company and process number are numeric types and are put into the text as they are. An
    ' empty obra or numNota matches only rows that hold an empty string.
    strSQL.AppendLine($"   AND Obra_Proc = '{Replace(obra, "'", "''")}'")
    strSQL.AppendLine($"   AND Num_Proc = {numProcesso}")
    strSQL.AppendLine($"   AND NumNfe_Proc = '{Replace(numNota, "'", "''")}'")

    ' The NotaFiscalEntTotalProduto instance is created only to run this query through its
    ' LoadSqlRecordset method; none of its own data is used.
    rspProcesso = processo.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

    ' EOF is False right after loading only when the query returned at least one row, so one
    ' matching link is enough for True.
    If Not rspProcesso.EOF Then
      Return True
    Else
      Return False
    End If

  End Function
#End Region

#End Region

  <ComClass()>
  Partial Public Class DadosItensNFEntProdutoDTO

    ''' <summary>
    ''' Flat, COM-exposed record of one item's product, IPI, ICMS, freight, insurance, accessory
    ''' expense, PIS/COFINS, Simples Nacional and CBS/IBS fields, all auto-properties with no logic.
    ''' Qtde_infep is a String while the money and percentage fields are Double, so numeric use of
    ''' the quantity needs a conversion.
    ''' </summary>
    Public Property NumProd_infep As String
    Public Property DescrProd_infep As String
    Public Property Unid_infep As String
    Public Property Qtde_infep As String
    Public Property ValUnit_infep As Double
    Public Property PorcDescProd_infep As Double
    Public Property ValTotProd_infep As Double

    Public Property PorcReducIPI_infep As Double
    Public Property ValBaseIPI_infep As Double
    Public Property PorcIPI_infep As Double
    Public Property ValIpi_infep As Double
    Public Property CreditaIPI_infep As String
    Public Property IpiIncideICMS_infep As String

    Public Property PorcReduc_infep As Double
    Public Property ValBaseIcms_infep As Double
    Public Property PorcICMS_infep As Double
    Public Property ValIcmsProd_infep As Double
    Public Property STICMS_infep As String
    Public Property ClassFisc_infep As String
    Public Property ValIsenta_infep As Double
    Public Property ValOutras_infep As Double
    Public Property ValIsentaIPI_infep As Double
    Public Property ValOutrasIPI_infep As Double

    Public Property CFOP_infep As String
    Public Property NCM_infep As String
    ''' <summary>
    ''' Freight, insurance and accessory expenses each carry their own ICMS base, ICMS, outras and
    ''' exempt amounts, kept apart from the product's own values.
    ''' </summary>
    Public Property ValFrete_infep As Double
    Public Property ValBaseICMSFrete_infep As Double
    Public Property ValICMSFrete_infep As Double
    Public Property ValOutrasFrete_infep As Double
    Public Property ValIsentaFrete_infep As Double
    Public Property ValSeguro_infep As Double
    Public Property ValBaseICMSSeguro_infep As Double
    Public Property ValICMSSeguro_infep As Double
    Public Property ValOutrasSeguro_infep As Double
    Public Property ValIsentaSeguro_infep As Double
    Public Property ValDespAcess_infep As Double
    Public Property ValBaseICMSDespAcess_infep As Double
    Public Property ValICMSDespAcess_infep As Double
    Public Property ValOutrasDespAcess_infep As Double
    Public Property ValIsentaDespAcess_infep As Double
    Public Property ValDesconto_infep As Double

    Public Property ValBaseICMSSub_infep As Double
    Public Property ValICMSSub_infep As Double
    Public Property PorcICMSSub_infep As Double

    Public Property NumSTPis_infep As String
    Public Property STPis_infep As String
    Public Property DescricaoSTPIS_infep As String

    Public Property NumSTCofins_infep As String
    Public Property STCofins_infep As String
    Public Property DescricaoSTCofins_infep As String

    Public Property Tipo_infep As String

    Public Property ValBasePisCredito_infep As Double
    Public Property PorcPisCredito_infep As Double
    Public Property ValPisCredito_infep As Double

    Public Property ValBaseCofinsCredito_infep As Double
    Public Property PorcCofinsCredito_infep As Double
    Public Property ValCofinsCredito_infep As Double

    Public Property NaturezaCredito_infep As String

    Public Property DescricaoSTICMS_infep As String
    Public Property NumSTIcms_infep As String
    Public Property ValorLiquido_infep As Double
    Public Property CodigoEAN_infep As String

    Public Property ModalidadeBaseICMS_infep As String
    Public Property ModalidadeBaseICMSSub_infep As String
    Public Property PorcMargemICMSSub_infep As Double
    Public Property PorcReducICMSSub_infep As Double

    Public Property StIPI_infep As String
    Public Property MotivoDesoneracaoICMS_infep As String
    Public Property CodNatOper_infep As String
    Public Property DescrNatOper_infep As String

    Public Property NumSTIPI_infep As String
    Public Property DescricaoSTIPI_infep As String
    Public Property NumAplicacao_infep As String
    Public Property DescrAplicacao_infep As String

    Public Property CEST_infep As String


    Public Property OrigemProduto_infep As String

    Public Property NumCSOSN_infep As String
    Public Property CSOSN_infep As String
    Public Property DescrCSOSN_infep As String

    Public Property PorcCreditoSimplesNacional_infep As Double
    Public Property ValCreditoSimplesNacional_infep As Double


    ''' <summary>
    ''' The IPI counterparts of the freight, insurance and accessory expense groups, one base, tax,
    ''' outras and exempt value for each.
    ''' </summary>
    Public Property ValBaseIPIFrete_infep As Double
    Public Property ValIPIFrete_infep As Double
    Public Property ValOutrasIPIFrete_infep As Double
    Public Property ValIsentaIPIFrete_infep As Double

    Public Property ValBaseIPISeguro_infep As Double
    Public Property ValIPISeguro_infep As Double
    Public Property ValOutrasIPISeguro_infep As Double
    Public Property ValIsentaIPISeguro_infep As Double

    Public Property ValBaseIPIDespAcess_infep As Double
    Public Property ValIPIDespAcess_infep As Double
    Public Property ValOutrasIPIDespAcess_infep As Double
    Public Property ValIsentaIPIDespAcess_infep As Double

    Public Property ValTotBaseIPI_infep As Double
    Public Property ValTotIPI_infep As Double
    Public Property ValTotBaseICMS_infep As Double
    Public Property ValTotICMS_infep As Double

    Public Property Contaplc_infep As String

    Public Property ClassTribCBS_infep As String
    Public Property NumCTCBS_infep As String
    Public Property DescricaoClassTrib_infep As String

    Public Property STCBS_infep As String
    Public Property NumSTCBS_infep As String
    Public Property DescricaoSitTrib_infep As String
    ''' <summary>
    ''' A single base field serves both CBS and IBS. Each rate comes as a nominal and an effective
    ''' percentage, next to its reduction and resulting value.
    ''' </summary>
    Public Property ValBaseCBSIBS_infep As Double
    Public Property PorcentReducaoCBS_infep As Double
    Public Property PorcCBS_infep As Double
    Public Property PorcCBSEfetiva_infep As Double
    Public Property ValCBS_infep As Double
    Public Property PorcentReducaoIBS_infep As Double
    Public Property PorcIBSUF_infep As Double
    Public Property PorcIBSUFEfetiva_infep As Double
    Public Property ValIBSUF_infep As Double
    Public Property PorcIBSMunicipio_infep As Double
    Public Property PorcIBSMunicipioEfetiva_infep As Double
    Public Property ValIBSMunicipio_infep As Double

  End Class

  ''' <summary>
  ''' MustInherit with only constants and a Shared function, so it is never created and serves as a
  ''' namespace for the uppercase field names. Being Private, it is visible only inside
  ''' GerNotaFiscalEntrada.
  ''' </summary>
  Private MustInherit Class CamposPlanilha

    Public Const campoEmpresa As String = "EMPRESA"
    Public Const campoTipo As String = "TIPONF"
    Public Const campoEspecie As String = "ESPECIE"
    Public Const campoSerie As String = "SERIE"
    Public Const campoNumero As String = "NUMERO"
    Public Const campoDataEmissao As String = "DATA_EMISSAONF"
    Public Const campoChaveNFSe As String = "CHAVENFSE"
    Public Const campoObraProc As String = "OBRA_PROCESSO"
    Public Const campoProcesso As String = "PROCESSO"
    Public Const campoParcela As String = "PARCELA"

    ''' <summary>
    ''' Builds a new list on every call, so callers can change it without affecting later calls. It
    ''' holds all ten constants in the order declared, from EMPRESA to PARCELA.
    ''' </summary>
    Public Shared Function RetornaListaCampos() As List(Of String)

      Dim lstCampos As New List(Of String)

      lstCampos.Add(campoEmpresa)
      lstCampos.Add(campoTipo)
      lstCampos.Add(campoEspecie)
      lstCampos.Add(campoSerie)
      lstCampos.Add(campoNumero)
      lstCampos.Add(campoDataEmissao)
      lstCampos.Add(campoChaveNFSe)
      lstCampos.Add(campoObraProc)
      lstCampos.Add(campoProcesso)
      lstCampos.Add(campoParcela)

      Return lstCampos

    End Function

  End Class

End Class
