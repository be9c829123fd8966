' Looks up bank-slip (boleto) data for display and notes. It can find a test-print label for a
' slip, the "installment/total" text, and a comment summarising several slips, and it can build
' the SQL that lists one installment's slips. For the label, the wallet and charge type come from
' the slip's collection parameters when the slip is found. When it is not found, they come from
' per-bank Febraban company settings, and the wallet's print status decides the label. The comment
' merges receipts from sales and from sale proposals for a comma-separated list of bank/number
' keys and returns its results through ByRef parameters. The methods share no state, and each one
' builds and runs its own queries, except the last, which only returns SQL text.
Imports Talledex.UAU.Comp.DadosBoleto
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Extensions
Imports System.Text
Imports UAUADODB
Imports UAU.DocumentosDigitais
Imports UAU.Pagamentos
Imports System.Runtime.InteropServices

Namespace Boletos
Partial Public Class GerBoleto

#Region " Métodos Privados "

    ''' <summary>Tipo_cfg of a ConfigEmpresas row.</summary>
    Public Enum ConfiguracaoUAU As Byte
        ''' <summary>The banks' Febraban settings (WInst…TipoCob), keyed by the bank in CodTipo_cfg.</summary>
        Febraba = 3
    End Enum

    ''' <summary>StatusImpres_cbc of a wallet.</summary>
    Public Enum enumTipoImpressao As Byte
        ''' <summary>
        ''' A wallet whose print status is 0 gets the "(BOLETO EM TESTE) " prefix from
        ''' ObterStatusImpressaoBoleto.
        ''' </summary>
        Teste = 0
    End Enum

    ''' <summary>
    ''' Returns "(BOLETO EM TESTE) " when the slip's wallet is flagged as a test. Otherwise it
    ''' returns an empty string, including when the slip is missing and carteira is blank. seuNumero
    ''' must parse as Long and carteira must not be Nothing, or the exception propagates to the
    ''' caller.
    ''' </summary>
    Public Function ObterStatusImpressaoBoleto(codEmpresa As Short, banco As Short, carteira As String, seuNumero As String) As String

        Dim codigoBanco As String = String.Empty
        Dim nomeFuncaoEmissao As String = String.Empty
        Dim cofiguracaoFebraba As New GerConfiguracoesUAU
        Dim configEmissaoBoleto As New ConfigEmpresas
        Dim sConteudo As String = String.Empty
        Dim cobrCarteira As New GerCobranca
        Dim cobrancaCarteira As New CobrancaCarteira
        Dim strSql As New StringBuilder
        Dim rst As New UAUrecordset
        Dim statusBoleto As String

        Try

            statusBoleto = String.Empty

            ' Pega configuração utilizada na emissão dos boletos
            strSql.AppendLine("SELECT * ")
            strSql.AppendLine("FROM Boleto")
            strSql.AppendLine("INNER JOIN ParametroCobranca ")
            strSql.AppendLine("	ON ParametroCobranca.Empresa_pcb = Boleto.Empresa_bol ")
            strSql.AppendLine("	AND ParametroCobranca.Num_pcb = Boleto.NumPcb_bol ")
            ' seuNumero is parsed to Long before it is concatenated, so only a number reaches the
            ' SQL text; non-numeric input throws a FormatException here.
            strSql.AppendLine("WHERE Boleto.SeuNum_Bol = " & Long.Parse(seuNumero))
            strSql.AppendLine("       AND Boleto.Banco_Bol = " & banco)

            ' EOF means no slip with this number exists for this bank, so the wallet and charge
            ' type must be derived from the carteira argument and the company settings instead.
            rst = New Boleto().LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            If rst.EOF Then

                'quando nao existir o SeuNumero , procura a carteira e tipocobranca
                If Not String.IsNullOrEmpty(carteira.Trim) Then

                    ' Formats the bank as three digits so it matches the case labels, for example
                    ' banco 1 becomes "001" and 33 becomes "033".
                    codigoBanco = banco.ToString("000")

                    Select Case codigoBanco
                        ' Only these bank codes have a Febraban setting key. Any other bank goes
                        ' to Case Else with charge type "0".
                        Case "104", "409", "341", "353", "008", "399", "275", "356", "347", "389", "756", "033", "001"

                            ' Escolhe funcao de emissao de acordo com o banco
                            Select Case codigoBanco
                                ' Each bank code is mapped to the name of the setting that stores
                                ' its charge type; codes 275 and 356 share the same key.
                                Case "104" 'Caixa
                                    nomeFuncaoEmissao = "WInstCEFTipoCobranca"
                                Case "409" 'Unibanco
                                    nomeFuncaoEmissao = "WInstUnibancoTipoCob"
                                Case "341"
                                    nomeFuncaoEmissao = "WInstItauTipoCob"
                                Case "353" 'Santander
                                    nomeFuncaoEmissao = "WInstSantanderTipoCob"
                                Case "008"
                                    nomeFuncaoEmissao = "WInstSantanderMeridionalTipoCob"
                                Case "399"
                                    nomeFuncaoEmissao = "WInstHSBCTipoCob"
                                Case "275"
                                    nomeFuncaoEmissao = "WInstRealTipoCob"
                                Case "356"
                                    nomeFuncaoEmissao = "WInstRealTipoCob"
                                Case "347"
                                    nomeFuncaoEmissao = "WInstSudamerisTipoCob"
                                Case "389"
                                    nomeFuncaoEmissao = "WInstMercantilTipoCob"
                                Case "756"
                                    nomeFuncaoEmissao = "WInstBancoobTipoCob"
                                Case "001"
                                    nomeFuncaoEmissao = "WInstBrasilTipoCob"
                                Case "033"
                                    nomeFuncaoEmissao = "WInstBanespaTipoCob"
                            End Select

                            ' Reads the company's Febraban-type setting for this bank and key; its
                            ' Valor_cfg is the charge type that is parsed as Byte later on.
                            configEmissaoBoleto = cofiguracaoFebraba.ConsultarConfigEmpresaPorChave(codEmpresa, banco, nomeFuncaoEmissao, ConfiguracaoUAU.Febraba)

                            If configEmissaoBoleto.RowCount > 0 Then
                                sConteudo = configEmissaoBoleto.Valor_cfg
                            Else
                                ' With no stored setting, the charge type falls back to "0", so a
                                ' wallet lookup is still attempted.
                                sConteudo = "0"
                            End If
                        Case Else
                            sConteudo = "0"
                    End Select
                Else
                    'se nao encontrar o SeuNumero nem a carteira, retorna sem status
                    Return statusBoleto
                End If


                ' For bank 001, a wallet such as "17-019" is cut to "17", the text before the
                ' first hyphen; IndexOf > 0 ignores a leading hyphen. For the other banks, a
                ' wallet longer than 12 characters keeps only its first 3 characters.
                If codigoBanco.Equals("001") And carteira.IndexOf("-") > 0 Then
                    carteira = carteira.Substring(0, carteira.IndexOf("-"))
                ElseIf carteira.Length > 12 Then
                    carteira = (Left(carteira.ToString, 3))
                End If

            Else
                ' When the slip exists, its collection parameter row supplies the wallet and
                ' charge type. Appending "" turns a DBNull into an empty string, and an empty
                ' charge type skips the wallet lookup below.
                carteira = rst("CarteiraCbc_pcb").Value & ""
                sConteudo = rst("TipoCobrancaCbc_pcb").Value & ""
            End If

            If Not String.IsNullOrEmpty(sConteudo) Then
                ' Byte.Parse throws if the charge type is not numeric or is outside 0 to 255. The
                ' exception is rethrown to the caller.
                cobrancaCarteira = cobrCarteira.ConsultarCobrancaCarteiraPorChave(banco, Byte.Parse(sConteudo), carteira)
            End If

            ' When no wallet row matches, statusBoleto keeps its initial empty value.
            If cobrancaCarteira.RowCount > 0 Then

                If cobrancaCarteira.StatusImpres_cbc = enumTipoImpressao.Teste Then
                    statusBoleto = "(BOLETO EM TESTE) "
                Else
                    statusBoleto = String.Empty
                End If

            End If
        Catch ex As Exception

            Throw

        End Try

        Return statusBoleto

    End Function

    ''' <summary>
    ''' Returns the installment as "number/group total", for example "3/12" for installment 3 of a
    ''' 12-installment group. It returns an empty string when no automatic receipt matches the bank
    ''' and seuNumero. seuNumero must parse as Long.
    ''' </summary>
    Public Function ObterParcelaPlanoBoleto(banco As Short, seuNumero As String) As String

        Dim recAuto As New RecebAuto
        Dim parcelaPlano As String

        Try

            parcelaPlano = String.Empty

            '----------------------------------------------
            'Carrega os dados da parcela do plano e grupo
            '----------------------------------------------

            recAuto.Joins.Add("ContasReceber", JoinParameter.enumJoinType.Inner)
            ' These six column pairs tie each automatic receipt to its installment row in
            ' ContasReceber.
            recAuto.Joins("ContasReceber").NumParcPrc_Rea.JoinColumn = "NumParc_Prc"
            recAuto.Joins("ContasReceber").TipoPrc_Rea.JoinColumn = "Tipo_Prc"
            recAuto.Joins("ContasReceber").NumParcGerPrc_Rea.JoinColumn = "NumParcGer_Prc"
            recAuto.Joins("ContasReceber").Empresa_rea.JoinColumn = "Empresa_prc"
            recAuto.Joins("ContasReceber").ObraPrc_Rea.JoinColumn = "Obra_Prc"
            recAuto.Joins("ContasReceber").NumVendPrc_Rea.JoinColumn = "NumVend_prc"
            recAuto.Joins("ContasReceber").AddResultColumn("NumParc_Prc")
            recAuto.Joins("ContasReceber").AddResultColumn("TotParcGrupo_prc")

            recAuto.Where.Banco_Rea.Value = banco
            recAuto.Where.SeuNum_Rea.Value = Long.Parse(seuNumero)

            ' The two Where values, bank and number, are combined with AND.
            recAuto.Query.Load("AND")

            If recAuto.RowCount > 0 Then

                ' Only the first row of the default view is used, even when more rows match.
                parcelaPlano = recAuto.DefaultView.Fields("NumParc_Prc").Value & "/" & recAuto.DefaultView.Fields("TotParcGrupo_Prc").Value

            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return parcelaPlano

    End Function

    ''' <summary>
    ''' Builds a comment and key for the slips listed in ChaveBol, a comma-separated list of
    ''' bank/number pairs. The key has the form "VENDAS sale-obra". Coment starts with a heading
    ''' chosen by TipoBoleto 0, 1 or 2; any other value appends the summary to the Coment passed in.
    ''' Empresa receives the company. All three outputs stay unchanged when no row has a company.
    ''' </summary>
    Public Sub MontaChaveEcomentarioBoleto(ChaveBol As String, ByVal TipoBoleto As _
        Byte, ByRef ChaveComent As String, ByRef Coment As String, ByRef Empresa As String)
        Dim DtVencto As String = ""
        Dim Vlr As String = ""
        Dim NumDoc As String = ""
        Dim SeuNum As String = ""
        Dim NossoNum As String = ""
        Dim sUnion As String = ""
        Dim sbSql As New System.Text.StringBuilder
        Dim rsRecAuto As UAUADODB.Recordset = New UAUADODB.Recordset

        Using recebimentoAuto As RecebAuto = New RecebAuto()
            Try
                recebimentoAuto.Query.AddResultColumn("Empresa_prc")
                recebimentoAuto.Query.AddResultColumn("Obra_Prc")
                recebimentoAuto.Query.AddResultColumn("NumVend_prc")
                recebimentoAuto.Query.AddResultColumn("NossoNum_Bol")
                recebimentoAuto.Query.AddResultColumn("ValDoc_Bol")
                recebimentoAuto.Query.AddResultColumn("NumArq_Bol")
                recebimentoAuto.Query.AddResultColumn("NumDoc_Bol")
                recebimentoAuto.Query.AddResultColumn("DataVenc_bol")
                recebimentoAuto.Query.AddResultColumn("SeuNum_Rea")
                recebimentoAuto.Query.AddResultColumn("Banco_Rea")

                recebimentoAuto.Joins.Add("Boleto", JoinParameter.enumJoinType.Inner)
                recebimentoAuto.Joins("Boleto").SeuNum_Rea.JoinColumn = "SeuNum_Bol"
                recebimentoAuto.Joins("Boleto").Banco_Rea.JoinColumn = "Banco_Bol"


                ' Single quotes in ChaveBol are doubled so it embeds as a SQL literal. The derived
                ' table from fn_ListBancoSeuNumero, with ',' as separator, is inner-joined on
                ' Banco and SeuNumero, so only the listed keys remain.
                sUnion = "SELECT * FROM fn_ListBancoSeuNumero('" & Replace(ChaveBol, "'", "''") & "', ',') "
                recebimentoAuto.Joins.Add(sUnion, "BancosSeuNumero", JoinParameter.enumJoinType.Inner, True)
                recebimentoAuto.Joins("BancosSeuNumero").Banco_Rea.JoinColumn = "Banco"
                recebimentoAuto.Joins("BancosSeuNumero").SeuNum_Rea.JoinColumn = "SeuNumero"

                ' This is a left join, so a receipt with no matching installment still appears,
                ' with a null Empresa_prc, Obra_Prc and NumVend_prc.
                recebimentoAuto.Joins.Add("ContasReceber", JoinParameter.enumJoinType.Left)
                recebimentoAuto.Joins("ContasReceber").NumParcPrc_Rea.JoinColumn = "NumParc_Prc"
                recebimentoAuto.Joins("ContasReceber").TipoPrc_Rea.JoinColumn = "Tipo_Prc"
                recebimentoAuto.Joins("ContasReceber").NumParcGerPrc_Rea.JoinColumn = "NumParcGer_Prc"
                recebimentoAuto.Joins("ContasReceber").Empresa_rea.JoinColumn = "Empresa_prc"
                recebimentoAuto.Joins("ContasReceber").ObraPrc_Rea.JoinColumn = "Obra_Prc"
                recebimentoAuto.Joins("ContasReceber").NumVendPrc_Rea.JoinColumn = "NumVend_prc"
                ' The generated sale-side query is the first half of a UNION. The proposal-side
                ' half must return the same ten columns in the same order, which is why its
                ' proposal columns are aliased to Empresa_prc, Obra_Prc and NumVend_prc. UNION
                ' also drops rows that are identical in both halves.
                sbSql.AppendLine(recebimentoAuto.Query.GenerateSQL("AND") & vbNewLine & " UNION " & vbNewLine)

                ' The second half selects receipts tied to sale proposals through
                ' PropostaRecebAuto, filtered by the same ChaveBol list.
                sbSql.AppendLine(" Select ")
                sbSql.AppendLine("Empresa_pven   As [Empresa_prc],")
                sbSql.AppendLine("Obra_pven      AS [Obra_Prc], ")
                sbSql.AppendLine("NumProp_pven   As [NumVend_prc],")
                sbSql.AppendLine("[NossoNum_Bol],")
                sbSql.AppendLine("[ValDoc_Bol],")
                sbSql.AppendLine("[NumArq_Bol],")
                sbSql.AppendLine("[NumDoc_Bol],")
                sbSql.AppendLine("[DataVenc_bol],")
                sbSql.AppendLine("[SeuNum_Rea],")
                sbSql.AppendLine("[Banco_Rea]")
                sbSql.AppendLine(" FROM PropostaRecebAuto")
                sbSql.AppendLine("INNER Join [Boleto]  AS [Boleto]")
                sbSql.AppendLine("    On  PropostaRecebAuto.[SeuNum_Rea] = [Boleto].[SeuNum_Bol]")
                sbSql.AppendLine("    And PropostaRecebAuto.[Banco_Rea] = [Boleto].[Banco_Bol]")
                sbSql.AppendLine(" INNER Join(")
                sbSql.AppendLine("SELECT *")
                sbSql.AppendLine(" From fn_ListBancoSeuNumero('" & Replace(ChaveBol, "'", "''") & "', ',')")
                sbSql.AppendLine("  )               AS [BancosSeuNumero]")
                sbSql.AppendLine("  On  PropostaRecebAuto.[Banco_Rea] = [BancosSeuNumero].[Banco]")
                sbSql.AppendLine("  And PropostaRecebAuto.[SeuNum_Rea] = [BancosSeuNumero].[SeuNumero]")

                sbSql.AppendLine(" Left Join PropostaParcela")
                sbSql.AppendLine("     On  PropostaRecebAuto.NumParcPpar_rea = PropostaRecebAuto.NumParcPpar_rea")
                sbSql.AppendLine("     And PropostaRecebAuto.TipoPpar_rea = PropostaParcela.Tipo_pPar")
                sbSql.AppendLine("     And PropostaRecebAuto.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar")
                sbSql.AppendLine("     And PropostaRecebAuto.NumProp_rea = PropostaParcela.NumProp_ppar")

                ' This is also a left join, so a proposal receipt without a PropostaVenda row is
                ' kept, with a null company.
                sbSql.AppendLine(" Left Join PropostaVenda")
                sbSql.AppendLine("      On  PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar")

                rsRecAuto = recebimentoAuto.LoadSqlRecordset(sbSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                Dim NumBolAnt As String = ""

                If Not rsRecAuto.EOF Then
                    ' A new entry is appended to each summary string only when a row's nosso
                    ' número differs from the previous row's, so consecutive rows for the same
                    ' slip count once. For example, rows with nosso números A, A, B produce
                    ' NossoNum "A - B". The other fields follow the same separators, so the nth
                    ' value of each string belongs to the same slip.
                    Do While Not rsRecAuto.EOF
                        If NumBolAnt = "" Then
                            NumDoc = NumDoc & rsRecAuto("NumArq_Bol").Value
                            NossoNum = NossoNum & rsRecAuto("nossonum_bol").Value
                            SeuNum = SeuNum & rsRecAuto("SeuNum_Rea").Value
                            DtVencto = DtVencto & rsRecAuto("DataVenc_bol").Value
                            ' The "Standard" format shows thousands separators and two decimals in
                            ' the current culture; in an en-US culture, 1234.5 becomes "1,234.50".
                            Vlr = Vlr & Format(rsRecAuto("ValDoc_Bol").Value, "Standard")
                        ElseIf NumBolAnt <> rsRecAuto("nossonum_bol").Value Then
                            DtVencto = DtVencto & " - "
                            Vlr = Vlr & " - "
                            NumDoc = NumDoc & " - "
                            SeuNum = SeuNum & " - "
                            NossoNum = NossoNum & " - "
                            NumDoc = NumDoc & rsRecAuto("NumArq_Bol").Value
                            NossoNum = NossoNum & rsRecAuto("nossonum_bol").Value
                            SeuNum = SeuNum & rsRecAuto("SeuNum_Rea").Value
                            DtVencto = DtVencto & rsRecAuto("DataVenc_bol").Value
                            Vlr = Vlr & Format(rsRecAuto("ValDoc_Bol").Value, "Standard")
                        End If
                        NumBolAnt = rsRecAuto("nossonum_bol").Value
                        rsRecAuto.MoveNext()
                    Loop
                    ' Rewinds, then skips rows with no company, which come from the left joins.
                    ' The first row that has a company supplies the key and Empresa.
                    rsRecAuto.MoveFirst()
                    While Not rsRecAuto.EOF()
                        If rsRecAuto("Empresa_prc").Value & "" = "" Then
                            rsRecAuto.MoveNext()
                        Else
                            Exit While
                        End If
                    End While

                    ' If every row lacks a company, the cursor is at EOF and ChaveComent, Coment
                    ' and Empresa keep the values they came in with.
                    If Not rsRecAuto.EOF Then
                        ' For example, sale 15 on obra "OB01" gives the key "VENDAS 15-OB01".
                        ChaveComent = "VENDAS " & rsRecAuto("NumVend_prc").Value & "-" & rsRecAuto("Obra_Prc").Value
                        Select Case TipoBoleto
                            Case 0
                                Coment = "Boleto gerado em   : " & Date.Now.ToString
                            Case 1
                                Coment = "2º via de boleto gerado em   : " & Date.Now.ToString
                            Case 2
                                Coment = "Boleto avulso gerado em   : " & Date.Now.ToString
                        End Select
                        ' Appends one labelled line per field under the heading. Each line holds
                        ' the " - "-joined values built in the loop above.
                        Coment = Coment & vbNewLine & "Data de Vencto : " & DtVencto & _
                        vbNewLine & "Valor          : " & Vlr & _
                        vbNewLine & "Nº Remessa     : " & NumDoc & _
                        vbNewLine & "Nosso número   : " & NossoNum & _
                        vbNewLine & "Nº documento   : " & SeuNum

                        Empresa = rsRecAuto("Empresa_prc").Value

                    End If
                End If
            Catch
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Builds and returns, without running it, SQL that lists the slips of one installment,
    ''' identified by company, obra, sale, installment type, number and general number. Grouping by
    ''' every other column while taking MAX(DataGera_Bol) gives one row per distinct slip data set,
    ''' with its latest generation date. That first column has no alias.
    ''' </summary>
    Public Function BuscarDadosBoleto(empresa As Integer, strObra As String, numVenda As Integer, tipoParc As String, numParc As Integer, numParcGer As Integer) As String

        Dim sSql As New StringBuilder

        sSql.AppendLine("SELECT MAX(DataGera_Bol), Empresa_Bol, Banco_Bol, Digito_banco, Nome_Banco, AgCodCed_Bol, ContaBanco_bol, SeuNum_Bol, ")
        sSql.AppendLine("   NossoNum_Bol, NumDoc_Bol, DataEmis_Bol, DataVenc_Bol, EspecieDoc_Bol, Aceite_Bol, ")
        sSql.AppendLine("   CampoLivre_Bol, Carteira_Bol, Especie_Bol, InstrucaoImp_Bol, ValDoc_Bol, ValDesconto_Bol, ")
        sSql.AppendLine("   ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol, BoletoParcial_bol, LocalPgto_Bol,  ")
        sSql.AppendLine("   Tipo_pes, Cpf_pes, Nome_pes, TipoInsc_emp, CGC_emp, Desc_Emp ")
        sSql.AppendLine("FROM RecebAuto ")
        sSql.AppendLine("INNER JOIN Boleto ")
        sSql.AppendLine("   ON RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
        sSql.AppendLine("   AND RecebAuto.Banco_Rea = Boleto.Banco_Bol ")
        sSql.AppendLine("INNER JOIN Empresas ")
        sSql.AppendLine("   ON Boleto.Empresa_Bol = Empresas.Codigo_emp ")
        sSql.AppendLine("INNER JOIN Pessoas ")
        sSql.AppendLine("   ON Boleto.ClienteVen_Bol = Pessoas.cod_pes ")
        sSql.AppendLine("INNER JOIN Bancos ")
        sSql.AppendLine("   ON Boleto.Banco_Bol = Bancos.Numero_Banco ")
        sSql.AppendLine("WHERE RecebAuto.Empresa_rea = " & empresa)
        ' The text arguments have single quotes doubled before they are embedded; the integer
        ' arguments are concatenated directly.
        sSql.AppendLine("   AND RecebAuto.ObraPrc_Rea = '" & Replace(strObra, "'", "''") & "'")
        sSql.AppendLine("   AND RecebAuto.NumVendPrc_Rea = " & numVenda)
        sSql.AppendLine("   AND RecebAuto.TipoPrc_Rea = '" & Replace(tipoParc, "'", "''") & "'")
        sSql.AppendLine("   AND RecebAuto.NumParcPrc_Rea = " & numParc)
        sSql.AppendLine("   AND RecebAuto.NumParcGerPrc_Rea = " & numParcGer)
        sSql.AppendLine("GROUP BY Empresa_Bol, Banco_Bol, Digito_banco, Nome_Banco, AgCodCed_Bol, ContaBanco_bol, SeuNum_Bol, ")
        sSql.AppendLine("   NossoNum_Bol, NumDoc_Bol, DataEmis_Bol, DataVenc_Bol, EspecieDoc_Bol, Aceite_Bol, ")
        sSql.AppendLine("   CampoLivre_Bol, Carteira_Bol, Especie_Bol, InstrucaoImp_Bol, ValDoc_Bol, ValDesconto_Bol, ")
        sSql.AppendLine("   ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol, BoletoParcial_bol, LocalPgto_Bol,  ")
        sSql.AppendLine("   Tipo_pes, Cpf_pes, Nome_pes, TipoInsc_emp, CGC_emp, Desc_Emp")

        Return sSql.ToString

    End Function

#End Region


End Class
End Namespace
