' Validates MDF-e data before it is stored or sent. Most functions are stateless presence checks
' that treat Nothing or an empty string, or a number not above zero, as not informed. A second
' group maps the integer situacao code to the actions allowed: codes 0 and 2 allow deleting and
' transmitting, 1 only allows a query, and 3 allows cancelling, closing and printing.
' ValidaChaveMDFe either builds a 44-character access key from its parts or checks a supplied key
' against those parts and its mod-11 check digit, reporting problems through the ByRef
' MensagemPendencia. ExisteMDFeCadastrado and ValidarTodasUFs look for a duplicate record and
' check the four UFs of a ManifestoEletronicoInfo.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Namespace Validacoes
    ''' <summary>
    ''' ComClass exposes the public functions to COM callers. The class keeps no fields, so each
    ''' check is independent and can be called in any order.
    ''' </summary>
    <ComClass()>
    Public Class ValidacoesManifesto

#Region "MDF-E"
        Function FoiInformadoNumeroMDFe(NumeroMDFe As String) As Boolean
            ' Comparing the string with 0 converts it to a number, so a non-numeric value raises a
            ' conversion error instead of returning False; "-1" returns False and "15" returns
            ' True.
            Return Not (String.IsNullOrEmpty(NumeroMDFe) OrElse NumeroMDFe < 0)
        End Function

        Function FoiInformadoSerieMDFe(SerieMDFe As String) As Boolean
            Return Not String.IsNullOrEmpty(SerieMDFe)
        End Function

        ''' <summary>
        ''' An empty or Nothing key counts as valid here, so a manifesto whose key has not been
        ''' generated yet passes; only a filled key goes to MetodosGerais.ValidarCodigo.
        ''' </summary>
        Function ChaveMDFeEstaValida(Chave As String) As Boolean
            If Not String.IsNullOrEmpty(Chave) Then
                Return MetodosGerais.ValidarCodigo(Chave, True, "", True).Sucesso
            Else
                Return True
            End If
        End Function

        Function FoiInformadoModelo(Modelo As String) As Boolean
            Return Not String.IsNullOrEmpty(Modelo)
        End Function


        Function FoiInformadoData(Data As String) As Boolean
            Return Not String.IsNullOrEmpty(Data)
        End Function

        Function FoiInformadoHora(Hora As String) As Boolean
            Return Not String.IsNullOrEmpty(Hora)
        End Function

        Function FoiInformadoTipoEmitente(TipoEmitente As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoEmitente)
        End Function

        Function FoiInformadoChaveMDFe(ChaveMDFe As String) As Boolean
            Return Not String.IsNullOrEmpty(ChaveMDFe)
        End Function

        ''' <summary>
        ''' Gives the user-facing reason a manifesto cannot be changed, indexed directly by
        ''' situacao. Codes 0 and 2 map to an empty string, matching the states where
        ''' PodeExcluirMDFe and PodeTransmitirMDFe allow work. Any code outside 0 to 5 also returns
        ''' an empty string, so callers must treat "" as "no blocking reason". Example: situacao 3
        ''' returns the authorized-by-SEFAZ message.
        ''' </summary>
        Function MotivoNaoPodeAlterar(situacao As Integer) As String

            Dim Descricoes As String() = {
                "",
                "Não é possível alterar o MDF-e, pois este já foi enviado para a SEFAZ.",
                "",
                "Não é possível alterar o MDF-e, pois este já foi enviado e autorizado pela SEFAZ.",
                "Não é possível alterar o MDF-e, pois este já foi enviado e cancelado pela SEFAZ.",
                "Não é possível alterar o MDF-e, pois este já foi enviado e encerrado pela SEFAZ."
            }

            ' The range guard keeps the array index inside the six entries; the array order must
            ' stay aligned with the situacao codes.
            If situacao < 0 Or situacao > 5 Then
                Return ""
            Else
                Return Descricoes(situacao)
            End If
        End Function

        ''' <summary>
        ''' Deleting and transmitting share the same rule: only codes 0 and 2, whose alteration
        ''' reason is empty.
        ''' </summary>
        Function PodeExcluirMDFe(situacao As Integer) As Boolean
            Return situacao = 0 Or situacao = 2
        End Function

        Function PodeTransmitirMDFe(situacao As Integer) As Boolean
            Return situacao = 0 Or situacao = 2
        End Function

        ''' <summary>
        ''' Code 1 is the state whose message says the manifesto was sent, so only a query is
        ''' allowed there.
        ''' </summary>
        Function PodeConsultarMDFe(situacao As Integer) As Boolean
            Return situacao = 1
        End Function

        ''' <summary>
        ''' Cancelling, closing and printing all require code 3, the state described as authorized
        ''' by SEFAZ.
        ''' </summary>
        Function PodeCancelarMDFe(situacao As Integer) As Boolean
            Return situacao = 3
        End Function

        Function PodeEncerrarMDFe(situacao As Integer) As Boolean
            Return situacao = 3
        End Function

        Function PodeImprimirMDFe(situacao As Integer) As Boolean
            Return situacao = 3
        End Function

        ''' <summary>
        ''' Has two modes chosen by NovaChave. When it is empty, the key is built from the parts and
        ''' returned through NovaChave. When it is filled, its segments and check digit are compared
        ''' with the parts, and NovaChave is left unchanged. Every error is collected in ListaErros
        ''' and copied into MensagemPendencia by the Finally block. EstaSomenteValidando only
        ''' suppresses the closing hint message.
        ''' </summary>
        Function ValidaChaveMDFe(ByRef MensagemPendencia As String,
                                    CodigoIBGEFornecedor As String, DataEmissao As String, CNPJEmpresaEscr As String,
                                        Modelo As String, Serie As String, NumeroMDF As String,
                                            tpEmis As String, NumMDF As Integer,
                                                    Optional ByRef NovaChave As String = "",
                                                            Optional EstaSomenteValidando As Boolean = False) As Boolean

            Dim ListaErros As New List(Of String)
            Dim FiltroEmitente As String = ""

            Try
                FiltroEmitente = "do emitente"


                ' OrElse skips the length test for a non-numeric code. At least two characters are
                ' needed because the first two become the key's leading segment.
                If Not UAU.Fiscal.Utilitarios.NFUtilitarios.ESomenteNumeros(CodigoIBGEFornecedor) OrElse CodigoIBGEFornecedor.Length < 2 Then
                    ListaErros.Add("O código do IBGE para a cidade " & FiltroEmitente & " não é válido.")
                End If
                ' The CNPJ is reduced to letters and digits and upper-cased, so punctuation is
                ' dropped and an alphanumeric CNPJ is accepted; it must then be exactly 14
                ' characters.
                CNPJEmpresaEscr = Utilitarios.NFUtilitarios.SomenteAlfaNumericos(CNPJEmpresaEscr).ToUpper

                If CNPJEmpresaEscr.Length <> 14 Then
                    ListaErros.Add("O CNPJ " & FiltroEmitente & " é inválido.")
                End If
                If Not Utilitarios.NFUtilitarios.ESomenteNumeros(Modelo) OrElse Modelo.Length > 2 Then
                    ListaErros.Add("O modelo do manifesto eletrônico é inválido.")
                End If

                ' The number must be numeric, non-zero and at most nine digits so it fits the
                ' nine-position segment; "000000001" passes, "0" fails.
                If Not Utilitarios.NFUtilitarios.ESomenteNumeros(NumeroMDF) OrElse Utilitarios.NFUtilitarios.ParaInteiro(NumeroMDF) = 0 OrElse NumeroMDF.Length > 9 Then
                    ListaErros.Add("O número do manifesto eletrônico é inválido.")
                End If
                If Not Utilitarios.NFUtilitarios.ESomenteNumeros(Serie) OrElse Serie.Length > 3 Then
                    ListaErros.Add("A série do manifesto eletrônico é inválida.")
                End If
                If Not Utilitarios.NFUtilitarios.ESomenteNumeros(tpEmis) OrElse tpEmis.Length <> 1 Then
                    ListaErros.Add("A forma de emissão do manifesto eletrônico é inválida.")
                End If
                If Not IsDate(DataEmissao) Then
                    ListaErros.Add("A data de emissão do manifesto eletrônico é inválida.")
                Else
                    ' Replaces the date with its YYMM form for the key; for example, 15/03/2024
                    ' becomes "24" & "03" = "2403". Date.Parse uses the current culture, the same
                    ' one IsDate used to accept the value.
                    DataEmissao = Date.Parse(DataEmissao).Year.ToString.Substring(2, 2) & Date.Parse(DataEmissao).Month.ToString.PadLeft(2, "0")
                End If

                ' NumMDF becomes the eight-position numeric code; zero is rejected, so a key can
                ' only be generated after the manifesto has a control number.
                Dim CodigoNumerico As String = 0
                If Utilitarios.NFUtilitarios.ParaInteiro(NumMDF) = 0 Then
                    ListaErros.Add("O código de controle do manifesto eletrônico não é válido para gerar uma nova chave. A chave será gerada somente quando o manifesto eletrônico for gravada.")
                Else
                    CodigoNumerico = NumMDF
                End If

                ' A supplied key is only compared when the parts themselves had no errors, because
                ' the comparisons rely on the normalized values above.
                If Not String.IsNullOrEmpty(NovaChave) AndAlso ListaErros.Count = 0 Then
                    ' The early Return still runs the Finally block, so this message reaches
                    ' MensagemPendencia.
                    If NovaChave.Length <> 44 OrElse UAU.Fiscal.Utilitarios.NFUtilitarios.SomenteAlfaNumericos(NovaChave).Length <> 44 Then
                        ListaErros.Add("O número da chave do MDF-e não é válido. Este número deve ter 44 caracteres alfanuméricos. A chave do MDF-e não será gravada.")
                        Return False
                    End If
                    ' The key layout checked below is: positions 0-1 for the IBGE state prefix,
                    ' 2-5 for YYMM, 6-19 for the CNPJ, 20-21 for the model, 22-24 for the series,
                    ' 25-33 for the number, 34 for the emission form, 35-42 for the numeric code
                    ' and 43 for the check digit.
                    If CodigoIBGEFornecedor.Substring(0, 2) <> NovaChave.Substring(0, 2) Then
                        ListaErros.Add("O código do IBGE informado na chave do MDF-e não confere com o código do IBGE da cidade " & FiltroEmitente & ".")
                    End If
                    If DataEmissao <> NovaChave.Substring(2, 4) Then
                        ListaErros.Add("A data de emissão informada na chave do MDF-e não confere com a data de emissão do manifesto eletrônico.")
                    End If
                    ' Serie is converted to a number for the range test, so series 890 to 899 skip
                    ' the CNPJ comparison entirely; for example, "895" skips it and "1" does not.
                    If (890 > Serie Or Serie > 899) AndAlso CNPJEmpresaEscr <> NovaChave.Substring(6, 14).ToUpper Then 'Neste caso, o CodigoCNPJEscritorio é o CNPJ emitente mais na sessão de Dados do MD-e "Escritório contador" este é mandado zerado caso o documento desta sessão não coincidir com o emitente, veja NFe_ManifestoEletronico
                        ListaErros.Add("O CNPJ informado na chave do MDF-e não confere com o CNPJ " & FiltroEmitente & ".")
                    End If
                    ' Model, series and number are compared as integers, so zero padding in the
                    ' key does not cause a mismatch: series "1" matches "001".
                    If Utilitarios.NFUtilitarios.ParaInteiro(Modelo) <> Utilitarios.NFUtilitarios.ParaInteiro(NovaChave.Substring(20, 2)) Then
                        ListaErros.Add("O modelo informado na chave do MDF-e não confere com o modelo selecionado no manifesto eletrônico.")
                    End If
                    If Utilitarios.NFUtilitarios.ParaInteiro(Serie) <> Utilitarios.NFUtilitarios.ParaInteiro(NovaChave.Substring(22, 3)) Then
                        ListaErros.Add("A série informada na chave do MDF-e não confere com a série do manifesto eletrônico.")
                    End If
                    If Utilitarios.NFUtilitarios.ParaInteiro(NumeroMDF) <> Utilitarios.NFUtilitarios.ParaInteiro(NovaChave.Substring(25, 9)) Then
                        ListaErros.Add("O número do manifesto informado na chave do MDF-e não confere com o número do manifesto eletrônico.")
                    End If

                    tpEmis = NovaChave.Substring(34, 1)
                    CodigoNumerico = NovaChave.Substring(35, 8)
                End If

                If ListaErros.Count > 0 Then
                    ' The final hint message is left out when the caller is only validating, but
                    ' False is returned either way.
                    If Not EstaSomenteValidando Then ListaErros.Add("Não é possível gerar uma nova chave para o MDF-e. Verifique estas informações para gerar o número novamente.")
                    Return False
                End If

                Dim TextoChave As String = ""
                Dim DigitoChave As String = ""
                ' Weights run 4, 3, 2, 9, 8, and so on down to 2, then repeat from 9. For the
                ' 43-character body this gives the last character weight 2, which is the usual
                ' mod-11 scheme of weights 2 to 9 counted from the right.
                Dim PesoAtual As Integer = 4
                Dim SomaDosProdutos As Integer = 0
                Dim Resto As Integer = 0


                ' In generation mode every segment is zero-padded to its fixed width, so valid
                ' inputs give the 43 characters that precede the check digit.
                If String.IsNullOrEmpty(NovaChave) Then
                    TextoChave = CodigoIBGEFornecedor.Substring(0, 2)
                    TextoChave &= DataEmissao
                    TextoChave &= CNPJEmpresaEscr.PadLeft(14, "0")
                    TextoChave &= Modelo.PadLeft(2, "0")
                    TextoChave &= Serie.PadLeft(3, "0")
                    TextoChave &= NumeroMDF.ToString.PadLeft(9, "0")
                    TextoChave &= tpEmis
                    TextoChave &= CodigoNumerico.PadLeft(8, "0")
                Else
                    ' In validation mode the digit is recomputed from the supplied key's first 43
                    ' characters rather than from the parts.
                    TextoChave = NovaChave.Substring(0, 43)
                End If

                Dim Caracteres = TextoChave.ToUpperInvariant()
                ' ConverterCaractereChaveParaInteiro only gives meaningful values for 0-9 and A-Z,
                ' so any other character stops the calculation here.
                If Caracteres.Any(Function(c) Not Char.IsDigit(c) AndAlso (c < "A"c OrElse c > "Z"c)) Then
                    ListaErros.Add("A chave do MDF-e contém caracteres inválidos para o cálculo do dígito verificador. Apenas dígitos (0-9) e letras (A-Z) são permitidos.")
                    Return False
                End If

                'A chave é formada por 44 digitos
                For i As Integer = 0 To TextoChave.Length - 1
                    ' Each character's value is its code minus the code of "0", so digits count 0
                    ' to 9 and a letter such as "A" counts 17.
                    SomaDosProdutos = SomaDosProdutos + (ConverterCaractereChaveParaInteiro(TextoChave(i)) * PesoAtual)
                    PesoAtual = PesoAtual - 1
                    If PesoAtual = 1 Then PesoAtual = 9
                Next

                ' Example: a sum of 102 leaves remainder 3, giving digit 11 - 3 = 8; a sum of 100
                ' leaves remainder 1, giving digit 0. The digit is therefore always a single
                ' character.
                Resto = SomaDosProdutos Mod 11

                'Veifica qual é o digito verificador
                If Resto = 0 OrElse Resto = 1 Then
                    DigitoChave = 0 'se o resto da divisão for 0 ou 1 o digito é 0 (Zero)
                Else
                    DigitoChave = 11 - Resto 'Se o resto for diferente de 0 ou 1 o digito é subtraido de 11
                End If

                TextoChave &= DigitoChave

                If Not String.IsNullOrEmpty(NovaChave) Then
                    ' Both sides are one-character strings, so the supplied last character must
                    ' equal the computed digit exactly.
                    If NovaChave.Substring(43, 1) <> DigitoChave Then
                        ListaErros.Add("O digito verificador informado na Chave do MDF-e não confere com o digito calculado. O digito deve ser igual a " & DigitoChave)
                        Return False
                    End If
                    Return True
                End If

                ' NovaChave is only written on success in generation mode; every failure path
                ' leaves the caller's value as it was.
                NovaChave = TextoChave

                Return True

            Catch ex As Exception
                ' The exception is rethrown unchanged, but Finally still copies any messages
                ' gathered before the failure.
                Throw
            Finally
                ' Messages are only written when the caller passed a non-Nothing string; an empty
                ' string works. Any previous text is discarded, and the messages are joined with
                ' line breaks.
                If ListaErros.Count > 0 AndAlso MensagemPendencia IsNot Nothing Then
                    MensagemPendencia = ""
                    For Each Mensagem As String In ListaErros
                        MensagemPendencia = MensagemPendencia & IIf(String.IsNullOrEmpty(MensagemPendencia), "", vbCrLf) & Mensagem
                    Next
                End If
            End Try

        End Function

        ''' <summary>
        ''' Returns True only when another record with the same company, series and number exists
        ''' under a different control number. A match on the caller's own control number is the
        ''' record being edited, so it is not a duplicate.
        ''' </summary>
        Function ExisteMDFeCadastrado(ByRef MensagemPendencia As String, Empresa As Integer,
                Serie As String, NumeroMDFe As String, NumeroControle As Integer) As Boolean

            Dim objMDFe As New ManifestoEletronico
            Dim Mensagem As New Text.StringBuilder

            Try
                objMDFe.Query.AddResultColumn("Empresa_me")
                objMDFe.Query.AddResultColumn("NumMDFe_me")
                objMDFe.Query.AddResultColumn("Empresa_me")
                objMDFe.Query.AddResultColumn("Num_me")

                objMDFe.Where.Empresa_me.Value = Empresa
                objMDFe.Where.Serie_me.Value = Serie
                objMDFe.Where.NumMDFe_me.Value = NumeroMDFe
                ' Looks up records matching all three filters; only the first row of the result is
                ' inspected below.
                objMDFe.Query.Load("AND")

                If Not objMDFe.DefaultView.EOF Then
                    ' Num_me is compared with the integer control number; when they differ, the
                    ' message shows the control number of the record already stored.
                    If NumeroControle <> objMDFe.DefaultView.Fields("Num_me").Value Then
                        Mensagem.AppendLine("MDF-e já cadastrado!")
                        Mensagem.AppendFormat(" Empresa: {0}", Empresa).AppendLine()
                        Mensagem.AppendFormat(" Série: {0} ", Serie).AppendLine()
                        Mensagem.AppendFormat(" Nº do MDF-e: {0} ", NumeroMDFe).AppendLine()
                        Mensagem.AppendFormat(" Contr. do MDF-e: {0} ", objMDFe.DefaultView.Fields("Num_me").Value).AppendLine()
                        Mensagem.AppendLine()
                        Mensagem.Append(" Altere os dados chave do documento para inserir um novo.")
                        MensagemPendencia = Mensagem.ToString()
                        Return True
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try

            Return False

        End Function

        ''' <summary>
        ''' Checks all four UFs without stopping at the first failure, so resultado receives one
        ''' message per invalid UF, and the function returns False if any of them is NaoDefinido.
        ''' </summary>
        Function ValidarTodasUFs(mdfe As ManifestoEletronicoInfo, resultado As ResultadoExecucao) As Boolean
            Dim valido As Boolean = True

            If UAU.Fiscal.MDFe.Utils.MDFeUtil.ConverteUF(mdfe.UFDescarregamento_me) = UAU.Fiscal.MDFe.Utils.UF.NaoDefinido Then
                resultado.AddMensagem("A UF de descarregamento não é válida no MDF-e.")
                valido = False
            End If
            If UAU.Fiscal.MDFe.Utils.MDFeUtil.ConverteUF(mdfe.UFEmitente_me) = UAU.Fiscal.MDFe.Utils.UF.NaoDefinido Then
                resultado.AddMensagem("A UF do emitente não é válida no MDF-e.")
                valido = False
            End If
            If UAU.Fiscal.MDFe.Utils.MDFeUtil.ConverteUF(mdfe.UFVeiculo_me) = UAU.Fiscal.MDFe.Utils.UF.NaoDefinido Then
                resultado.AddMensagem("A UF do veículo não é válida no MDF-e.")
                valido = False
            End If
            If UAU.Fiscal.MDFe.Utils.MDFeUtil.ConverteUF(mdfe.UFCarregamento_me) = UAU.Fiscal.MDFe.Utils.UF.NaoDefinido Then
                resultado.AddMensagem("A UF de carregamento não é válida no MDF-e.")
                valido = False
            End If

            Return valido
        End Function

#End Region

#Region "EMITENTE - MDFE"

        Function FoiInformadoCNPJ(CNPJEmitente As String) As Boolean
            Return Not String.IsNullOrEmpty(CNPJEmitente)
        End Function

        ''' <summary>
        ''' TipoPessoa is passed unchanged to GerProspect.ValidaCPF_CNPJ, which decides whether the
        ''' number is read as a CPF or a CNPJ.
        ''' </summary>
        Function CNPJValido(CNPJ As String, TipoPessoa As Byte) As Boolean
            Dim GerProspect As New GerProspect
            Return GerProspect.ValidaCPF_CNPJ(CNPJ, TipoPessoa)
        End Function

        ''' <summary>
        ''' Lower-case letters are upper-cased first, so "a" and "A" both give 17 and "Z" gives 42;
        ''' digits give 0 to 9.
        ''' </summary>
        Private Function ConverterCaractereChaveParaInteiro(caractere As Char) As Integer
            Return Asc(Char.ToUpperInvariant(caractere)) - Asc("0"c)
        End Function

        Function FoiInformadoInscricaoEstadual(InscricaoEstadual As String) As Boolean
            Return Not String.IsNullOrEmpty(InscricaoEstadual)
        End Function

        Function FoiInformadoUnidadeMedida(UnidadeMedida As String) As Boolean
            Return Not String.IsNullOrEmpty(UnidadeMedida)
        End Function

#End Region

#Region "CARREGAMENTO"

        ''' <summary>
        ''' The emitter address counts as present only when both the neighborhood and street codes
        ''' are filled.
        ''' </summary>
        Function ExisteEnderecoEmitente(CodigoBairro As String, CodigoLogradouro As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoBairro) AndAlso Not String.IsNullOrEmpty(CodigoLogradouro)
        End Function

        Function FoiInformadoUF(UF As String) As Boolean
            Return Not String.IsNullOrEmpty(UF)
        End Function

        Function FoiInformadoNumero(numero As String) As Boolean
            Return Not String.IsNullOrEmpty(numero)
        End Function

        Function FoiInformadoIBGE(CodigoIBGE As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoIBGE)
        End Function

#End Region

#Region "VEÍCULO"

        Function FoiInformadoPlaca(Placa As String) As Boolean
            Return Not String.IsNullOrEmpty(Placa)
        End Function

        Function FoiInformadoTaraKG(TaraKG As String) As Boolean
            Return Not String.IsNullOrEmpty(TaraKG)
        End Function

        Function FoiInformadoTipoCarroceria(TipoCarroceria As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoCarroceria)
        End Function

        Function FoiInformadoTipoRodado(TipoRodado As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoRodado)
        End Function

        Function FoiInformadoProprietario(Proprietario As String) As Boolean
            Return Not String.IsNullOrEmpty(Proprietario)
        End Function

        Function FoiInformadoRNTRC(RNTRC As String) As Boolean
            Return Not String.IsNullOrEmpty(RNTRC)
        End Function

        Function FoiInformadoTipoProprietario(TipoProprietario As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoProprietario)
        End Function

        Function FoiInformadoCapacidadeVeiculoReboque(CapacidadeVeiculoReboque As String) As Boolean
            Return Not String.IsNullOrEmpty(CapacidadeVeiculoReboque)
        End Function

#End Region

#Region "VALE PEDAGIO"

        ''' <summary>
        ''' Zero and negative amounts both count as not informed.
        ''' </summary>
        Function FoiInformadoValorValePedagio(ValorValePedagio As Double) As Boolean
            Return ValorValePedagio > 0
        End Function

        Function FoiInformadoTipoValePedagio(TipoValePedagio As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoValePedagio)
        End Function

        ''' <summary>
        ''' This string overload is picked for text arguments; the Integer overload of the same name
        ''' below treats values above zero as informed.
        ''' </summary>
        Function FoiInformadoCIOT(CodigoCIOT As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoCIOT)
        End Function

        Function FoiInformadoContratanteServicoTransp(ContratanteServicoTransp As String) As Boolean
            Return Not String.IsNullOrEmpty(ContratanteServicoTransp)
        End Function
#End Region

#Region "VEÍCULO TRACIONADOR"

        Function FoiInformadoCarregamento(QtdeCarregamento As Integer) As Boolean
            Return QtdeCarregamento > 0
        End Function

        Function FoiInformadoDescarregamento(Descarregamento As String) As Boolean
            ' IsNumeric runs first, and AndAlso skips the conversion for text such as "abc"; "0"
            ' returns False and "3" returns True.
            Return IsNumeric(Descarregamento) AndAlso Descarregamento > 0
        End Function

#End Region

#Region "CONDUTOR"

        Function FoiInformadoCondutor(Condutor As Integer) As Boolean
            Return Condutor > 0
        End Function

#End Region

#Region "VALE PEDÁGIO"


        Function FoiInformadoValePedagio(ValePedagio As Integer) As Boolean
            Return ValePedagio > 0
        End Function


#End Region

#Region "SERVIÇO TRANSPORTE CONTRATANTE"


        Function FoiInformadoCIOT(CIOT As Integer) As Boolean
            Return CIOT > 0
        End Function

        Function FoiInformadoContratante(contratante As Integer) As Boolean
            Return contratante > 0
        End Function

#End Region

#Region "CTe e NFe"

        Function FoiInformadoDocumentoVinculado(CTe As Integer, NFe As Integer) As Boolean
            ' Either kind of linked document is enough; at least one count must be above zero.
            Return CTe > 0 Or NFe > 0
        End Function

#End Region

#Region "item da NFe"

        ''' <summary>
        ''' The cargo value and gross weight below must both be strictly positive; zero counts as
        ''' not informed.
        ''' </summary>
        Function FoiInformadoValorTotalCarga(Valor As Double) As Boolean
            Return Valor > 0
        End Function

        Function FoiInformadoPesoBrutoCarga(Valor As Double) As Boolean
            Return Valor > 0
        End Function

#End Region

    End Class
End Namespace
