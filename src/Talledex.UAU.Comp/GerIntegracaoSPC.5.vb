' Builds fixed-width text records that send overdue installments to credit-protection services in
' three layouts, and loads the per-company integration settings those sends rely on. Each Montar
' function reads person, address and installment fields and normalizes them. Text is trimmed, cut
' and space-padded through SafeRightPad, while numbers, dates and CEP are zero-filled. The values
' are then appended in layout order to a StringBuilder, so the field widths alone fix every column
' position. The action "I" selects the newly generated control number; the other actions reuse the
' installment's stored NumSPC. The ObterConfiguracao functions first read a company-specific JSON
' setting through BuscarIntegracaoInadimplencia and fall back to the new-format lookup when none
' exists.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports MetodosGerais = Talledex.UAU.Helper.MetodosGerais

Partial Public Class GerIntegracaoSPC


#Region " Boa Vista novo layout "
    ''' <summary>
    ''' Builds one record tagged "MAN" version "05", whose listed field widths add up to 914
    ''' characters, so every value must land at its exact width. Enderecopessoa may be Nothing: then
    ''' every address field becomes blanks, the street number becomes "S/N" and the CEP becomes
    ''' eight zeros. acao is written verbatim as the movement code and must not be Nothing, because
    ''' acao.Equals is called on it.
    ''' </summary>
    Private Function MontarDadosEnvioSPCBoaVistaIntegra(ByVal acao As String, ByVal numeroSolicitanteSPC As String,
                                                        ByVal codigoAcessoSPC As Integer, ByVal senhaSPC As String,
                                                        ByVal ParcelaTitular As DTOParcelaTitular, ByVal PessoaReg As Pessoas,
                                                        ByVal Enderecopessoa As PesEndereco, ByVal NumControlGerado As Integer) As String
        Dim strDadosEnvioSPC As String
        Dim result As New Text.StringBuilder

        Try

            ' Adequação aos parâmetros esperados pelo SPC Boa Vista.
            ' 1. Montagem dos dados de parcela a ser enviado.
            Dim numeroSolicitante As String = SafeRightPad(numeroSolicitanteSPC, 5)
            Dim senhaSolicitante As String = SafeRightPad(senhaSPC, 8)
            Dim codigoAcesso As String = codigoAcessoSPC.ToString.Trim()
            ' Left-fills the access code with zeros to 8 digits, so 1234 becomes "00001234".
            ' Math.Max keeps the count at zero for codes of 8 or more digits, because New String
            ' with a negative count throws.
            codigoAcesso = New String("0"c, Math.Max(0, 8 - codigoAcesso.Length)) & codigoAcesso
            ' The name is cut to 45 characters before special characters are replaced, so the
            ' replacement works on the already truncated text.
            Dim nomeSacado As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(PessoaReg.Nome_pes, 45, 45), 0)
            Dim emailSacado As String = SafeRightPad(PessoaReg.Email_pes, 50, 50)
            Dim enderecoSacado As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(Enderecopessoa IsNot Nothing, Enderecopessoa.Endereco_pend, String.Empty), 35, 35), 0)
            ' If evaluates Enderecopessoa.NumEnd_pend in the false branch only when the address
            ' exists and has a non-blank number. A missing address therefore yields "S/N" without
            ' dereferencing Nothing.
            Dim numeroEnderecoSacado As String = If(String.IsNullOrWhiteSpace(If(Enderecopessoa IsNot Nothing, Enderecopessoa.NumEnd_pend, Nothing)), "S/N", Enderecopessoa.NumEnd_pend)
            numeroEnderecoSacado = SafeRightPad(numeroEnderecoSacado, 6, 6)
            Dim complementoEndereco As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(Enderecopessoa IsNot Nothing, Enderecopessoa.ComplEndereco_pend, String.Empty), 9, 9), 0)
            Dim bairroSacado As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(Enderecopessoa IsNot Nothing, Enderecopessoa.Bairro_pend, String.Empty), 35, 35), 0)
            Dim cidadeSacado As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(Enderecopessoa IsNot Nothing, Enderecopessoa.Cidade_pend, String.Empty), 35, 35), 0)
            Dim ufSacado As String = SafeRightPad(If(Enderecopessoa IsNot Nothing, Enderecopessoa.UF_pend, String.Empty), 2, 2)

            ' Keeps only the digits, then forces exactly 8. Empty becomes "00000000", "1234567"
            ' becomes "01234567", and a longer value keeps its first 8 digits.
            Dim cepSacado As String = MetodosGerais.RetornaApenasNumeros(If(Enderecopessoa IsNot Nothing, Enderecopessoa.CEP_pend, String.Empty))
            If cepSacado.Length = 0 Then
                cepSacado = "00000000"
            ElseIf cepSacado.Length < 8 Then
                cepSacado = cepSacado.PadLeft(8, "0"c)
            ElseIf cepSacado.Length > 8 Then
                cepSacado = cepSacado.Substring(0, 8)
            End If

            Dim CNPJCPF As String = PessoaReg.Cpf_pes
            Dim sacadoPessoaFisica As String = String.Empty
            Dim sacadoPessoaJuridica As String = String.Empty

            ' Tipo_pes = 1 marks a legal entity. Its document is zero-filled to 14 digits and, if
            ' longer, only the rightmost 14 are kept. Any other type gets 11 digits, so CPF
            ' "123456789" becomes "00123456789".
            If PessoaReg.Tipo_pes = 1 Then
                sacadoPessoaJuridica = CNPJCPF.PadLeft(14, "0"c)
                If sacadoPessoaJuridica.Length > 14 Then
                    sacadoPessoaJuridica = sacadoPessoaJuridica.Substring(sacadoPessoaJuridica.Length - 14)
                End If

            Else
                sacadoPessoaFisica = CNPJCPF.PadLeft(11, "0"c)
                If sacadoPessoaFisica.Length > 11 Then
                    sacadoPessoaFisica = sacadoPessoaFisica.Substring(sacadoPessoaFisica.Length - 11)
                End If
            End If

            ' IsColumnNull is checked before Dtnasc_pes is read, so a missing birth date writes
            ' eight zeros instead of reading a null column.
            Dim dataNascimento As String = If(PessoaReg.IsColumnNull("Dtnasc_pes"), "00000000", PessoaReg.Dtnasc_pes.ToString("ddMMyyyy"))
            Dim dataPermanencia As String = ParcelaTitular.DataCadVenda.ToString("ddMMyyyy")
            Dim dataVencimento As String = ParcelaTitular.DataVenc.ToString("ddMMyyyy")

            ' F2 in the invariant culture always uses a dot separator, which is then stripped to
            ' leave implied cents. For example, 1234.5 becomes "1234.50", then "123450", then
            ' "000000123450". A result longer than 12 digits keeps its rightmost 12.
            Dim valorFormatadoDebito As String = ParcelaTitular.ValParc.ToString("F2", System.Globalization.CultureInfo.InvariantCulture)
            valorFormatadoDebito = valorFormatadoDebito.Replace(".", "").Replace(",", "")
            If valorFormatadoDebito.Length > 12 Then
                valorFormatadoDebito = valorFormatadoDebito.Substring(valorFormatadoDebito.Length - 12)
            Else
                valorFormatadoDebito = valorFormatadoDebito.PadLeft(12, "0"c)
            End If

            Dim controleParcela As String
            ' An inclusion identifies the debt by the newly generated control number. Every other
            ' action uses the number already stored on the installment, so later movements refer
            ' to what was first sent.
            If acao.Equals("I") Then
                controleParcela = NumControlGerado.ToString
            Else
                controleParcela = ParcelaTitular.NumSPC.ToString
            End If
            controleParcela = SafeRightPad(controleParcela, 20, 20)

            ' Montagem da string no layout exato
            ' 5 Código do participante
            result.Append("[" & numeroSolicitante & "]")
            ' 3 Tipo de registro
            result.Append("MAN")
            ' 2 Versão layout
            result.Append("05")
            ' 8 Código de acesso e 8 Senha do participante
            result.Append(codigoAcesso)
            result.Append(senhaSolicitante)
            ' 1 Código do registro
            result.Append("1")
            ' 1 Código do movimento
            result.Append(acao)


            ' Both branches emit 26 characters: "J" + 11 blanks + 14-digit CNPJ, or "F" + 11-digit
            ' CPF + 14 blanks. This keeps the columns after this block aligned whatever the person
            ' type.
            If PessoaReg.Tipo_pes = 1 Then
                result.Append("J")                         ' 1 Tipo do documento (J = jurídica)
                result.Append(New String(" "c, 11))          ' 11 em branco (conforme layout)
                result.Append(sacadoPessoaJuridica)          ' 14 Número do documento no sacado (CNPJ)
            Else
                result.Append("F")                         ' 1 Tipo do documento (F = física)
                result.Append(sacadoPessoaFisica)          ' 11 Número do documento no sacado (CPF)
                result.Append(New String(" "c, 14))          ' 14 em branco (conforme layout)
            End If

            result.Append(New String(" "c, 20))          ' 20 Número da inscrição estadual do sacado
            result.Append(nomeSacado)                    ' 45 Nome do sacado
            result.Append(dataNascimento)                 ' 8 Data de nascimento do sacado
            result.Append(New String(" "c, 45))          ' 45 Responsável
            result.Append(New String(" "c, 45))          ' 45 Endereço do responsável
            result.Append(" "c)                          ' 1 Sexo (M/F)
            result.Append(New String(" "c, 15))          ' 15 DDD/Telefone 1
            result.Append(New String(" "c, 15))          ' 15 DDD/Telefone 2
            result.Append(emailSacado)                   ' 50 E-mail do sacado
            ' Bloco endereço
            result.Append(enderecoSacado)                ' 35 Endereço do sacado
            result.Append(numeroEnderecoSacado)          ' 6 Número do endereço do sacado
            result.Append(complementoEndereco)           ' 9 Complemento do endereço do sacado
            result.Append(bairroSacado)                  ' 35 Bairro do sacado
            result.Append(cidadeSacado)                  ' 35 Município do sacado
            result.Append(ufSacado)                     ' 2 UF do sacado
            result.Append(cepSacado)                    ' 8 CEP do sacado
            ' Bloco informações da dívida
            result.Append("DP")                         ' 2 Código do produto
            result.Append(controleParcela)              ' 20 Protocolo e Lançamento/Contrato/Título 
            result.Append(dataPermanencia)              ' 8 Data de permanência
            result.Append(dataVencimento)               ' 8 Data de vencimento
            result.Append(valorFormatadoDebito)         ' 12 Valor do débito
            ' The fixed 434 blanks bring the record to 914 characters only when every earlier
            ' field has its nominal width. The filler is not recomputed, so an overlong field
            ' makes the whole record longer.
            result.Append(New String(" "c, 434))        ' Complementando até o tamanho total esperado


            ' Finaliza a string
            strDadosEnvioSPC = result.ToString()
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace, so this Try adds no
            ' handling of its own.
            Throw
        End Try

        Return strDadosEnvioSPC
    End Function

    ''' <summary>
    ''' Turns Nothing into an empty string, trims, cuts to maxLength when it is positive, then
    ''' right-pads to totalWidth. For example, (" ab ", 5) gives "ab   " and ("abcdefgh", 5, 5)
    ''' gives "abcde". With the default -1, ("abcdefgh", 5) gives "abcdefgh", because PadRight never
    ''' shortens.
    ''' </summary>
    Private Shared Function SafeRightPad(valor As String, totalWidth As Integer, Optional maxLength As Integer = -1) As String
        Dim valorProcessado As String = If(valor Is Nothing, String.Empty, valor.Trim())

        If maxLength > 0 AndAlso valorProcessado.Length > maxLength Then
            valorProcessado = valorProcessado.Substring(0, maxLength)
        End If

        Return valorProcessado.PadRight(totalWidth, " "c)
    End Function

    ''' <summary>
    ''' Builds the record that starts with "SPCASCPC". Its 24 fields add up to 396 characters at
    ''' nominal width. Only acao "I" maps to service "1" with the generated number; every other
    ''' value, Nothing included, maps to "2" with the stored NumSPC. A missing PessoaReg throws
    ''' ArgumentNullException. A missing address is replaced by an empty PesEndereco so the property
    ''' reads below do not dereference Nothing.
    ''' </summary>
    Private Function MontarDadosEnvioSPCBoaVistaSophusLayoutSCPC(ByVal acao As String, ByVal numeroSolicitanteSPC As String,
                                                               ByVal codigoAcessoSPC As Integer, ByVal senhaSPC As String,
                                                               ByVal ParcelaTitular As DTOParcelaTitular, ByVal PessoaReg As Pessoas, ByVal Enderecopessoa As PesEndereco, ByVal NumControlGerado As Integer) As String

        Dim strDadosEnvioSPC As String
        Dim result As New Text.StringBuilder

        Dim PessoasPf As PesFisInfo
        Dim PessoasDoc As PessoasDocInfo
        Dim GerPessoas As New GerPessoas

        Try

            ' Validação e inicialização
            If PessoaReg Is Nothing Then
                Throw New ArgumentNullException("PessoaReg")
            End If
            If Enderecopessoa Is Nothing Then
                Enderecopessoa = New PesEndereco()
            End If

            ' Obtenção dos dados pessoais via classe de Pessoas - reduzindo chamadas repetitivas
            PessoasDoc = GerPessoas.BuscarPessoasDoc(PessoaReg.Cod_pes, 1, False).GetInfoData
            PessoasPf = GerPessoas.ConsultarPesFisCodigo(PessoaReg.Cod_pes).GetInfoData

            Dim dataNascimento As String = If(PessoaReg.IsColumnNull("Dtnasc_pes"), "00000000", PessoaReg.Dtnasc_pes.ToString("ddMMyyyy"))

            ' Dados do consumidor
            Dim nomeConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(PessoaReg.Nome_pes, 50, 50), 0)
            Dim CNPJCPF As String = PessoaReg.Cpf_pes
            ' The CPF is always normalized to 11 digits here, zero-filled on the left and cut to
            ' the rightmost 11, whatever Tipo_pes is.
            CNPJCPF = CNPJCPF.PadLeft(11, "0"c) ' Deve ser completado o CPF/CNPJ à esquerda com zeros
            If CNPJCPF.Length > 11 Then
                CNPJCPF = CNPJCPF.Substring(CNPJCPF.Length - 11)
            End If

            ' Dados do documento de identidade consumido
            PessoasDoc.Registro_Doc = "00000000000" ' Deve conter caracteres numéricos
            PessoasDoc.DataEmissao_Doc = Nothing ' Deve ser data válida
            PessoasDoc.UF_Doc = Nothing ' Deve ser uma UF válida (Conforme tabela DNE)
            Dim numeroRgConsumidor As String = "00000000000"
            Dim ufRgConsumidor As String = SafeRightPad(PessoasDoc.UF_Doc, 2, 2)

            ' Dados de endereço
            Dim enderecoConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Endereco_pend, 50, 50), 0)
            Dim bairroConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Bairro_pend, 30, 30), 0)
            Dim cidadeConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Cidade_pend, 30, 30), 0)

            Dim cepConsumidor As String = MetodosGerais.RetornaApenasNumeros(Enderecopessoa.CEP_pend)
            If cepConsumidor.Length = 0 Then
                cepConsumidor = "00000000"
            ElseIf cepConsumidor.Length < 8 Then
                cepConsumidor = cepConsumidor.PadLeft(8, "0"c)
            ElseIf cepConsumidor.Length > 8 Then
                cepConsumidor = cepConsumidor.Substring(0, 8)
            End If

            Dim ufConsumidor As String = SafeRightPad(Enderecopessoa.UF_pend, 2, 2)

            ' Padding an empty string always yields 35 blanks for the complement.
            Dim complementoEnderecoConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(String.Empty, 35, 35), 0) ' Campo não está mais disponível
            ' Each parent's name falls back to blanks when the physical-person record is missing
            ' or the name is blank. Otherwise it is cut to 35 characters.
            Dim nomePaiConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(PessoasPf IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(PessoasPf.Pai_pf), PessoasPf.Pai_pf, String.Empty), 35, 35), 0)
            Dim nomeMaeConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(If(PessoasPf IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(PessoasPf.Mae_pf), PessoasPf.Mae_pf, String.Empty), 35, 35), 0)

            ' Dados da dívida
            Dim controleParcela As String
            If String.Equals(acao, "I") Then
                controleParcela = NumControlGerado.ToString()
            Else
                controleParcela = ParcelaTitular.NumSPC.ToString()
            End If
            ' The contract number is 22 characters wide in this layout, against 20 in the "MAN"
            ' record.
            controleParcela = SafeRightPad(controleParcela, 22, 22)

            Dim dataVencimento As String = ParcelaTitular.DataVenc.ToString("ddMMyyyy")
            Dim dataPermanencia As String = ParcelaTitular.DataCadVenda.ToString("ddMMyyyy")

            ' Uses the same implied-cents conversion as the "MAN" record but with 13 digits, so
            ' 1234.5 becomes "0000000123450".
            Dim valorFormatadoCredito As String = ParcelaTitular.ValParc.ToString("F2", System.Globalization.CultureInfo.InvariantCulture)
            valorFormatadoCredito = valorFormatadoCredito.Replace(".", "").Replace(",", "")
            If valorFormatadoCredito.Length > 13 Then
                valorFormatadoCredito = valorFormatadoCredito.Substring(valorFormatadoCredito.Length - 13)
            Else
                valorFormatadoCredito = valorFormatadoCredito.PadLeft(13, "0"c)
            End If

            Dim codigoServico As String = If(String.Equals(acao, "I"), "1", "2")

            ' Montagem do registro de detalhe
            ' 1. Código do Serviço
            result.Append("SPCASCPC")
            ' 2. Versão do leiaute
            result.Append("20090507")
            ' 3. Código de acesso do SPC
            result.Append(codigoAcessoSPC.ToString.PadLeft(8, "0"c))
            ' 4. Senha do SPC
            result.Append(SafeRightPad(senhaSPC, 8, 8))
            ' 5. Serviço
            result.Append(codigoServico)
            ' 6. Data de nascimento
            result.Append(dataNascimento)
            ' 7. Nome do consumidor
            result.Append(nomeConsumidor)
            ' 8. Número do CPF
            result.Append(CNPJCPF)
            ' 9. Número do RG
            result.Append(numeroRgConsumidor)
            ' 10. UF do RG
            result.Append(ufRgConsumidor)
            ' 11. Endereço
            result.Append(enderecoConsumidor)
            ' 12. Bairro
            result.Append(bairroConsumidor)
            ' 13. Cidade
            result.Append(cidadeConsumidor)
            ' 14. CEP
            result.Append(cepConsumidor)
            ' 15. UF
            result.Append(ufConsumidor)
            ' 16. Complemento de Endereço
            result.Append(complementoEnderecoConsumidor)
            ' 17. Nome do pai do consumidor
            result.Append(nomePaiConsumidor)
            ' 18. Nome da mãe
            result.Append(nomeMaeConsumidor)
            ' 19. Número do contrato
            result.Append(controleParcela)
            ' 20. Data de vencimento do contrato
            result.Append(dataVencimento)
            ' 21. Data de permanência do contrato
            result.Append(dataPermanencia)
            ' 22. Valor contrato
            result.Append(valorFormatadoCredito)
            ' 23. Indicador de participação (Ex.: RT)
            result.Append("RT")
            ' 24. Filler
            result.Append(Space(3))

            strDadosEnvioSPC = result.ToString

        Catch ex As Exception
            Throw
        End Try

        Return strDadosEnvioSPC
    End Function

    ''' <summary>
    ''' Builds the legal-entity record that starts with "SPCASPJ", 396 characters at nominal width.
    ''' It carries no birth date, RG or parents' names. Only "I" and "E" are accepted, and any other
    ''' acao throws ArgumentException before anything is built. "I" sends service "5" with the
    ''' generated number; "E" sends service "6" with the stored NumSPC. tipoDocumento is cut or
    ''' padded to 2 characters.
    ''' </summary>
    Private Function MontarDadosEnvioSPCBoaVistaSophusLayoutSPJ(ByVal acao As String, ByVal numeroSolicitanteSPC As String,
                                                                ByVal codigoAcessoSPC As Integer, ByVal senhaSPC As String,
                                                                ByVal ParcelaTitular As DTOParcelaTitular, ByVal PessoaReg As Pessoas, ByVal Enderecopessoa As PesEndereco, ByVal NumControlGerado As Integer, ByVal tipoDocumento As String) As String


        Dim strDadosEnvioSPC As String
        Dim result As New Text.StringBuilder

        Dim GerPessoas As New GerPessoas

        Try
            ' Validação e inicialização
            If PessoaReg Is Nothing Then
                Throw New ArgumentNullException("PessoaReg")
            End If

            If Enderecopessoa Is Nothing Then
                Enderecopessoa = New PesEndereco()
            End If

            Dim razaoSocialConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(PessoaReg.Nome_pes, 50, 50), 0)
            Dim CNPJCPF As String = PessoaReg.Cpf_pes
            ' The document is zero-filled to 14 digits and cut to the rightmost 14, so
            ' "12345678000190" stays as it is and "123" becomes "00000000000123".
            CNPJCPF = CNPJCPF.PadLeft(14, "0"c)
            If CNPJCPF.Length > 14 Then
                CNPJCPF = CNPJCPF.Substring(CNPJCPF.Length - 14)
            End If

            Dim enderecoConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Endereco_pend, 50, 50), 0)
            Dim bairroConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Bairro_pend, 30, 30), 0)
            Dim cidadeConsumidor As String = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(SafeRightPad(Enderecopessoa.Cidade_pend, 30, 30), 0)

            Dim cepConsumidor As String = MetodosGerais.RetornaApenasNumeros(Enderecopessoa.CEP_pend)
            If cepConsumidor.Length = 0 Then
                cepConsumidor = "00000000"
            ElseIf cepConsumidor.Length < 8 Then
                cepConsumidor = cepConsumidor.PadLeft(8, "0"c)
            ElseIf cepConsumidor.Length > 8 Then
                cepConsumidor = cepConsumidor.Substring(0, 8)
            End If

            Dim ufConsumidor As String = SafeRightPad(Enderecopessoa.UF_pend, 2, 2)

            Dim controleParcela As String
            If String.Equals(acao, "I") Then
                controleParcela = NumControlGerado.ToString()
            ElseIf String.Equals(acao, "E") Then
                controleParcela = ParcelaTitular.NumSPC.ToString()
            Else
                Throw New ArgumentException("Ação inválida para envio SPC Sophus SPJ. Valores aceitos: 'I' ou 'E'.", NameOf(acao))
            End If
            ' The contract number is 16 characters wide in this layout.
            controleParcela = SafeRightPad(controleParcela, 16, 16)

            Dim codigoServico As String = If(String.Equals(acao, "I"), "5", "6")

            Dim valorFormatadoCredito As String = ParcelaTitular.ValParc.ToString("F2", System.Globalization.CultureInfo.InvariantCulture)
            valorFormatadoCredito = valorFormatadoCredito.Replace(".", "").Replace(",", "")
            If valorFormatadoCredito.Length > 13 Then
                valorFormatadoCredito = valorFormatadoCredito.Substring(valorFormatadoCredito.Length - 13)
            Else
                valorFormatadoCredito = valorFormatadoCredito.PadLeft(13, "0"c)
            End If

            Dim dataVencimento As String = ParcelaTitular.DataVenc.ToString("ddMMyyyy")

            Dim tipoDoc As String = SafeRightPad(tipoDocumento, 2, 2)

            ' Montagem da string
            ' Bloco identificação
            result.Append("SPCASPJ".PadRight(8))
            result.Append("20090507")
            result.Append(codigoAcessoSPC.ToString.PadLeft(8, "0"c))
            result.Append(SafeRightPad(senhaSPC, 8, 8))
            result.Append(codigoServico)
            ' Bloco dados do consumidor
            result.Append(razaoSocialConsumidor)
            result.Append(CNPJCPF)
            result.Append(enderecoConsumidor)
            result.Append(bairroConsumidor)
            result.Append(cidadeConsumidor)
            result.Append(cepConsumidor)
            result.Append(ufConsumidor)
            result.Append(controleParcela)
            result.Append(tipoDoc)
            result.Append("RT")
            result.Append(valorFormatadoCredito)
            result.Append(dataVencimento)
            ' 138 blanks of filler complete the 396 characters.
            result.Append(Space(138))

            strDadosEnvioSPC = result.ToString

        Catch ex As Exception
            Throw
        End Try

        Return strDadosEnvioSPC
    End Function

    ''' <summary>
    ''' Deletes the SPCSerasa record numeroSPC only when the user has exclusion permission on
    ''' "CRSPC", and then returns True. Without permission no Return runs, so the function yields
    ''' the Boolean default False and deletes nothing. Exceptions from the permission check or the
    ''' delete propagate to the caller.
    ''' </summary>
    Public Function ExcluirSPCSerasa(ByVal numeroSPC As Integer, ByVal usuarioLogado As String) As Boolean
        Try
            Dim GerPermissoes As New GerPermissoes

            Dim ValidadePermissao As New Seguranca.ValidadePermissao

            Dim possuiPermissao As ValidadePermissao =
                GerPermissoes.UsuarioPossuiPermissao(
                    usuarioLogado,
                    "CRSPC",
                    EnumPermissaoUAU.Exclusao
                )

            If possuiPermissao.TemPermissao Then
                Dim RepSPCSerasa As New SPCSerasa()
                RepSPCSerasa.Delete(numeroSPC)

                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends an internal message from "ROOT" to the user, then an external corporate e-mail if the
    ''' user has an address registered. Any exception is logged as an event instead of propagating,
    ''' so a notification failure never breaks the send flow. A failure in the internal message also
    ''' skips the external e-mail. acao only decides whether the event says inclusion ("I") or
    ''' exclusion.
    ''' </summary>
    Private Sub EnviarEmailErroEnviarSPC(ByVal acao As String, ByVal mensagem As String, ByVal usuario As String, ByVal codSPCSerasa As Integer)
        Try
            Dim MailInterno As New GerMailInterno
            Dim MailExterno As New GerMailExterno

            Dim GerUsuarios As New GerUsuarios
            Dim mailSaida As New EmailMensagem

            MailInterno.GerarMailInterno(mensagem, "ROOT", usuario, $"Erro no envio do registro { codSPCSerasa } ao SPC.")

            ' Gera também o envio por e-mail para a conta de e-mail do usuário logado.
            ' Verifica se o usuário logado possui e-mail cadastrado na tabela usuário.

            Dim emailUsuarioLogado As String = GerUsuarios.ConsultarUsuarioPorChave(usuario).Email_usr

            If (Not String.IsNullOrEmpty(emailUsuarioLogado)) Then

                mailSaida.AddDestinatario(emailUsuarioLogado)

                mailSaida.Assunto = $"Erro no envio do registro { codSPCSerasa } ao SPC."
                mailSaida.Conteudo = mensagem

                MailExterno.EnviarEmailExterno(mailSaida, EmailSmtpServidor.TipoContaEmail.Corporativo, usuario)

            End If

        Catch ex As Exception
            Dim GerEventos As New GerEventos
            Dim InfoEventos As EventosInfo

            InfoEventos =
                    GerEventos.MontarInfoEventos(
                        "SPC",
                        "Integração SPC",
                        IIf(String.Equals(acao, "I"), "Inclusão", "Exclusão"),
                        usuario,
                        "Rotina de envio de e-mail ao ocorrer falha no envio de parcela ao SPC",
                        "Pode ser que o usuário logado não possua conta de e-mail do tipo usuario. " & ex.Message)

            GerEventos.InserirEventos(InfoEventos)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the pending rows (Status_Spc = 0) under short alias names. filtro must be a non-empty
    ''' SQL boolean expression over SPCSerasa columns. It is inserted verbatim inside parentheses so
    ''' an OR in it cannot escape the status condition: "A OR B" becomes "Status_Spc = 0 AND (A OR
    ''' B)".
    ''' </summary>
    Public Function ConsultarParcelasSPCVendasCliente(ByVal filtro As String) As SPCSerasa
        Dim strSql As New StringBuilder
        Dim RepSPCSerasa As New SPCSerasa

        Try
            strSql.AppendLine(" SELECT Empresa_spc AS Empresa, Obra_spc AS Obra, NumVen_spc AS Venda, ")
            strSql.AppendLine("    TipoPar_spc AS TipoParcela, NumParc_spc AS NumParcela, ")
            strSql.AppendLine("    NumParcGer_spc AS NumParcelaGeral, DataVenc_spc AS DataVencimento ")
            strSql.AppendLine("FROM   SPCSerasa ")
            strSql.Append("WHERE  Status_Spc = 0 AND (").AppendLine(filtro).AppendLine(")")

            RepSPCSerasa.loadDefaultView(strSql.ToString())

            Return RepSPCSerasa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for the company-specific setting first. When none exists, it tries the new-format
    ''' setting and fills the DTO with idEmpresa, obra and usuario, and it returns Nothing if that
    ''' is missing too, so callers must check. When the old-format row exists, its JSON is
    ''' deserialized and a non-empty Senha is decrypted with AES. AtualizarConfiguracoesNovoFormato
    ''' is then called every time that row is read.
    ''' </summary>
    Public Function ObterConfiguracaoSPCBoaVista(ByVal idEmpresa As Integer, ByVal obra As String, Optional usuario As String = "") As DTOSpcBoaVista
        Try

            ' The new Recordset and DTO created here are replaced by the assignments below.
            Dim SPCBoaVista As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
            Dim DTOSpcBoaVinsta As DTOSpcBoaVista = New DTOSpcBoaVista()

            SPCBoaVista = BuscarIntegracaoInadimplencia(idEmpresa, "SPCBoaVista")

            If SPCBoaVista.EOF Then

                Dim novoSPCBoaVista As UAUADODB.Recordset = New UAUADODB.RecordsetClass()

                novoSPCBoaVista = BuscarIntegracaoInadimplenciaNovoFormato("SPCBoaVista")

                If Not novoSPCBoaVista.EOF Then
                    DTOSpcBoaVinsta = PreencheDTOSpcBoaVistaNovoFormato(idEmpresa, obra, usuario, novoSPCBoaVista)
                Else
                    DTOSpcBoaVinsta = Nothing
                End If

                novoSPCBoaVista = Nothing

            Else
                Dim _criptografia As UAU.Interfaces.Infra.Criptografia.IUAUCriptografia = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.Interfaces.Infra.Criptografia.IUAUCriptografia)()
                Dim integracaoService As UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService)()

                DTOSpcBoaVinsta = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOSpcBoaVista)(SPCBoaVista.Fields("Valor_intc").Value)

                If Not String.IsNullOrEmpty(DTOSpcBoaVinsta.Senha) Then
                    DTOSpcBoaVinsta.Senha = _criptografia.AlgorithmAes.Descriptografar(DTOSpcBoaVinsta.Senha)
                End If

                integracaoService.AtualizarConfiguracoesNovoFormato()

            End If

            SPCBoaVista = Nothing

            Return DTOSpcBoaVinsta

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same lookup order as the Boa Vista setting but decrypts nothing. It returns
    ''' Nothing when neither form of setting exists.
    ''' </summary>
    Public Function ObterConfiguracaoSPCBrasil(ByVal idEmpresa As Integer, ByVal obra As String, Optional usuario As String = "") As DTOSpcBrasil
        Try

            Dim SPCBrasil As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
            Dim DTOSpcBrasil As DTOSpcBrasil = New DTOSpcBrasil()

            SPCBrasil = BuscarIntegracaoInadimplencia(idEmpresa, "SPCBrasil")

            If SPCBrasil.EOF Then

                Dim novoSPCBrasil As UAUADODB.Recordset = New UAUADODB.RecordsetClass()

                novoSPCBrasil = BuscarIntegracaoInadimplenciaNovoFormato("SPCBrasil")

                If Not novoSPCBrasil.EOF Then
                    DTOSpcBrasil = PreencheDTOSpcBrasilNovoFormato(idEmpresa, obra, usuario, novoSPCBrasil)
                Else
                    DTOSpcBrasil = Nothing
                End If

                novoSPCBrasil = Nothing

            Else
                Dim integracaoService As UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService)()

                DTOSpcBrasil = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOSpcBrasil)(SPCBrasil.Fields("Valor_intc").Value)

                integracaoService.AtualizarConfiguracoesNovoFormato()
            End If

            ' Applies to both paths: any DTO found gets MotivoBaixa "0" when the value is absent.
            ' Or evaluates both sides, but IsNullOrEmpty already covers Nothing.
            If Not DTOSpcBrasil Is Nothing AndAlso (DTOSpcBrasil.MotivoBaixa Is Nothing Or String.IsNullOrEmpty(DTOSpcBrasil.MotivoBaixa)) Then
                DTOSpcBrasil.MotivoBaixa = "0"
            End If

            SPCBrasil = Nothing

            Return DTOSpcBrasil

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same lookup order but has no Try. When neither form exists it returns a new empty
    ''' DTOSerasa, never Nothing, unlike the Boa Vista and Brazil lookups.
    ''' </summary>
    Public Function ObterConfiguracaoSerasa(ByVal idEmpresa As Integer) As DTOSerasa

        Dim serasa As UAUADODB.Recordset = BuscarIntegracaoInadimplencia(idEmpresa, "Serasa")

        Dim DTOSerasa As New DTOSerasa

        If serasa.EOF Then

            Dim novoSerasa As UAUADODB.Recordset = BuscarIntegracaoInadimplenciaNovoFormato("Serasa")

            If Not novoSerasa.EOF Then
                DTOSerasa = PreencheDTOSerasaNovoFormato(idEmpresa, novoSerasa)
            End If

            Return DTOSerasa
        Else
            Dim integracaoService As UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService)()

            Dim serasaAtual As DTOSerasa = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOSerasa)(serasa.Fields("Valor_intc").Value)

            integracaoService.AtualizarConfiguracoesNovoFormato()

            Return serasaAtual
        End If
    End Function

    ''' <summary>
    ''' Returns the settings of the active integration named Nome_int whose Configuracao_intc holds
    ''' a numeric company code equal to idEmpresa. The CASE guards the CAST so a non-numeric setting
    ''' gives 0 instead of a conversion error. The WHERE test on Empresas.Codigo_emp drops rows with
    ''' no matching company. Callers treat EOF as "no company-specific setting".
    ''' </summary>
    Private Function BuscarIntegracaoInadimplencia(ByVal idEmpresa As Integer, ByVal Nome_int As String) As UAUADODB.Recordset

        Try
            Dim repVendas As New Vendas

            Dim sql As New Text.StringBuilder()

            ' AppendFormat puts Nome_int inside the quotes and idEmpresa as a bare number.
            sql.AppendFormat(
                "SELECT
                                    IntegracaoConfig.*,
                                    Empresas.Desc_emp
                                FROM
                                    IntegracaoConfig
                                INNER JOIN Integracao ON Integracao.Num_int = IntegracaoConfig.NumInt_intc
                                LEFT JOIN Empresas ON Empresas.Codigo_emp = 
                                (
									CASE WHEN ISNUMERIC(IntegracaoConfig.Configuracao_intc) = 1
									THEN CAST(IntegracaoConfig.Configuracao_intc AS int)
									ELSE 0
									END
								)
                                WHERE Integracao.Nome_int = '{0}'
                                AND Integracao.Ativo_int = 1
                                AND Empresas.Codigo_emp = {1}
                                AND ISNUMERIC(IntegracaoConfig.Configuracao_intc) = 1", Nome_int, idEmpresa)

            Return repVendas.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
