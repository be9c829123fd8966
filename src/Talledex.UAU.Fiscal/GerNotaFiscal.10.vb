' Builds and queries data about service invoices for the partial GerNotaFiscal class, using
' repository objects that each configure result columns, joins and filters and then call
' Query.Load before their DefaultView recordset is read. BuscarDescricaoNotaFiscal assembles a
' multi-line invoice description from item lines, free-text notes and withheld-tax totals, and can
' rewrite line breaks for an XML output when the issuer's address is in Goiania. The two
' VerificarAtualizarSituacaoLoteAprovado overloads mark an RPS batch as situation 4 once none of
' its invoices still has NumNfAux_nf equal to "0". The overload taking an invoice resolves that
' invoice's batch and delegates to the batch overload. Other members return invoice items, the
' invoices of a batch, or SQL text listing cities for NFSe issuing.
Imports UAUADODB
Imports Talledex.UAU.Fiscal.Fiscal.NFSe


Partial Public Class GerNotaFiscal

#Region "METODOS PUBLICOS"

#Region "NOTAS FISCAIS"

    ''' <summary>
    ''' Returns the text built in three blocks (items, notes, withheld taxes), truncated to
    ''' TamanhoString characters. When DescricaoParaXml is set and the issuer is in Goiania, every
    ''' CR and LF becomes the literal "\s\n" instead. With no items, notes or taxes it returns an
    ''' empty string.
    ''' </summary>
    Public Function BuscarDescricaoNotaFiscal(ByVal EmpresaNf_inf As Int32, ByVal NumNf_inf As Int32, Optional ByVal TamanhoString As Integer = 2000, Optional DescricaoParaXml As Boolean = False) As String
        Dim ItensNotaFiscal As New Repositorio.ItensNotaFiscal
        Dim NotaFiscalTotalServico As New Repositorio.NotaFiscalTotalServico
        Dim NotasFiscaisOutrasInf As New Repositorio.NotasFiscaisOutrasInf
        Dim NotasFiscais As New Repositorio.NotasFiscais
        Dim Descricao As String = ""
        Dim DescricaoTotais As String = ""

        Try
            ItensNotaFiscal.Query.AddResultColumn("Num_inf")
            ItensNotaFiscal.Query.AddResultColumn("DescrServ_inf")
            ItensNotaFiscal.Where.EmpresaNf_inf.Value = EmpresaNf_inf
            ItensNotaFiscal.Where.NumNf_inf.Value = NumNf_inf
            ItensNotaFiscal.Query.Load()
            While Not ItensNotaFiscal.DefaultView.EOF

                ' Each item becomes "Num. description". The IIf adds a line break only once text
                ' exists, so the first line has no leading break. Two items give "1. A" &
                ' vbNewLine & "2. B".
                Descricao &= IIf(Descricao = "", "", vbNewLine) & ItensNotaFiscal.DefaultView.Fields("Num_inf").Value & ". " & ItensNotaFiscal.DefaultView.Fields("DescrServ_inf").Value

                ItensNotaFiscal.DefaultView.MoveNext()
            End While

            NotasFiscaisOutrasInf.Query.AddResultColumn("Descr_nfoi")
            NotasFiscaisOutrasInf.Where.Empresa_nfoi.Value = EmpresaNf_inf
            NotasFiscaisOutrasInf.Where.NumNf_nfoi.Value = NumNf_inf
            NotasFiscaisOutrasInf.Query.Load()

            ' Notes get a section only if at least one row exists, so an invoice without notes
            ' gets no extra separator here.
            If Not NotasFiscaisOutrasInf.DefaultView.EOF Then
                Descricao &= IIf(Descricao = "", "", vbNewLine)
                While Not NotasFiscaisOutrasInf.DefaultView.EOF

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & NotasFiscaisOutrasInf.DefaultView.Fields("Descr_nfoi").Value

                    NotasFiscaisOutrasInf.DefaultView.MoveNext()
                End While
            End If

            Descricao &= IIf(Descricao = "", "", vbNewLine)

            'preenchimento da aba impostos retidos da nota fiscal (NotaFiscalTotalServico)
            NotaFiscalTotalServico.Where.Empresa_nfts.Value = EmpresaNf_inf
            NotaFiscalTotalServico.Where.NumNf_nfts.Value = NumNf_inf
            NotaFiscalTotalServico.Query.Load()

            ' Each of the six taxes (ISS, IRRF, PIS, Cofins, C.Social, INSS) is listed only when
            ' its Deduzir flag is set and its value is above zero. They are emitted in this fixed
            ' order, and each one overwrites DescricaoTotais before being appended.
            If Not NotaFiscalTotalServico.DefaultView.EOF Then
                If NotaFiscalTotalServico.DeduzirNfISS_nfts And NotaFiscalTotalServico.ValISS_nfts > 0 Then

                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99

                    DescricaoTotais = "ISS....... B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoISS_nfts.ToString("N").PadLeft(13)
                    ' Format "N" uses the current culture with two decimals. Under a
                    ' comma-grouping culture a base of 3249.45 gives "3,249.45" (8 characters),
                    ' padded on the left to 13. Widths 13, 6 and 10 keep the columns aligned
                    ' across the tax lines.
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcISS_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValISS_nfts.ToString("N").PadLeft(10)


                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais

                End If

                If NotaFiscalTotalServico.DeduzirNfIRRF_nfts And NotaFiscalTotalServico.ValIRRF_nfts > 0 Then
                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99
                    DescricaoTotais = "IRRF...... B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoIRRF_nfts.ToString("N").PadLeft(13)
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcIRRF_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValIRRF_nfts.ToString("N").PadLeft(10)

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais
                End If

                If NotaFiscalTotalServico.DeduzirNfPIS_nfts And NotaFiscalTotalServico.ValPIS_nfts > 0 Then
                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99
                    DescricaoTotais = "PIS....... B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoPIS_nfts.ToString("N").PadLeft(13)
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcPIS_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValPIS_nfts.ToString("N").PadLeft(10)

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais
                End If

                If NotaFiscalTotalServico.DeduzirNfCOFINS_nfts And NotaFiscalTotalServico.ValCOFINS_nfts > 0 Then
                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99
                    DescricaoTotais = "Cofins.... B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoCOFINS_nfts.ToString("N").PadLeft(13)
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcCOFINS_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValCOFINS_nfts.ToString("N").PadLeft(10)

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais
                End If

                If NotaFiscalTotalServico.DeduzirNfCSSL_nfts And NotaFiscalTotalServico.ValCSSL_nfts > 0 Then
                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99
                    DescricaoTotais = "C.Social.. B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoCSSL_nfts.ToString("N").PadLeft(13)
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcCSSL_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValCSSL_nfts.ToString("N").PadLeft(10)

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais

                End If

                If NotaFiscalTotalServico.DeduzirNfINSS_nfts And NotaFiscalTotalServico.ValINSS_nfts > 0 Then
                    'coloca numa linha abaixo do cabeçalho da nota
                    'B.Calc:      3,249.45  Aliq:   2.00  Imp:    64.99
                    DescricaoTotais = "INSS...... B.Calc: " & NotaFiscalTotalServico.ValBaseCalculoINSS_nfts.ToString("N").PadLeft(13)
                    DescricaoTotais &= "  Aliq: " & NotaFiscalTotalServico.PorcINSS_nfts.ToString("N").PadLeft(6)
                    DescricaoTotais &= "  Imp: " & NotaFiscalTotalServico.ValINSS_nfts.ToString("N").PadLeft(10)

                    Descricao &= IIf(Descricao = "", "", vbNewLine) & DescricaoTotais
                End If
            End If

            ' The limit is applied before the Goiania rewrite below and again while that rewrite
            ' runs, because each two-character break there grows to eight characters.
            If Descricao.Length > TamanhoString Then
                Descricao = Descricao.Substring(0, TamanhoString)
            End If

            If DescricaoParaXml Then
                ' The issuer's IBGE city code is read through a join to the address built by
                ' MontaEnderecoNFSaida for the bookkeeping company. The join matches company and
                ' invoice number, and because it is an inner join, an invoice without that address
                ' row yields EOF and no rewrite.
                NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodIBGE", "Prestador_CodIBGE_NfEnd")
                NotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, -1), "EnderecoPrestador", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                NotasFiscais.Joins("EnderecoPrestador").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                NotasFiscais.Joins("EnderecoPrestador").Num_nf.JoinColumn = "NumNf_NfEnd"

                NotasFiscais.Where.Empresa_nf.Value = EmpresaNf_inf
                NotasFiscais.Where.Num_nf.Value = NumNf_inf
                NotasFiscais.Query.Load()
                If Not NotasFiscais.DefaultView.EOF Then
                    ' A null code skips the rewrite. AndAlso ensures the comparison with the enum
                    ' value only runs on a non-null field.
                    If Not IsDBNull(NotasFiscais.DefaultView.Fields("Prestador_CodIBGE_NfEnd").Value) AndAlso NotasFiscais.DefaultView.Fields("Prestador_CodIBGE_NfEnd").Value = CodigoMunicipioIBGE.Goiania Then
                        DescricaoTotais = ""
                        Dim AnteriorCR As Boolean = False
                        ' Copies the text character by character into DescricaoTotais, which is
                        ' reused as the output buffer. The copy stops as soon as the next piece
                        ' would push it past TamanhoString, so the rewritten text never exceeds
                        ' the limit.
                        For Each strDescricao As Char In Descricao
                            If strDescricao = vbNewLine OrElse Asc(strDescricao) = 13 OrElse Asc(strDescricao) = 10 Then
                                ' Each CR or LF is replaced by the four characters \s\n, so the
                                ' limit check reserves 4. With limit 10 and the buffer at
                                ' "abcdef\s\n" (8 characters) after a CR, the following LF needs
                                ' 12 and stops the loop.
                                If DescricaoTotais.Length + 4 > TamanhoString Then
                                    ' When the loop stops on an LF that directly follows a CR, the
                                    ' \s\n already written for that CR is removed. A CR/LF pair is
                                    ' therefore never left half converted at the end.
                                    If AnteriorCR AndAlso Asc(strDescricao) = 10 Then
                                        DescricaoTotais = DescricaoTotais.Substring(0, DescricaoTotais.Length - 4)
                                    End If
                                    Exit For
                                End If
                                DescricaoTotais &= "\s\n"
                            Else
                                If DescricaoTotais.Length + 1 > TamanhoString Then
                                    Exit For
                                End If
                                DescricaoTotais &= strDescricao
                            End If
                            ' Records whether the current character was a CR so the next iteration
                            ' can recognise a CR/LF pair at the cutoff.
                            AnteriorCR = (Asc(strDescricao) = 13)
                        Next


                        Descricao = DescricaoTotais
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

        Return Descricao
    End Function

    ''' <summary>
    ''' Considers only rows of batch Num_nflt whose NotaFiscalLoteRPSNfse row has TipoEnvio_nflt =
    ''' 0. All three joins are inner joins, so a batch with no return row or no invoice row finds
    ''' nothing and is left unchanged.
    ''' </summary>
    Public Sub VerificarAtualizarSituacaoLoteAprovado(ByVal Num_nflt As Integer)
        Dim NotaFiscalEnvio As New Repositorio.NotaFiscalEnvio
        Dim AchouLoteAEnviar As Boolean = False

        Try
            NotaFiscalEnvio.Query.AddResultExpression("NotasFiscais.NumNfAux_nf", "NumNfAux_nf")
            NotaFiscalEnvio.Query.AddResultExpression("NotaFiscalLoteRPSRet.SituacaoLote_nflr", "SituacaoLote_nflr")
            NotaFiscalEnvio.Joins.Add("NotasFiscais", DAL.JoinParameter.enumJoinType.InnerJoin)
            NotaFiscalEnvio.Joins("NotasFiscais").Empresa_nfev.JoinColumn = "Empresa_nf"
            NotaFiscalEnvio.Joins("NotasFiscais").NumNf_nfev.JoinColumn = "Num_nf"

            NotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSRet", DAL.JoinParameter.enumJoinType.InnerJoin)
            NotaFiscalEnvio.Joins("NotaFiscalLoteRPSRet").NumNflt_nfev.JoinColumn = "NumNflt_nflr"

            NotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSNfse", DAL.JoinParameter.enumJoinType.InnerJoin)
            NotaFiscalEnvio.Joins("NotaFiscalLoteRPSNfse").NumNflt_nfev.JoinColumn = "Num_nflt"

            NotaFiscalEnvio.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "NotaFiscalLoteRPSNfse.TipoEnvio_nflt", Data.SqlDbType.Int, DAL.WhereParameter.Operand.Equal, 0)

            NotaFiscalEnvio.Where.NumNflt_nfev.Value = Num_nflt
            NotaFiscalEnvio.Query.Load()
            ' The situation is read from the first row only. If it is already 4, or the query
            ' returns nothing, no update is made.
            If Not NotaFiscalEnvio.DefaultView.EOF AndAlso NotaFiscalEnvio.DefaultView.Fields("SituacaoLote_nflr").Value <> 4 Then
                'verificando se todas as notas já foram enviadas
                'se estiver tudo enviado, então coloco a situação como 'aprovado' = 4

                While Not NotaFiscalEnvio.DefaultView.EOF
                    ' NumNfAux_nf equal to "0" marks an invoice in the batch that still has to be
                    ' sent. One such row is enough to stop the scan and leave the batch as it is.
                    If NotaFiscalEnvio.DefaultView.Fields("NumNfAux_nf").Value = "0" Then
                        AchouLoteAEnviar = True
                        Exit While
                    End If
                    NotaFiscalEnvio.DefaultView.MoveNext()
                End While

                If Not AchouLoteAEnviar Then
                    ' Reached only when every joined row has a NumNfAux_nf other than "0". The
                    ' return row is then set to situation 4 with an empty text and a zero as the
                    ' last two arguments.
                    AlterarNotaFiscalLoteRPSRet(Num_nflt, 4, "", 0)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Resolves the batch that holds the given invoice and applies the batch check above. Only
    ''' batches with TipoEnvio_nflt = 0 qualify. If the invoice belongs to several such batches,
    ''' only the first row returned is checked. An invoice without a qualifying batch is ignored.
    ''' </summary>
    Public Sub VerificarAtualizarSituacaoLoteAprovado(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer)
        Dim NotaFiscalEnvio As New Repositorio.NotaFiscalEnvio

        Try
            NotaFiscalEnvio.Query.AddResultColumn("NumNflt_nfev")

            NotaFiscalEnvio.Joins.Add("NotaFiscalLoteRPSNfse", DAL.JoinParameter.enumJoinType.InnerJoin)
            NotaFiscalEnvio.Joins("NotaFiscalLoteRPSNfse").NumNflt_nfev.JoinColumn = "Num_nflt"

            NotaFiscalEnvio.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "NotaFiscalLoteRPSNfse.TipoEnvio_nflt", Data.SqlDbType.Int, DAL.WhereParameter.Operand.Equal, 0)

            NotaFiscalEnvio.Where.Empresa_nfev.Value = Empresa_nf
            NotaFiscalEnvio.Where.NumNf_nfev.Value = Num_nf
            NotaFiscalEnvio.Query.Load()
            If Not NotaFiscalEnvio.DefaultView.EOF Then
                VerificarAtualizarSituacaoLoteAprovado(CInt(NotaFiscalEnvio.DefaultView.Fields("NumNflt_nfev").Value))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns SQL, not results. It lists distinct cities that appear in at least one invoice
    ''' address, reached through LogBairro and Bairro. A city qualifies if its IBGE code is one of
    ''' the CodigoMunicipioIBGE values or its AmbienteEmissaoNFSe_cid is 1. Results are ordered by
    ''' name.
    ''' </summary>
    Public Function MontaConsultaSQLMunicipiosHomologadosNFSe() As String
        Try
            Dim SbQuery As New Text.StringBuilder

            SbQuery.AppendFormat("SELECT DISTINCT Cidades.Num_cid, Cidades.Desc_cid, Cidades.CodIBGE_cid, Cidades.AmbienteEmissaoNFSe_cid {0}", vbNewLine)
            SbQuery.AppendFormat("FROM LogBairro {0}", vbNewLine)
            SbQuery.AppendFormat("INNER JOIN Bairro ON LogBairro.NumBrr_logBrr = Bairro.Num_brr {0}", vbNewLine)
            SbQuery.AppendFormat("INNER JOIN Cidades ON Bairro.NumCid_brr = Cidades.Num_cid {0}", vbNewLine)
            ' The address is matched on both neighbourhood and street number columns of LogBairro,
            ' so both must agree.
            SbQuery.AppendFormat("INNER JOIN NotaFiscalEndereco ON LogBairro.NumBrr_logBrr = NotaFiscalEndereco.NumBrrLogBrr_NfEnd {0}", vbNewLine)
            SbQuery.AppendFormat("   AND LogBairro.NumLogr_logBrr = NotaFiscalEndereco.NumLogrLogBrr_NfEnd {0}", vbNewLine)

            Dim vListaCodigosIBGE As Array = System.Enum.GetValues(GetType(CodigoMunicipioIBGE))
            Dim strWhereOr As String = "WHERE"
            For Each objCodigoMunicipio As CodigoMunicipioIBGE In vListaCodigosIBGE
                ' Only enum values whose numeric code has exactly 7 digits become conditions.
                ' Other members are skipped without adding to the query.
                If Integer.Parse(objCodigoMunicipio).ToString.Length = 7 Then
                    SbQuery.AppendFormat("{0} Cidades.CodIBGE_cid = {1} {2}", strWhereOr, Integer.Parse(objCodigoMunicipio), vbNewLine)
                    ' The first accepted code is written after WHERE and each later one after OR,
                    ' so the conditions form a single OR chain. That chain is closed by the
                    ' AmbienteEmissaoNFSe_cid test on the next line.
                    strWhereOr = "   OR"
                End If
            Next

            SbQuery.AppendLine("OR Cidades.AmbienteEmissaoNFSe_cid = 1")

            SbQuery.Append("ORDER BY Cidades.Desc_cid")

            Return SbQuery.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the item columns for one invoice and hands back the repository's loaded recordset.
    ''' Items of an invoice with no lines give an immediately EOF recordset rather than Nothing.
    ''' </summary>
    Public Function BuscarItensNotaFiscal(ByVal Empresa_nf As Int32, ByVal Num_nf As Int32) As Recordset
        Dim ItensNotaFiscal As New Repositorio.ItensNotaFiscal

        Try
            ItensNotaFiscal.Query.AddResultColumn("Num_inf")
            ItensNotaFiscal.Query.AddResultColumn("DescrServ_inf")
            ItensNotaFiscal.Query.AddResultColumn("Qtde_inf")
            ItensNotaFiscal.Query.AddResultColumn("ValUnit_inf")
            ItensNotaFiscal.Query.AddResultColumn("ValTotServ_inf")
            ItensNotaFiscal.Query.AddResultColumn("CalcImposto_inf")
            ItensNotaFiscal.Query.AddResultColumn("Unid_inf")
            ItensNotaFiscal.Query.AddResultColumn("ValISSRetido_inf")
            ItensNotaFiscal.Query.AddResultColumn("STPis_inf")

            ItensNotaFiscal.Where.EmpresaNf_inf.Value = Empresa_nf
            ItensNotaFiscal.Where.NumNf_inf.Value = Num_nf
            ItensNotaFiscal.Query.Load()
        Catch ex As Exception
            Throw
        End Try

        Return ItensNotaFiscal.DefaultView
    End Function

    ''' <summary>
    ''' Returns the loaded repository itself, not only its recordset. Callers read company, invoice
    ''' number and batch from its DefaultView. No TipoEnvio filter or joins are applied here, unlike
    ''' the batch check above.
    ''' </summary>
    Public Function BuscarNotasFiscaisDoLoteRps(NumLote_nfse As Integer) As Repositorio.NotaFiscalEnvio
        Dim NotaFiscalEnvio As New Repositorio.NotaFiscalEnvio

        Try
            NotaFiscalEnvio.Query.AddResultColumn("Empresa_nfev")
            NotaFiscalEnvio.Query.AddResultColumn("NumNf_nfev")
            NotaFiscalEnvio.Query.AddResultColumn("NumNflt_nfev")

            NotaFiscalEnvio.Where.NumNflt_nfev.Value = NumLote_nfse


            NotaFiscalEnvio.Query.Load()

        Catch ex As Exception
            Throw
        End Try

        Return NotaFiscalEnvio
    End Function

#End Region

#End Region

End Class
