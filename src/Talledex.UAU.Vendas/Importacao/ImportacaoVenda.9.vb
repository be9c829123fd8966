' Builds the header row of one tab of a sales and receivables import workbook through Excel
' interop. The single function reads only the tab name, lowercases it with CustomToLower, and uses
' it to pick one of 17 fixed lists of header texts. It then writes that list into row 1 one cell
' at a time, while a local counter tracks the next column. No field or other shared state is
' touched, so calls for different tabs are independent and may come in any order. Each header is a
' separate cell write through the interop layer, so the longest list, for vendas, makes 102
' writes.
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.VendasProxy
Imports Talledex.UAU.Vendas.VendasProxy.Controllers.Parametros
Imports Microsoft.Office.Interop.Excel

Namespace Importacao
    Partial Public Class ImportacaoVenda

#Region "Atribui cabeçario das colunas dos arquivos importados Venda e Contas a receber"

        ''' <summary>
        ''' Writes the header row (row 1) of one worksheet of the sales import template. The column
        ''' list is chosen from the sheet name. Headers go left to right from A1 with no gaps, one
        ''' per cell, so a header's position in its list is its column number: the third entry of a
        ''' list lands in C1. Only row 1 is written, and only as far as the last header of the
        ''' matched list. Cells further right and every later row are left as they were, so a sheet
        ''' that already holds a longer header row keeps its extra cells. abaExcel is never
        ''' reassigned here, so passing it ByRef has no effect on the caller beyond the cell writes.
        ''' </summary>
        Private Function PreencherCabecalhos(ByRef abaExcel As Worksheet) As Worksheet
            ' Excel column indexes start at 1, so Cells(1, 1) is A1. The "vendas" and
            ' "vendasfiancas" branches start from this initial value, while every other branch
            ' sets nomeColuna back to 1 itself. Any statement added between here and the Select
            ' that moves the counter would shift those two sheets' headers to the right.
            Dim nomeColuna As Integer = 1
            ' Every Case label below is lowercase, so a sheet is recognised only when the text
            ' returned by CustomToLower equals one of those labels exactly. Any other spelling,
            ' spacing or extra character in the tab name falls through to no branch.
            Dim nome = abaExcel.Name.ToString.CustomToLower

            ' There is no Case Else. A sheet whose name matches no label gets no header and raises
            ' no error, and it is returned unchanged. Exactly one branch runs per call.
            Select Case nome
                ' Case labels are compared with the whole lowercased name from first to last, and
                ' the first equal label wins. No two labels are equal, so reordering the blocks
                ' would not change which list a tab receives. A tab named vendasseguro,
                ' vendasvinculo or vendasfiancas does not stop here, because a label must equal
                ' the name, not merely start it.
                Case "vendas"
                    ' This branch also relies on nomeColuna still being 1 from its declaration.
                    ' The sheet gets 102 headers, A1 to CX1. Like almost every sheet here, it
                    ' starts with its Empresa, Obra and number columns in A, B and C.
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Ven"
                    ' Every header in this method is a write followed by this increment. Trace:
                    ' the counter is 1 for Empresa_Ven and becomes 2 here, so Obra_Ven lands in
                    ' B1. Removing one increment makes the next header overwrite the previous cell
                    ' and pulls all later headers one column left. Adding an extra one leaves an
                    ' empty header cell and pushes them right.
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Num_Ven"
                    nomeColuna += 1
                    ' TipoVenda_Ven is column 4 (D). The tabs that carry NumParc and NumParcGer
                    ' headers put those in D to F, but this tab does not: D1 is TipoVenda_Ven, E1
                    ' Vendedor_Ven and F1 Cliente_Ven.
                    abaExcel.Cells(1, nomeColuna).Value = "TipoVenda_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Vendedor_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Cliente_Ven"
                    nomeColuna += 1
                    ' Data_Ven is column 7 (G), followed by Acrescimo_Ven in H and Desconto_Ven in
                    ' I.
                    abaExcel.Cells(1, nomeColuna).Value = "Data_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Acrescimo_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Desconto_Ven"
                    nomeColuna += 1
                    ' ValProvisaoCurto_Ven is column 10 (J) and ValProvisaoLongo_Ven column 11
                    ' (K). Their Baixa, Cessao and Cap variants are separate headers further
                    ' right, between columns 81 and 90 (CC to CL), so editing one of these two
                    ' names leaves those unchanged.
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoCurto_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoLongo_Ven"
                    nomeColuna += 1
                    ' Status_Ven is column 12 (L). The other status headers on this tab,
                    ' StatusEscritura_Ven and StatusCobranca_Ven, sit at 61 and 62 (BI, BJ).
                    abaExcel.Cells(1, nomeColuna).Value = "Status_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DiaRepasse_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "JurContrato_Ven"
                    nomeColuna += 1
                    ' AntecipaJurosLinear_Ven is column 15 (O).
                    abaExcel.Cells(1, nomeColuna).Value = "AntecipaJurosLinear_Ven"
                    nomeColuna += 1
                    ' PlanoIndexador_Ven is column 16 (P). The planoindexador tab gets its own
                    ' six-header list from its own branch below, and nothing in this method links
                    ' the two.
                    abaExcel.Cells(1, nomeColuna).Value = "PlanoIndexador_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CorrecaoProRata_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CorrecaoCrescente_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ReajusteAnual_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GerarResiduo_Ven"
                    nomeColuna += 1
                    ' DataBaseResiduo_Ven is column 21 (U), next to GerarResiduo_Ven at 20 (T).
                    abaExcel.Cells(1, nomeColuna).Value = "DataBaseResiduo_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AntecipaCorrecao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "RetroagirIdx_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ZerarCorrecaoNegativa_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PeriodoMesReajuste_Ven"
                    nomeColuna += 1
                    ' CarenciaAtraso_Ven is column 26 (Z), the last single-letter column, so the
                    ' next header, CarenciaAtrasoCorrecao_Ven, is 27 and lands in AA1. The same
                    ' two stems with _Prc are 33 and 34 (AG, AH) on contasreceber, and with _Rec
                    ' they are 42 and 43 (AP, AQ) on recebidas.
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtraso_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtrasoCorrecao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CorrecaoAtr_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarJurosRecPosChave_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarTaxaBol_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "MultaFracionada_Ven"
                    nomeColuna += 1
                    ' JuroAtrasoMensal_Ven, Juros_Ven and Multa_Ven take columns 32 to 34 (AF to
                    ' AH).
                    abaExcel.Cells(1, nomeColuna).Value = "JuroAtrasoMensal_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Juros_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Multa_Ven"
                    nomeColuna += 1
                    ' DataIniContrato_Ven and DataFimContrato_Ven are 35 and 36 (AI, AJ).
                    abaExcel.Cells(1, nomeColuna).Value = "DataIniContrato_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataFimContrato_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "SPEDPisCofins_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GerarNumVenda_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CorrecaoAtrasoPerson_Ven"
                    nomeColuna += 1
                    ' ContratoCEF_Ven and DataCancel_Ven are 40 and 41 (AN, AO).
                    abaExcel.Cells(1, nomeColuna).Value = "ContratoCEF_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCancel_Ven"
                    nomeColuna += 1
                    ' CpfCnpjVendedor_Ven and TipoPesVendedor_Ven are 42 and 43 (AP, AQ). The same
                    ' two stems appear on controlecomissao as columns 24 and 25 (X, Y), and
                    ' vendaclientes uses the Cliente form of the pair in H and I.
                    abaExcel.Cells(1, nomeColuna).Value = "CpfCnpjVendedor_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoPesVendedor_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "JurosAnual_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PeriodoMesJuros_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "User_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValPrestServico_Ven"
                    nomeColuna += 1
                    ' AnteciparCorrecaoProxPer_Ven is column 48 (AV), the last _Ven header before
                    ' the _Vsh block. After its increment the counter is 49, where
                    ' CodAtividade_Vsh goes.
                    abaExcel.Cells(1, nomeColuna).Value = "AnteciparCorrecaoProxPer_Ven"
                    nomeColuna += 1
                    ' Columns 49 to 58 (AW to BF) carry the _Vsh suffix but sit in the same header
                    ' row as the _Ven columns. Moving them changes the position of every later
                    ' column, including ValorTot_Ven at 59 (BG).
                    abaExcel.Cells(1, nomeColuna).Value = "CodAtividade_Vsh"
                    nomeColuna += 1
                    ' ContratoCto_Vsh is column 50 (AX). The _Vsh block continues one header per
                    ' column up to ValPercenFPP_Vsh.
                    abaExcel.Cells(1, nomeColuna).Value = "ContratoCto_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "BaseAluguelPercentual_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Area_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Frente_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Profundidade_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumLocal_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AluguelPercent_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoReceitaInformada_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValPercenFPP_Vsh"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorTot_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "IntExt_Ven"
                    nomeColuna += 1
                    ' StatusEscritura_Ven is column 61 (BI). controlecomissao ends with a header
                    ' of the same stem, StatusEscritura_ctc, at 34 (AH).
                    abaExcel.Cells(1, nomeColuna).Value = "StatusEscritura_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "StatusCobranca_Ven"
                    nomeColuna += 1
                    ' DataCessao_Ven is column 63 (BK). The Cessao provision headers on this tab,
                    ' ValProvisaoCurtoCessao_Ven and ValProvisaoLongoCessao_Ven, are at 83 and 86
                    ' (CE, CH).
                    abaExcel.Cells(1, nomeColuna).Value = "DataCessao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CodDvg_Ven"
                    nomeColuna += 1
                    ' NumFin_Ven is column 65 (BM) and DataCad_Ven is 66 (BN), the last header
                    ' before the fianca block. After the DataCad_Ven increment the counter is 67.
                    abaExcel.Cells(1, nomeColuna).Value = "NumFin_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Ven"
                    nomeColuna += 1
                    ' TipoFianca_Ven through ValFianca_Ven, columns 67 to 72 (BO to BT), name the
                    ' same six fields in the same order as the "vendasfiancas" sheet, with _Ven in
                    ' place of _vf.
                    abaExcel.Cells(1, nomeColuna).Value = "TipoFianca_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt1Fianca_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt2Fianca_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt3Fianca_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataFianca_Ven"
                    nomeColuna += 1
                    ' ValFianca_Ven is column 72 (BT). Trace from the vendasfiancas tab:
                    ' TipoFianca_vf is column 4 there, and 4 + 63 = 67, so each fianca field sits
                    ' 63 columns further right here. ValFianca_vf at 9 therefore maps to 72.
                    abaExcel.Cells(1, nomeColuna).Value = "ValFianca_Ven"
                    nomeColuna += 1
                    ' NomeSegIncendio_Ven through DataVencSegIncendio_Ven take columns 73 to 76
                    ' (BU to BX).
                    abaExcel.Cells(1, nomeColuna).Value = "NomeSegIncendio_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ApoliceSegIncendio_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValSegIncendio_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataVencSegIncendio_Ven"
                    nomeColuna += 1
                    ' HistLanc_Ven is column 77 (BY) and HistLancRec_Ven is 78 (BZ).
                    ' HistLancJurosCorrecao_Ven is 79, where the letters roll over to CA. On
                    ' recebimentos, HistLancRec_Rpd sits at 40 (AN).
                    abaExcel.Cells(1, nomeColuna).Value = "HistLanc_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLancRec_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLancJurosCorrecao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Atividade_Ven"
                    nomeColuna += 1
                    ' ValProvisaoCurtoBaixa_Ven at 81 (CC) opens the run of provision variants
                    ' that ends with CapProvisaoLongo_Ven at 90 (CL). HistLancBaixaProvisao_Ven
                    ' (84, CF) and ValDescontoImposto_Ven (85, CG) sit inside that run, between
                    ' the Curto and Longo Cessao headers.
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoCurtoBaixa_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoLongoBaixa_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoCurtoCessao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLancBaixaProvisao_Ven"
                    nomeColuna += 1
                    ' ValDescontoImposto_Ven, column 85 (CG), shares its stem with
                    ' ValDescontoImposto_Prc at 41 (AO) on contasreceber and with
                    ' ValDescontoImposto_Rec at 67 (BO) on recebidas. Each tab keeps its own
                    ' position for it.
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoImposto_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValProvisaoLongoCessao_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapProvisaoCurtoBaixa_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapProvisaoLongoBaixa_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapProvisaoCurto_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapProvisaoLongo_Ven"
                    nomeColuna += 1
                    ' VlrCorretagem_Ven and VlrLiberarCorretor_Ven are 91 and 92 (CM, CN), the
                    ' last headers with the capitalised _Ven suffix.
                    abaExcel.Cells(1, nomeColuna).Value = "VlrCorretagem_Ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlrLiberarCorretor_Ven"
                    nomeColuna += 1
                    ' These two headers, columns 93 and 94 (CO, CP), end in lowercase _ven while
                    ' their neighbours use _Ven. The strings are written verbatim, so keep their
                    ' exact case when editing them.
                    abaExcel.Cells(1, nomeColuna).Value = "Adiantamento_ven"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UtilizarDescUltimaParc_ven"
                    nomeColuna += 1
                    ' Columns 95 to 100 (CQ to CV) use the lowercase _vcr suffix, and columns 101
                    ' and 102 (CW, CX) use _vhist. JurosAnual_vcr here and JurosAnual_Ven at
                    ' column 44 (AR) are separate headers that differ only by suffix.
                    abaExcel.Cells(1, nomeColuna).Value = "TipoContrato_vcr"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoAmortizacao_vcr"
                    nomeColuna += 1
                    ' IndicePreObra_vcr and IndicePosObra_vcr are 97 and 98 (CS, CT).
                    abaExcel.Cells(1, nomeColuna).Value = "IndicePreObra_vcr"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "IndicePosObra_vcr"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "JurosAnual_vcr"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AplicacaoJuros_vcr"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataAssinaturaCessao_vhist"
                    nomeColuna += 1
                    ' This is the last header of the tab, 102 (CX). The increment after it leaves
                    ' the counter at 103, a value that is never read, because control goes
                    ' straight to End Select and the counter is local to this call.
                    abaExcel.Cells(1, nomeColuna).Value = "NumNovaVend_vhist"
                    nomeColuna += 1
                    ' Não altere as letras e números
                Case "contasreceber"
                    ' Only one branch runs per call, so the counter is already 1 here. The reset
                    ' still anchors this list at A1 whatever runs above the Select. The sheet gets
                    ' 55 headers, A1 to BC1. NumParc_Prc, NumParcGer_Prc and Tipo_Prc take D to F,
                    ' the same three positions that the NumParc, NumParcGer and type columns take
                    ' on "recebidas", "recebimentos", "descontocondicionalvinculado",
                    ' "descontocustas", "vendadescontoimposto" and "prorrogacoes".
                    nomeColuna = 1
                    ' Both this tab and vendas put their Empresa and Obra headers in columns 1 and
                    ' 2. The third header is NumVend_Prc here and Num_Ven there.
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Prc"
                    nomeColuna += 1
                    ' Data_Prc is column 7 (G) and Valor_Prc is 8 (H). recebidas keeps Data_Rec
                    ' and Valor_Rec in the same two columns.
                    abaExcel.Cells(1, nomeColuna).Value = "Data_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Valor_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ComoParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "JurosParc_Prc"
                    nomeColuna += 1
                    ' AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc and DtJurParc_Prc are columns
                    ' 11 to 14 (K to N). On recebidas the same four stems are 20 to 23 (T to W).
                    abaExcel.Cells(1, nomeColuna).Value = "AmortParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "BegEndParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtIdxParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtJurParc_Prc"
                    nomeColuna += 1
                    ' DtParc_Prc is 15 (O) and TotParcGrupo_Prc is 16 (P). recebidas lists these
                    ' two the other way round: TotParcGrupo_Rec at 24 (X) and DtParc_Rec at 25
                    ' (Y).
                    abaExcel.Cells(1, nomeColuna).Value = "DtParc_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TotParcGrupo_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GrupoIdx_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtJurosComJuros_Prc"
                    nomeColuna += 1
                    ' IdxReaj_Prc is column 19 (S). IdxReaj_Rec on recebidas is also column 19,
                    ' but the headers around it differ, so the match does not carry over to its
                    ' neighbours.
                    abaExcel.Cells(1, nomeColuna).Value = "IdxReaj_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumPcb_Prc"
                    nomeColuna += 1
                    ' ValorResiduo_Prc, DataSegJuros_Prc and PorcSegJuros_Prc are 21 to 23 (U to
                    ' W).
                    abaExcel.Cells(1, nomeColuna).Value = "ValorResiduo_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataSegJuros_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcSegJuros_Prc"
                    nomeColuna += 1
                    ' The nine Custa_ headers on this tab run from 24 to 32 (X to AF).
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarCorrecao_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarImposto_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarJurosAtr_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarMulta_Prc"
                    nomeColuna += 1
                    ' Here Custa_Obs_Prc, Custa_OrigemCusta_Prc, Custa_NumCtp_Prc and
                    ' Custa_CobrarTxAdm_Prc are 28 to 31 (AB to AE). recebidas orders the same
                    ' stems CobrarTxAdm, NumCtp, Obs, OrigemCusta at 37 to 40 (AK to AN), so no
                    ' single offset maps one tab's Custa_ columns onto the other's.
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_Obs_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_OrigemCusta_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_NumCtp_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarTxAdm_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_RepassarLocador_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtraso_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtrasoCorrecao_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarJurosProRata_Prc"
                    nomeColuna += 1
                    ' TipoSeguro_Prc is column 36 (AJ). recebidas has TipoSeguro_Rec at 45 (AS).
                    abaExcel.Cells(1, nomeColuna).Value = "TipoSeguro_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarJurosProRataPrimeiroMes_Prc"
                    nomeColuna += 1
                    ' Origem_Prc is 38 (AL), ValorTaxaBol_Prc is 39 (AM) and DataPror_Prc is 40
                    ' (AN).
                    abaExcel.Cells(1, nomeColuna).Value = "Origem_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorTaxaBol_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataPror_Prc"
                    nomeColuna += 1
                    ' ValDescontoImposto_Prc and ValDescontoCusta_Prc are 41 and 42 (AO, AP).
                    ' recebidas places its Custa discount pair before its Imposto pair, at 64 to
                    ' 67.
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoImposto_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoCusta_Prc"
                    nomeColuna += 1
                    ' Cap_Prc opens a block of 13 Cap headers at 43 to 55 (AQ to BC). recebidas
                    ' carries the same 13 stems in the same order at 51 to 63 (AY to BK). In that
                    ' block, and only there, each _Rec column is the _Prc column plus 8.
                    abaExcel.Cells(1, nomeColuna).Value = "Cap_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapAcrescimo_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapCorrecao_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapCorrecaoAtr_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDesconto_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoAntec_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoCondicional_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoCusta_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapJuros_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapJurosAtr_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapMulta_Prc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapRepasse_Prc"
                    nomeColuna += 1
                    ' CapTaxaBol_Prc is the last header of this tab, 55 (BC).
                    abaExcel.Cells(1, nomeColuna).Value = "CapTaxaBol_Prc"
                    nomeColuna += 1
                Case "itensvenda"
                    ' 9 headers, A1 to I1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Itv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Itv"
                    nomeColuna += 1
                    ' The third header is NumVend_Itv here. The stem of the column C header
                    ' changes from tab to tab (Num_Ven, NumVend_Prc, NumVen_Pidx, NumeroVenda and
                    ' others), so no single stem names column C on every tab.
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Itv"
                    nomeColuna += 1
                    ' Produto_Itv is D and CodPerson_Itv is E.
                    abaExcel.Cells(1, nomeColuna).Value = "Produto_Itv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CodPerson_Itv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PrecoProc_Itv"
                    nomeColuna += 1
                    ' Qtde_Itv is column 7 (G). ValComissaoDir_Itv and PorcentComissao_Itv close
                    ' the row in H and I.
                    abaExcel.Cells(1, nomeColuna).Value = "Qtde_Itv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValComissaoDir_Itv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcentComissao_Itv"
                    nomeColuna += 1
                Case "planoindexador"
                    ' 6 headers, A1 to F1. Here the Obra and number columns are named ObraVen_Pidx
                    ' and NumVen_Pidx.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Pidx"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ObraVen_Pidx"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVen_Pidx"
                    nomeColuna += 1
                    ' Data_Pidx is D, followed by IdxReaj_Pidx in E and GrupoIdx_Pidx in F. These
                    ' are the same IdxReaj and GrupoIdx stems that contasreceber places at 19 and
                    ' 17.
                    abaExcel.Cells(1, nomeColuna).Value = "Data_Pidx"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "IdxReaj_Pidx"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GrupoIdx_Pidx"
                    nomeColuna += 1
                Case "vendaclientes"
                    ' 9 headers, A1 to I1. CpfCnpjCliente_CVen and TipoPesCliente_CVen close the
                    ' row in H and I.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Num_CVen"
                    nomeColuna += 1
                    ' Cliente_CVen is D, and Tipo_CVen, PorcTitular_CVen and EmiteBoleto_CVen
                    ' follow in E to G. Num_CVen in C keeps the Num_ stem of vendas rather than
                    ' NumVend_.
                    abaExcel.Cells(1, nomeColuna).Value = "Cliente_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcTitular_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "EmiteBoleto_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CpfCnpjCliente_CVen"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoPesCliente_CVen"
                    nomeColuna += 1
                Case "recebidas"
                    ' 80 headers, A1 to CB1. The many ...Conf_Rec names are separate columns that
                    ' sit beside their unsuffixed counterparts, not aliases of them.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Data_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Valor_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJurosParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecao_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlMulta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecaoAtr_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJuros_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlDesconto_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlAcres_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataVenci_Rec"
                    nomeColuna += 1
                    ' Field names shared with "contasreceber" do not keep the same order on this
                    ' sheet. Here JurosParc_Rec and ComoParc_Rec are columns 17 and 18 (Q, R),
                    ' while ComoParc_Prc and JurosParc_Prc are columns 9 and 10 (I, J). Take
                    ' positions from each sheet's own list, never across sheets.
                    abaExcel.Cells(1, nomeColuna).Value = "JurosParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ComoParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "IdxReaj_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AmortParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "BegEndParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtIdxParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtJurParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TotParcGrupo_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtParc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GrupoIdx_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DtJurosComJuros_Rec"
                    nomeColuna += 1
                    ' DtCalReaj_Rec, at 28 (AB), has a stem that the contasreceber list does not
                    ' have.
                    abaExcel.Cells(1, nomeColuna).Value = "DtCalReaj_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumPcb_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorResiduo_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataSegJuros_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcSegJuros_Rec"
                    nomeColuna += 1
                    ' Custa_CobrarCorrecao_Rec opens this tab's Custa_ run at 33 (AG). The run
                    ' ends with Custa_RepassarLocador_Rec at 41 (AO).
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarCorrecao_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarImposto_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarJurosAtr_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarMulta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_CobrarTxAdm_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_NumCtp_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_Obs_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_OrigemCusta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Custa_RepassarLocador_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtraso_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CarenciaAtrasoCorrecao_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarJurosProRata_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoSeguro_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarJurosProRataPrimeiroMes_Rec"
                    nomeColuna += 1
                    ' ValDescontoCondicional_Rec and ValDescontoCondicionalConf_Rec are 47 and 48
                    ' (AU, AV). This is the one place on this tab where a base header is directly
                    ' followed by its Conf header.
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoCondicional_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoCondicionalConf_Rec"
                    nomeColuna += 1
                    ' User_Rec and UserDesc_Rec are 49 and 50 (AW, AX), just before the Cap block
                    ' that starts at 51.
                    abaExcel.Cells(1, nomeColuna).Value = "User_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UserDesc_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Cap_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapAcrescimo_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapCorrecao_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapCorrecaoAtr_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDesconto_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoAntec_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoCondicional_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapDescontoCusta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapJuros_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapJurosAtr_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapMulta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapRepasse_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapTaxaBol_Rec"
                    nomeColuna += 1
                    ' From here to the end, Conf and non-Conf headers follow no single pattern.
                    ' For the Custa and Imposto discount pairs the Conf header comes first: 64
                    ' before 65, and 66 before 67.
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoCustaConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoCusta_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoImpostoConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDescontoImposto_Rec"
                    nomeColuna += 1
                    ' VlAcresConf_Rec at 68 (BP) starts the Conf headers for the base values in
                    ' columns 8 to 15. For example, ValorConf_Rec at 71 (BS) shares its stem with
                    ' Valor_Rec at 8 (H), and VlMultaConf_Rec at 79 (CA) shares its stem with
                    ' VlMulta_Rec at 11 (K).
                    abaExcel.Cells(1, nomeColuna).Value = "VlAcresConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecaoAtrConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecaoConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorConf_Rec"
                    nomeColuna += 1
                    ' VlCorrecaoEmbConf_Rec and VlCorrecaoEmb_Rec are at 72 and 73 (BT, BU). Like
                    ' the VlJurosParcEmb pair at 77 and 78, they exist only in this tail; the
                    ' front block of values has no Emb headers.
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecaoEmbConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlCorrecaoEmb_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlDescontoConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJurosConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJurosParcConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJurosParcEmbConf_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlJurosParcEmb_Rec"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "VlMultaConf_Rec"
                    nomeColuna += 1
                    ' OrigParc_Rec is the 80th and last header, CB1.
                    abaExcel.Cells(1, nomeColuna).Value = "OrigParc_Rec"
                    nomeColuna += 1
                Case "recebimentos"
                    ' 56 headers, A1 to BD1. AgenciaDep_Rpd is column 12 (L) and ContaDep_Rpd
                    ' column 13 (M).
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Rpd"
                    nomeColuna += 1
                    ' TipoRpg_Rpd sits in G, right after the parcel trio. PercentValor_Rpd and
                    ' ProrrogaChq_Rpd take H and I.
                    abaExcel.Cells(1, nomeColuna).Value = "TipoRpg_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentValor_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ProrrogaChq_Rpd"
                    nomeColuna += 1
                    ' Visual Basic names are case-insensitive, so .value here binds the same
                    ' property as .Value on the other lines. Cells(row, column) returns Object, so
                    ' each of these property sets is resolved at run time.
                    abaExcel.Cells(1, nomeColuna).value = "DescTit_Rpd"
                    nomeColuna += 1
                    ' BancoDep_Rpd is column 11 (K). With AgenciaDep_Rpd, ContaDep_Rpd and
                    ' DataDep_Rpd, the deposit headers fill K to N.
                    abaExcel.Cells(1, nomeColuna).Value = "BancoDep_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AgenciaDep_Rpd"
                    ' Não altera letras nem número.
                    nomeColuna += 1
                    ' The increment just above the existing comment moves the counter from 12 to
                    ' 13. Without it, ContaDep_Rpd would overwrite AgenciaDep_Rpd in L1, and every
                    ' later header on this sheet would sit one column further left.
                    abaExcel.Cells(1, nomeColuna).Value = "ContaDep_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataDep_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Conciliado_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataConciliacao_Rpd"
                    nomeColuna += 1
                    ' Cheque_Rpd opens the cheque headers at 17 (Q). BancoChq_Rpd, AgenciaChq_Rpd
                    ' and ContaChq_Rpd follow in R to T, in the same Banco, Agencia, Conta order
                    ' as the deposit headers in K to M.
                    abaExcel.Cells(1, nomeColuna).Value = "Cheque_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "BancoChq_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "AgenciaChq_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ContaChq_Rpd"
                    nomeColuna += 1
                    ' DataCad_Rpd, UserResp_Rpd, User_Rpd and DataDev_Rpd fill 21 to 24 (U to X).
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UserResp_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "User_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataDev_Rpd"
                    nomeColuna += 1
                    ' PercentPrinc_Rpd opens 15 Percent headers at 25 to 39 (Y to AM), which end
                    ' with PercentTaxaBol_Rpd.
                    abaExcel.Cells(1, nomeColuna).Value = "PercentPrinc_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentCorr_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentCorrEmb_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentCorrAtr_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentJurComp_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentJurCompEmb_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentJurAtr_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentMultaAtr_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentAcres_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentDesc_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentDescAntec_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentDescontoCusta_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentDescontoImposto_Rpd"
                    nomeColuna += 1
                    ' This header is column 38 (AL). Its suffix is lowercase _rpd while its
                    ' neighbours end in _Rpd, and the text is written exactly as typed.
                    abaExcel.Cells(1, nomeColuna).Value = "PercentDescontoCondicional_rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PercentTaxaBol_Rpd"
                    nomeColuna += 1
                    ' HistLancRec_Rpd is column 40 (AN).
                    abaExcel.Cells(1, nomeColuna).Value = "HistLancRec_Rpd"
                    nomeColuna += 1
                    ' NumTerminal_Rpd through NumResumoVenda_Rpd fill 41 to 47 (AO to AU).
                    abaExcel.Cells(1, nomeColuna).Value = "NumTerminal_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NSU_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CodAutorizacao_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorTaxaCartao_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Modalidade_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TotalParcelas_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumResumoVenda_Rpd"
                    nomeColuna += 1
                    ' DataEs_Rpd starts the nine Es headers at 48 (AV). They run to DataCadEs_Rpd
                    ' at 56 (BD), the tab's last column.
                    abaExcel.Cells(1, nomeColuna).Value = "DataEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsuarioEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValorEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NaturezaEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "MesPlEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumDocEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLancEs_Rpd"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCadEs_Rpd"
                    nomeColuna += 1
                ' This sheet's headers carry no table suffix, unlike every other sheet in this
                ' method. The comparison that picks the branch is on the sheet name, not on these
                ' header texts.
                Case "comentarios"
                    ' 6 headers, A1 to F1. NumeroVenda is the number column in C.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumeroVenda"
                    nomeColuna += 1
                    ' Comentario is D, Usuario is E and DataHoraCadastro is F.
                    abaExcel.Cells(1, nomeColuna).Value = "Comentario"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Usuario"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataHoraCadastro"
                    nomeColuna += 1
                Case "controlecomissao"
                    ' 34 headers, A1 to AH1. The last six are written with the lowercase suffix
                    ' exactly as given.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Ctrc"
                    nomeColuna += 1
                    ' CodPes_Ctrc and CodCargo_Ctrc take D and E, so on this tab D to F are not a
                    ' parcel trio. ValComissao_Ctrc is F and DataPgto_Ctrc is G.
                    abaExcel.Cells(1, nomeColuna).Value = "CodPes_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CodCargo_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValComissao_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataPgto_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcentVenda_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Status_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "GerarProcesso_Ctrc"
                    nomeColuna += 1
                    ' DataLiberacao_Ctrc is K. UsrPagou_Ctrc, UsrCancelou_Ctrc and
                    ' DataCancelou_Ctrc follow in L to N, and Obs_Ctrc is in O.
                    abaExcel.Cells(1, nomeColuna).Value = "DataLiberacao_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrPagou_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrCancelou_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCancelou_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obs_Ctrc"
                    nomeColuna += 1
                    ' DataAcrescimo_Ctrc, UsrAcrescimo_Ctrc and ValAcrescimo_Ctrc take 16 to 18 (P
                    ' to R). The Desconto trio after them keeps the same Data, Usr, Val order at
                    ' 19 to 21 (S to U).
                    abaExcel.Cells(1, nomeColuna).Value = "DataAcrescimo_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrAcrescimo_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValAcrescimo_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataDesconto_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrDesconto_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValDesconto_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PgtoDireto_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoLanc_Ctrc"
                    nomeColuna += 1
                    ' CpfCnpjVendedor_Ctrc and TipoPesVendedor_Ctrc are 24 and 25 (X, Y).
                    ' UsrLiberacao_Ctrc at 26 (Z) is the last header spelled with _Ctrc.
                    abaExcel.Cells(1, nomeColuna).Value = "CpfCnpjVendedor_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoPesVendedor_Ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrLiberacao_Ctrc"
                    nomeColuna += 1
                    ' EmpresaBanco_ctrc, NumeroBanco_ctrc and ContaBanco_ctrc are 27 to 29 (AA to
                    ' AC).
                    abaExcel.Cells(1, nomeColuna).Value = "EmpresaBanco_ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumeroBanco_ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ContaBanco_ctrc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataPrevPgto_ctrc"
                    nomeColuna += 1
                    ' NumParc_ctrc is 31 (AE). This tab places its parcel headers at the end, 31
                    ' to 33, not in D to F.
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_ctrc"
                    nomeColuna += 1
                    ' Columns 27 to 31 end in _ctrc and columns 32 to 34 end in _ctc. Each string
                    ' lands in its cell exactly as typed.
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_ctc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoPar_ctc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "StatusEscritura_ctc"
                    nomeColuna += 1
                Case "vendasseguro"
                    ' 9 headers, A1 to I1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Vseg"
                    nomeColuna += 1
                    ' Tipo_Vseg is D, and PorTaxa_Vseg, Valor_Vseg and Cap_Vseg follow in E to G.
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorTaxa_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Valor_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Cap_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrCad_Vseg"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Vseg"
                    nomeColuna += 1
                Case "vendaimposto"
                    ' 8 headers, A1 to H1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Vimp"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Vimp"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Vimp"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CodDescCon_Vimp"
                    nomeColuna += 1
                    ' CAP_Vimp in E is spelled with an uppercase CAP, like CAP_Vdi on
                    ' vendadescontoimposto. The other tabs write Cap.
                    abaExcel.Cells(1, nomeColuna).Value = "CAP_Vimp"
                    nomeColuna += 1
                    ' ValBase_Vimp, PorcImposto_Vimp and HistLanc_Vimp fill F to H.
                    ' vendadescontoimposto ends with the same four stems, CAP through HistLanc, in
                    ' H to K, three columns further right.
                    abaExcel.Cells(1, nomeColuna).Value = "ValBase_Vimp"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcImposto_Vimp"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLanc_Vimp"
                    nomeColuna += 1
                Case "descontocondicionalvinculado"
                    ' 12 headers, A1 to L1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoValor_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Valor_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ReferenciaDataLimite_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Dia_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrCad_Dcv"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Dcv"
                    nomeColuna += 1
                Case "descontocustas"
                    ' 16 headers, A1 to P1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_Dct"
                    nomeColuna += 1
                    ' Num_Dct in G is a header separate from NumVend_Dct in C. ValCustas_Dct
                    ' follows in H.
                    abaExcel.Cells(1, nomeColuna).Value = "Num_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValCustas_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrCad_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Dct"
                    nomeColuna += 1
                    ' NumCtp_Dct, CobrarTxAdm_Dct and RepassarLocador_Dct fill K to M. They share
                    ' stems with Custa_NumCtp, Custa_CobrarTxAdm and Custa_RepassarLocador on
                    ' contasreceber and recebidas, but without the Custa_ prefix.
                    abaExcel.Cells(1, nomeColuna).Value = "NumCtp_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarTxAdm_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "RepassarLocador_Dct"
                    nomeColuna += 1
                    ' CobrarCPMF_Dct, Obs_Dct and CapRepasse_Dct close the row in N to P.
                    abaExcel.Cells(1, nomeColuna).Value = "CobrarCPMF_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obs_Dct"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CapRepasse_Dct"
                    nomeColuna += 1
                Case "vendadescontoimposto"
                    ' 11 headers, A1 to K1. Column F is named TipoParc_Vdi rather than a plain
                    ' Tipo column.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoParc_Vdi"
                    nomeColuna += 1
                    ' TipoImposto_Vdi is G, between the parcel trio and CAP_Vdi in H.
                    abaExcel.Cells(1, nomeColuna).Value = "TipoImposto_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "CAP_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValBase_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "PorcImposto_Vdi"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "HistLanc_Vdi"
                    nomeColuna += 1
                Case "prorrogacoes"
                    ' 11 headers, A1 to K1.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParc_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumParcGer_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Tipo_ProR"
                    nomeColuna += 1
                    ' Chave_ProR is G, TipoPror_ProR is H and NumProrrog_ProR is I. Data_ProR and
                    ' Usuario_ProR close the row in J and K.
                    abaExcel.Cells(1, nomeColuna).Value = "Chave_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoPror_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumProrrog_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Data_ProR"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Usuario_ProR"
                    nomeColuna += 1
                Case "vendasvinculo"
                    ' 8 headers, A1 to H1. A to C hold EmpresaLink_Vvc, ObraLink_Vvc and
                    ' NumVendLink_Vvc, and the sheet's own Empresa_Vvc, Obra_Vvc and NumVend_Vvc
                    ' follow in D to F. This is the one sheet whose first three columns are not
                    ' its own Empresa, Obra and number columns.
                    nomeColuna = 1
                    abaExcel.Cells(1, nomeColuna).Value = "EmpresaLink_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ObraLink_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVendLink_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVend_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "UsrCad_Vvc"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataCad_Vvc"
                    nomeColuna += 1
                Case "vendasfiancas"
                    ' This branch has no reset, so its list starts at A1 only because nomeColuna
                    ' still holds the 1 it was declared with. It writes 9 headers, A1 to I1, the
                    ' same six fianca fields that "vendas" carries in BO to BT, here after the _vf
                    ' Empresa, Obra and NumVen columns.
                    abaExcel.Cells(1, nomeColuna).Value = "Empresa_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Obra_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "NumVen_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "TipoFianca_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt1Fianca_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt2Fianca_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "Txt3Fianca_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "DataFianca_vf"
                    nomeColuna += 1
                    abaExcel.Cells(1, nomeColuna).Value = "ValFianca_vf"
                    nomeColuna += 1
            End Select

            ' The same sheet object that was passed in is returned. Its row 1 now holds the
            ' headers, or is untouched when the name matched no label.
            Return abaExcel
        End Function

#End Region

    End Class
End Namespace
