' Builds SQL INSERT text from the current row of an ADO recordset, and creates the follow-on
' installments of a sale: residual ("R") installments, still open or already received, and
' conditional-discount installments. GeraProximaParcelaResiduo reserves the next installment
' number and general number. It records each reserved key in a semicolon-separated string that
' callers pass by reference, so several installments created in one operation do not collide
' before they are saved. GeraDataParcelaResiduo and GeraDataIdxReajuste derive the due date and
' the index date. The installment is then saved as receivable or received. Open installments are
' also linked to the installment they came from in the sale's latest history.
Option Explicit On
Imports UAU.Repositorio
Imports UAUADODB
Imports UAU.DAL
Imports Talledex.UAU.Vendas.Gerenciadores.CorrecaoMonetariaBSB.BLL
Imports UAU.Comp
Imports Talledex.UAU.Vendas.WorksFlow
Imports Talledex.UAU.Repositorio
Imports System.Math
Imports UAU.Recebimentos
Imports UAU.Vendas.Interface
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox

Namespace Gerenciadores
Partial Public Class GerRecebimento



#Region "Inserts da spAvuls de recebimento"
    ''' <summary>
    ''' Reads only the row the recordset is currently on, so the caller must position it first.
    ''' Column names are rebuilt from each field name: its part up to and including the first
    ''' underscore, followed by sufixo. For example, with sufixo "Rec", the field "Empresa_Prc"
    ''' becomes the column "Empresa_Rec".
    ''' </summary>
    Public Function MontaInsertInto(rs As Recordset, nomeTabela As String, sufixo As String) As String
        Dim Resultado As String
        Dim Auxiliar As String
        Dim campos As String
        Dim valores As String
        Try
            Resultado = String.Empty
            valores = String.Empty

            Auxiliar = String.Empty
            campos = String.Empty

            campos = "("
            valores = "("

            ' Both lists are built in field order, so the Nth column always pairs with the Nth
            ' value.
            For i As Integer = 0 To rs.Fields.Count - 1
                campos += Mid(rs.Fields(i).Name, 1, InStr(rs.Fields(i).Name, "_")) & sufixo & ","
                ' The ADO type enum is compared by its name text, so each Case string must match
                ' an enum member name exactly.
                Select Case rs.Fields(i).Type.ToString
                    Case "adChar", "adVarChar"
                        If IsDBNull(rs.Fields(i).Value) Then
                            valores += "Null,"
                        Else
                            ' Single quotes are doubled so that text containing an apostrophe
                            ' stays inside its SQL literal.
                            valores += "'" & CStr(rs.Fields(i).Value).Replace("'", "''") & "',"
                        End If
                    Case "adDate", "adDBDate", "adDBTime", "adDBTimeStamp"
                        If IsDBNull(rs.Fields(i).Value) Then
                            valores += "Null,"
                        Else
                            ' Only month/day/year is written, so any time part of a date field is
                            ' dropped from the insert.
                            valores += "'" & Format(rs.Fields(i).Value, "MM/dd/yyyy") & "',"
                        End If
                    Case "adSingle", "adDouble", "adNumeric"
                        If IsDBNull(rs.Fields(i).Value) Then
                            valores += "Null,"
                        Else
                            ' A zero is written through Double.Parse, producing "0". A non-zero
                            ' value uses its text with a comma turned into a dot, so a value shown
                            ' as "123,45" becomes the SQL literal 123.45.
                            If Double.Parse(CStr(rs.Fields(i).Value)) = 0 Then
                                valores += CStr(Double.Parse(CStr(rs.Fields(i).Value))) & ","
                            Else
                                valores += rs.Fields(i).Value.ToString.Replace(",", ".") & ","
                            End If
                        End If
                    Case "adBoolean"
                        If IsDBNull(rs.Fields(i).Value) Then
                            valores += "Null,"
                        Else
                            ' Booleans become the numbers 1 and 0 rather than True/False text.
                            valores += CStr(IIf(Boolean.Parse(CStr(rs.Fields(i).Value)), 1, 0)) & ","
                        End If
                    ' Every other field type, integers included, is written as a number. A
                    ' non-null value that Double.Parse cannot read raises an exception here.
                    Case Else
                        If IsDBNull(rs.Fields(i).Value) Then
                            valores += "Null,"
                        Else
                            If Double.Parse(CStr(rs.Fields(i).Value)) = 0 Then
                                valores += CStr(Double.Parse(CStr(rs.Fields(i).Value))) & ","
                            Else
                                valores += rs.Fields(i).Value.ToString.Replace(",", ".") & ","
                            End If
                        End If
                End Select
            Next
            ' Drops the trailing comma left by the loop before closing the parenthesis, for
            ' example "(a,b," becomes "(a,b)".
            campos = Mid(campos, 1, campos.Length - 1) & ")"
            valores = Mid(valores, 1, valores.Length - 1) & ")"

            ' nomeTabela is concatenated as given, and the statement is returned as text without
            ' being executed.
            Auxiliar = "INSERT INTO " & nomeTabela & " " & campos & " VALUES " & valores

            Resultado = Auxiliar
        Catch ex As Exception
            ' Rethrows the original exception unchanged; the same pattern is used by every method
            ' below.
            Throw
        End Try
        Return Resultado
    End Function

    ''' <summary>
    ''' Gera uma nova parcela de desconto condicional.
    ''' </summary>
    Public Sub GeraParcelaDescontoAReceber(DTOAssistenteRecebimento As DTOs.Recebimento.DTOAssistenteRecebimento, parcelaAux As DTOs.Recebimento.DTORecebimentoParcela, ByRef chave As String, parcelaOriginal As DTOs.Recebimento.DTORecebimentoParcela)

        Dim meiosRecebimento As New GerMeiosRecebimento()
        Try
            'para que nenhum centavo de desconto condicional fique perdido, abatemos do valor do carnê da desconto 0.01 centavo, mesmo que seja enviada uma descrição
            'sem parametrização.
            'para qualquer valor de carnê de :
            'valor do carnê =  de 123,4433 = e descontando 123,43 = 1
            'valor do carnê =  de 123,4466 = e descontando 123,44 = 0,0166
            'valor do carnê =  de 123,4500 = e descontando 123,45 = 0,00
            parcelaAux.ValorPrincipal = parcelaAux.ValorPrincipal - parcelaAux.ValorDescontoLanc - 0.01
            ' The cent removed above can leave nothing to bill. For example, a principal of 100.00
            ' with a discount of 99.99 gives 100.00 - 99.99 - 0.01 = 0, so no installment is
            ' created and nothing is saved.
            If parcelaAux.ValorPrincipal < 0.01 Then
                Exit Sub
            End If

            ' The general number is the sale's current maximum plus one; the chave argument is not
            ' consulted for this.
            Using g As New Global.Talledex.UAU.Comp.GerVenda

                'Caso a Obraseja maior do que 20 caracteres na obra, ele esta truncando o numero da obra, e assim dando numeração duplicada
                parcelaAux.NumParcGer = g.BuscaUltimoNumParcGer(parcelaAux.NumVenda, parcelaAux.Obra, CShort(DTOAssistenteRecebimento.Empresa)) + 1
            End Using

            'Realizar a procura pelo Meio de Recebimento que foi parmetrizado pelo usuário para ser padrão para a parcela
            parcelaAux.MeioPreferencial = meiosRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(CShort(DTOAssistenteRecebimento.Empresa), parcelaAux.Obra, parcelaAux.TipoParc)

            ' Saves the installment with the reduced principal computed above.
            GravarParcelaContasReceber(DTOAssistenteRecebimento.Empresa, parcelaAux, parcelaAux.ValorPrincipal)

            Dim gerenciadorVenda As New Global.Talledex.UAU.Comp.GerVenda()

            Dim renegociacao As New GerRenegociacao()

            Dim historicoVenda As New VendaHist()

            ' The renegotiation link is recorded against the latest history entry of the sale.
            historicoVenda = gerenciadorVenda.ConsultarUltimohistoricoDeVenda(DTOAssistenteRecebimento.Empresa, parcelaAux.Obra, parcelaAux.NumVenda)

            Dim infoParcelasCriadasNarenegociacao As New ParcelasCriadasNaRenegociacaoInfo()

            ' Pairs the new installment (type, number, general number) with the original
            ' installment it was derived from.
            infoParcelasCriadasNarenegociacao = renegociacao.MontarInfoParcelasCriadasNarenegociacao(DTOAssistenteRecebimento.Empresa, parcelaAux.Obra,
                                                                                                                    parcelaAux.NumVenda, historicoVenda.Num_vhist,
                                                                                                                    parcelaAux.TipoParc, parcelaAux.NumParc, parcelaAux.NumParcGer,
                                                                                                                    parcelaOriginal.TipoParc, parcelaOriginal.NumParc, parcelaOriginal.NumParcGer)

            renegociacao.InserirParcelasCriadasNaRenegociacao(infoParcelasCriadasNarenegociacao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns the part of the residue not paid in this receipt into a new open "R" installment. It
    ''' then links that installment to the paying client and to the original installment.
    ''' </summary>
    Public Sub GeraParcelaDeResiduoAReceber(DTOAssistenteRecebimento As DTOs.Recebimento.DTOAssistenteRecebimento, ByVal parcelaAux As DTOs.Recebimento.DTORecebimentoParcela, dataVencResiduoForcado As DateTime, ByRef chave As String, parcelaOriginal As DTOs.Recebimento.DTORecebimentoParcela)

        Dim meiosRecebimento As New GerMeiosRecebimento()
        Dim gerenciadorVenda As New GerVenda()

        Try
            ' NumParc and NumParcGer are passed ByRef as properties, so VB copies the reserved
            ' numbers back into parcelaAux after the call.
            GeraProximaParcelaResiduo(DTOAssistenteRecebimento.Empresa, parcelaAux.NumVenda, parcelaAux.Obra, chave, parcelaAux.NumParc, parcelaAux.NumParcGer)

            'Para casos onde, acontece de receber a parcela de residuo em uma data avulsa, mas não há parcela de controle posterior a data do recebimento
            'para processar este valor, fazemos com que o residuo seja "inventado" em uma data do valor do vencimento passado como paramentro do SP (aspas necessárias em virtude de sempre existir uma
            'parcela de controle posterior a data do recebimento). São os CS 47547 e 48161.
            Dim vencimentoAux As Date
            ' Date.MinValue means no forced due date was given, so the date is computed from the
            ' residue base date and the adjustment period.
            If dataVencResiduoForcado = Date.MinValue Then
                vencimentoAux = GeraDataParcelaResiduo(DTOAssistenteRecebimento.DataRecebimento, parcelaAux.DataBaseResiduo, parcelaAux.PeriodoMesReajuste, DTOAssistenteRecebimento.VencimentoResiduo)
            Else
                vencimentoAux = dataVencResiduoForcado
            End If
            'gerando a parcela Residuo a Receber
            Dim dataIdxReaj As Date = GeraDataIdxReajuste(CStr(DTOAssistenteRecebimento.Empresa), parcelaAux.Obra, parcelaAux.NumVenda, CStr(parcelaAux.GrupoIdxParc), DTOAssistenteRecebimento.DataRecebimento, parcelaAux.IdxReaj)

            ' Due, extension and installment dates all share one value, so the new installment
            ' starts without any extension.
            parcelaAux.DataVencimento = vencimentoAux
            parcelaAux.DataProrrogacao = vencimentoAux
            parcelaAux.DataParc = vencimentoAux
            parcelaAux.DataIdxParc = dataIdxReaj
            parcelaAux.TipoParc = "R"

            ' The new principal is the residue still unpaid. For example, a residue of 250.456
            ' with 100.00 paid now gives Round(150.456, 2) = 150.46.
            parcelaAux.ValorPrincipal = Round(parcelaAux.ValorResiduo - parcelaAux.ValorResiduoLanc, 2)

            ' Residue and first interest rate are cleared, so the new installment does not carry
            ' the residue on again.
            parcelaAux.ValorResiduo = 0
            parcelaAux.PrimeiraTaxaJurosParc = 0
            ' TotalParc takes the newly reserved installment number.
            parcelaAux.TotalParc = parcelaAux.NumParc

            'Realizar a procura pelo Meio de Recebimento que foi parmetrizado pelo usuário para ser padrão para a parcela
            parcelaAux.MeioPreferencial = meiosRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(CShort(DTOAssistenteRecebimento.Empresa), parcelaAux.Obra, parcelaAux.TipoParc)

            GravarParcelaContasReceber(DTOAssistenteRecebimento.Empresa, parcelaAux, parcelaAux.ValorPrincipal)

            ' Creates the billing-client link for installments of the sale that have none, which
            ' includes the one just saved.
            gerenciadorVenda.InserirVinculoParcelasSemClienteCobranca(CShort(DTOAssistenteRecebimento.Empresa), parcelaAux.Obra, parcelaAux.NumVenda)

            Dim gerVenda1 As New Global.Talledex.UAU.Comp.GerVenda()

            Dim renegociacao As New GerRenegociacao()

            Dim historicoVenda As New VendaHist()

            ' Uses the same history lookup and link step as the discount installment above.
            historicoVenda = gerVenda1.ConsultarUltimohistoricoDeVenda(DTOAssistenteRecebimento.Empresa, parcelaAux.Obra, parcelaAux.NumVenda)

            Dim infoParcelasCriadasNarenegociacao As New ParcelasCriadasNaRenegociacaoInfo()

            infoParcelasCriadasNarenegociacao = renegociacao.MontarInfoParcelasCriadasNarenegociacao(DTOAssistenteRecebimento.Empresa, parcelaAux.Obra,
                                                                                                                    parcelaAux.NumVenda, historicoVenda.Num_vhist,
                                                                                                                    parcelaAux.TipoParc, parcelaAux.NumParc, parcelaAux.NumParcGer,
                                                                                                                    parcelaOriginal.TipoParc, parcelaOriginal.NumParc, parcelaOriginal.NumParcGer)

            renegociacao.InserirParcelasCriadasNaRenegociacao(infoParcelasCriadasNarenegociacao)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds and saves the received record for the residue portion being paid now. It returns the
    ''' built installment so the caller can keep using its numbers and values.
    ''' </summary>
    Public Function GerarParcelaResiduoRecebida(DTOAssistenteRecebimento As DTOs.Recebimento.DTOAssistenteRecebimento,
                                                    ByVal parcela As DTOs.Recebimento.DTORecebimentoParcela,
                                                    numRecebimento As String, formaPgto As String, ByRef chaveVenda As String) As DTOs.Recebimento.DTORecebimentoParcela

        Dim parcelaResiduoRecebimeno As New DTOs.Recebimento.DTORecebimentoParcela()
        Dim meiosRecebimento As New GerMeiosRecebimento()
        Dim gerVendas As New GerVenda()

        Try
            ' Works on a clone, so the values read from parcela below are the original ones and
            ' not the ones being overwritten.
            parcelaResiduoRecebimeno = parcela.Clone()
            ' Gerar number Parc Geral não gerado
            GeraProximaParcelaResiduo(DTOAssistenteRecebimento.Empresa, parcelaResiduoRecebimeno.NumVenda, parcela.Obra, chaveVenda, parcelaResiduoRecebimeno.NumParc, parcelaResiduoRecebimeno.NumParcGer)
            ' Gerando Recebimento do Residuo
            parcelaResiduoRecebimeno.TipoParc = "R"
            ' The percentage and principal recorded as received are the residue amounts paid in
            ' this receipt, not the installment's own values.
            parcelaResiduoRecebimeno.ValorPorcParc = parcela.PorcResiduoLancTotalPago
            parcelaResiduoRecebimeno.ValorPrincLanc = parcela.ValorResiduoLanc

            parcelaResiduoRecebimeno.ValorCorrecaoLanc = 0
            parcelaResiduoRecebimeno.ValorMultaLanc = 0
            parcelaResiduoRecebimeno.ValorJurosParcelaLanc = 0
            parcelaResiduoRecebimeno.ValorJurosAtrasoLanc = 0

            ' Discount and surcharge are kept only when the whole residue is being received; any
            ' other receipt type zeroes them.
            If DTOAssistenteRecebimento.TipoRecebimento <> Enumeradores.EnumeradoresVenda.TipoRecebimento.TotalResiduo Then
                parcelaResiduoRecebimeno.ValorDescontoLanc = 0
                parcelaResiduoRecebimeno.ValorAcrescimoLanc = 0
            End If

            parcelaResiduoRecebimeno.DataVencimento = GeraDataParcelaResiduo(DTOAssistenteRecebimento.DataRecebimento,
                                                            parcela.DataBaseResiduo,
                                                            parcela.PeriodoMesReajuste,
                                                            DTOAssistenteRecebimento.VencimentoResiduo)

            ' EParte is true when only part of the residue is paid, for example a residue of 500
            ' with 200 paid.
            parcelaResiduoRecebimeno.EParte = Not (parcela.ValorResiduo = parcela.ValorResiduoLanc)

            parcelaResiduoRecebimeno.PrimeiraTaxaJurosParc = 0

            ' Empresa and GrupoIdxParc are converted to text because GeraDataIdxReajuste takes
            ' them as strings.
            parcelaResiduoRecebimeno.DataIdxParc = GeraDataIdxReajuste(CType(DTOAssistenteRecebimento.Empresa, String), parcela.Obra, parcela.NumVenda, CType(parcela.GrupoIdxParc, String), DTOAssistenteRecebimento.DataRecebimento, parcela.IdxReaj)

            parcelaResiduoRecebimeno.TotalParc = parcela.NumParc
            ' DataParc is recomputed with the same arguments, so it always equals DataVencimento.
            parcelaResiduoRecebimeno.DataParc = GeraDataParcelaResiduo(DTOAssistenteRecebimento.DataRecebimento,
                                                            parcela.DataBaseResiduo,
                                                            parcela.PeriodoMesReajuste,
                                                            DTOAssistenteRecebimento.VencimentoResiduo)
            parcelaResiduoRecebimeno.ValorDescAdiantLanc = 0
            parcelaResiduoRecebimeno.ValorCorrAtrasoLanc = 0
            parcelaResiduoRecebimeno.ValorJurosParcEmb = 0
            parcelaResiduoRecebimeno.ValorCorrecaoAcumulada = 0
            parcelaResiduoRecebimeno.ValorTaxaBol = 0
            parcelaResiduoRecebimeno.NumTipoCusta = 0
            parcelaResiduoRecebimeno.OrigemCusta = 0
            parcelaResiduoRecebimeno.ValorDescontoCusta = 0
            parcelaResiduoRecebimeno.ValorDescontoImposto = 0
            parcelaResiduoRecebimeno.Anexos = -1
            parcelaResiduoRecebimeno.DataCadastro = Now.Date
            parcelaResiduoRecebimeno.TipoSeguro = 0
            parcelaResiduoRecebimeno.ValorDescontoCondicional = 0

            parcelaResiduoRecebimeno.ValorResiduo = 0

            'Realizar a procura pelo Meio de Recebimento que foi parmetrizado pelo usuário para ser padrão para a parcela
            parcelaResiduoRecebimeno.MeioPreferencial = meiosRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(CShort(DTOAssistenteRecebimento.Empresa), parcela.Obra, parcelaResiduoRecebimeno.TipoParc)

            ' numRecebimento must be numeric text, because converting anything else to Double
            ' throws. The original installment's general number is passed alongside the new
            ' record.
            GravarParcelaRecebidas(DTOAssistenteRecebimento, CType(numRecebimento, Double), formaPgto, parcelaResiduoRecebimeno, parcela.NumParcGer)

            ' The billing owner is chosen from the sale's holders and is then recorded for the
            ' received residue.
            Dim numProprietarioResiduo As Integer = gerVendas.PreencherClienteCobranca(gerVendas.BuscarTitularesVenda(CShort(DTOAssistenteRecebimento.Empresa), parcela.Obra, parcela.NumVenda))

            GravarClienteCobranca(DTOAssistenteRecebimento.Empresa, parcelaResiduoRecebimeno, numProprietarioResiduo)

            Return parcelaResiduoRecebimeno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reserves the next installment number of type tipo and the next general number for a sale.
    ''' Both are returned through the ByRef arguments, and the reserved key is appended to chave.
    ''' </summary>
    Public Sub GeraProximaParcelaResiduo(empresa As Integer,
                                             numVenda As Integer,
                                             obra As String,
                                             ByRef chave As String,
                                             ByRef numParcela As Integer,
                                             ByRef numParcGer As Integer,
                                             Optional ByRef tipo As String = "R")

        Dim rsPr As New ContasReceber
        Dim rsHr As New Recebidas

        Try
            ' Counts only installments of the given type, while the general number below counts
            ' across the whole sale.
            numParcela = BuscaUltimoNumParcela(empresa, obra, numVenda, tipo)
            Using gv As New Global.Talledex.UAU.Comp.GerVenda
                numParcGer = gv.BuscaUltimoNumParcGer(numVenda, obra, CShort(empresa))
            End Using
            ' The two numbers advance together, here and in the loop, so each candidate key moves
            ' both parts at once.
            numParcela = numParcela + 1
            numParcGer = numParcGer + 1
            ' The key has the form sale-installment-work-company-R-general. The type letter is the
            ' literal "R" whatever tipo is.
            Dim proximoNumeroParcela = CStr(numVenda) + "-" + CStr(numParcela) + "-" + obra + "-" + CStr(empresa) + "-" + "R" + "-" + CStr(numParcGer)

            ' Skips numbers already reserved earlier in chave but not yet saved. For example, if
            ' chave holds "10-3-A-1-R-7;" and the stored maximums give 3 and 7, the next candidate
            ' becomes 4 and 8.
            While InStr(chave, proximoNumeroParcela) > 0
                numParcela = numParcela + 1
                numParcGer = numParcGer + 1
                proximoNumeroParcela = CStr(numVenda) + "-" + CStr(numParcela) + "-" + obra + "-" + CStr(empresa) + "-" + "R" + "-" + CStr(numParcGer)
            End While

            ' The trailing semicolon separates keys, so chave keeps growing across calls in the
            ' same operation.
            chave += proximoNumeroParcela + ";"

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the residue due date: the first adjustment-period boundary after the receipt month,
    ''' counted from the base date. It is pulled back one month when vencimentoResiduo is 0.
    ''' </summary>
    Public Function GeraDataParcelaResiduo(ByVal dataRecebimento As Date, dataBaseResiduo As Date, periodoMesReajuste As Integer, vencimentoResiduo As Integer) As Date

        Dim dataInicialParc As Date
        Try
            ' With a positive period, counting starts one month after the base date.
            If periodoMesReajuste > 0 Then
                dataInicialParc = DateAdd("m", 1, dataBaseResiduo)
            Else
                dataInicialParc = dataBaseResiduo
            End If
            Dim mesDif As Integer
            If Val(periodoMesReajuste) > 0 Then
                ' DateDiff counts calendar-month boundaries and ignores days. For example, with a
                ' period of 12 and 13 months between the start and the receipt, Fix(13/12) + 1 = 2
                ' periods, so 24 months are added. A receipt before the start gives Fix of a
                ' negative fraction = 0, so 1 period is added.
                mesDif = CInt(Fix(DateDiff("m", dataInicialParc, dataRecebimento) / periodoMesReajuste) + 1)
            Else
                mesDif = 0
            End If
            ' With a period of 0 this adds nothing, and the date stays at the base date.
            dataInicialParc = DateAdd("m", mesDif * periodoMesReajuste, dataInicialParc)

            ' When vencimentoResiduo is 0, the result moves back one month; for example, a date 24
            ' months after the start ends 23 months after it.
            If Val(vencimentoResiduo) = 0 Then
                dataInicialParc = DateAdd("m", -1, dataInicialParc)
            End If
            Return dataInicialParc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a data correta de incidencia do Indexador
    ''' </summary>
    Public Function GeraDataIdxReajuste(empresa As String, obra As String, numVenda As Integer, grupoIdxPrc As String, dataRecebimento As DateTime, idxReajPrc As String) As DateTime
        ' Chooses the adjustment index from the sale's index plan when one exists, otherwise from
        ' the installment. The index type then decides the returned date.
        Dim idxReajusteVenda As String = String.Empty
        Dim rsVen As New Global.Talledex.UAU.Repositorio.Vendas
        Dim rsPi As New PlanoIndexador
        Dim rsIdx As New Indices
        Try

            ' A PlanoIndexador_Ven of 0 means the sale has no index plan, so the installment's own
            ' idxReajPrc is used.
            rsVen = BuscaPlanoIndexador(empresa, obra, numVenda)
            If rsVen.PlanoIndexador_Ven <> 0 Then
                rsPi = BuscaDataPlanoIndexador(empresa, obra, numVenda, CType(rsVen.PlanoIndexador_Ven, String))
                If (rsPi.RowCount > 0) Then
                    ' Every plan row whose date is on or before the receipt overwrites the choice.
                    ' The last such row in the order the query returns wins.
                    While Not rsPi.DefaultView.EOF
                        If CInt(DateDiff(DateInterval.Day, CDate(rsPi.DefaultView.Fields("Data_pidx").Value), dataRecebimento)) >= 0 Then
                            'se parcela pertence a data de reajuste
                            idxReajusteVenda = CType(rsPi.DefaultView.Fields("IdxReaj_pidx").Value, String)
                        End If

                        rsPi.DefaultView.MoveNext()
                    End While
                    'se data do recebimento estiver no maior periodo do plano indexador
                    If String.IsNullOrEmpty(idxReajusteVenda) Then
                        ' No plan date was on or before the receipt, so the index of the last row
                        ' is used.
                        rsPi.DefaultView.MoveLast()
                        idxReajusteVenda = CType(rsPi.DefaultView.Fields("IdxReaj_pidx").Value, String)
                    End If
                Else
                    ' The plan exists but has no rows, so the installment's index is used.
                    idxReajusteVenda = idxReajPrc
                End If
            Else
                idxReajusteVenda = idxReajPrc
            End If

            Dim retorno As DateTime
            ' The index type decides the date the index applies from.
            rsIdx = BuscaTipoIndice(idxReajusteVenda)
            ' Type 1 applies the index on the receipt date itself.
            If rsIdx.Tipo_idx = 1 Then 'correção mensal
                ' For any other type, formatting as month/year and parsing back drops the day. For
                ' example, a receipt on the 20th of one month gives the first of the next month.
                retorno = dataRecebimento

            Else 'correção mensal fixa
                'TratarCS.92345-Unico DM Identificado 100% dos demais Aceite Executados
                retorno = DateTime.Parse(Format(DateAdd("m", 1, dataRecebimento), "MM/yyyy"))
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the highest installment number of one type for a sale into the column ProxParc and
    ''' returns the loaded object. The caller reads the value from it.
    ''' </summary>
    Public Function BuscaUltimaParcReceber(empresa As Integer, obra As String, numVenda As Integer, tipo As String) As ContasReceber
        Dim rsPr As New ContasReceber
        Try
            ' MAX without grouping returns one row even when nothing matches, with ProxParc then
            ' being DBNull.
            rsPr.Query.AddResultColumn("MAX(NumParc_Prc)", "ProxParc")
            rsPr.Where.NumVend_prc.Value = numVenda
            rsPr.Where.Obra_Prc.Value = obra
            rsPr.Where.Empresa_prc.Value = empresa
            rsPr.Where.Tipo_Prc.Value = tipo
            ' "AND" combines all the Where filters set above.
            rsPr.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

        Return rsPr
    End Function
    ''' <summary>
    ''' Returns True when the sale has at least one receivable installment of any type. This
    ''' overload does not filter by Tipo_Prc.
    ''' </summary>
    Public Function BuscaUltimaParcReceber(empresa As Integer, obra As String, numVenda As Integer) As Boolean
        Dim rsPr As New ContasReceber

        Try
            rsPr.Query.AddResultColumn("MAX(NumParc_Prc)", "ProxParc")
            rsPr.Where.NumVend_prc.Value = numVenda
            rsPr.Where.Obra_Prc.Value = obra
            rsPr.Where.Empresa_prc.Value = empresa
            rsPr.Query.Load("AND")

            ' RowCount alone cannot detect an empty result, because the aggregate always yields a
            ' row, so the DBNull check is what decides.
            Return rsPr.RowCount > 0 AndAlso Not IsDBNull(rsPr.DefaultView.Fields("ProxParc").Value)

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Same query as BuscaUltimaParcReceber, run against received installments; ProxParc holds the
    ''' current maximum.
    ''' </summary>
    Public Function BuscaUltimaParcRecebida(empresa As Integer, obra As String, numVenda As Integer, tipo As String) As Recebidas
        Dim rsHr As New Recebidas
        Try
            rsHr.Query.AddResultColumn("MAX(NumParc_Rec)", "ProxParc")
            rsHr.Where.NumVend_Rec.Value = numVenda
            rsHr.Where.Obra_Rec.Value = obra
            rsHr.Where.Empresa_rec.Value = empresa
            rsHr.Where.Tipo_Rec.Value = tipo
            rsHr.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try

        Return rsHr
    End Function

    ''' <summary>
    ''' Loads the highest general number across every installment type of the sale. The column named
    ''' NewNumParcGer holds that maximum, not the next number, and is DBNull when the sale has no
    ''' installments.
    ''' </summary>
    Public Function BuscaUltimaParcGeralReceber(empresa As Integer, obra As String, numVenda As Integer) As ContasReceber
        Dim rsPr As New ContasReceber
        Try
            rsPr.Query.AddResultColumn("MAX(NumParcGer_Prc)", "NewNumParcGer")
            rsPr.Where.NumVend_prc.Value = numVenda
            rsPr.Where.Obra_Prc.Value = obra
            rsPr.Where.Empresa_prc.Value = empresa
            rsPr.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

        Return rsPr
    End Function

#End Region
End Class
End Namespace
