Imports System.Globalization
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace Validacoes

    ''' <summary>
    ''' COM-visible class; ComClass exposes its public members to COM clients, so changing a public
    ''' signature or overload affects those callers. The only field is valorMaxBD, so every instance
    ''' gives the same results.
    ''' </summary>
    <ComClass()> _
    <ComVisible(True)> _
    Public Class ValidacoesNotaFiscal

        ''' <summary>
        ''' Upper limit for the value checks. The text is converted to Double when the instance is
        ''' created, so the comma is read with the current culture's separators.
        ''' </summary>
        Private valorMaxBD As Double = "999999999999,99"

        Private Enum tipoImpostoNF As Integer
            ISS = 0
            IRRF = 1
            PIS = 2
            COFINS = 3
            CSLL = 4
            INSS = 5
            INSAdic = 6
        End Enum

#Region " Validações de Nota "

        ''' <summary>
        ''' Verifica se o código da empresa informado é válido.
        ''' </summary>
        ''' <param name="codigoEmpresa">Código da empresa</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é consultado o BD, somente é verificado se o parametro está preenchido.</remarks>
        Public Function ValidarEmpresa(ByVal codigoEmpresa As Integer) As Boolean
            Dim blnRetorno As Boolean

            ' The Integer is converted to text, which is never empty, so every code, 0 included,
            ' returns True.
            If String.IsNullOrEmpty(codigoEmpresa) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se o Número da Nota foi informado.
        ''' </summary>
        ''' <param name="NumeroNota">Número da Nota</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é consultado o BD, somente é verificado se o parametro está preenchido.</remarks>
        Public Function FoiInformadoNumeroNota(ByVal NumeroNota As String) As Boolean
            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(NumeroNota) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se o código de série da Nota foi informado.
        ''' </summary>
        ''' <param name="SerieNota">Código da série da Nota</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é consultado o BD, somente é verificado se o parametro está preenchido.</remarks>
        Public Function FoiInformadoSerieNota(ByVal SerieNota As String) As Boolean
            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(SerieNota) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se o código de espécie da Nota foi informado.
        ''' </summary>
        ''' <param name="EspecieNota">Código de espécie da Nota</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é consultado o BD, somente é verificado se o parametro está preenchido.</remarks>
        Public Function FoiInformadoEspecie(ByVal EspecieNota As String) As Boolean
            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(EspecieNota) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se a Chave da Nota Fiscal Eletrônica é válida.
        ''' </summary>
        ''' <param name="Chave">Chave da Nota Fiscal Eletrônica</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ChaveNFeEstaValida(ByVal Chave As String) As Boolean

            Dim bResult As Boolean

            ' An empty key counts as valid here, which keeps the key optional. Only a filled key
            ' goes to ValidarCodigo.
            If Not String.IsNullOrEmpty(Chave) Then
                bResult = ValidarCodigo(Chave, True, "", False).Sucesso
            Else
                bResult = True
            End If

            Return bResult

        End Function

        Public Function FoiInformadoModelo(ByVal Modelo As String) As Boolean
            Dim bResult As Boolean

            bResult = Not String.IsNullOrEmpty(Modelo)

            Return bResult
        End Function

        Public Function FoiInformadoData(ByVal Data As String) As Boolean
            Dim bResult As Boolean

            bResult = Not String.IsNullOrEmpty(Data)

            Return bResult
        End Function

        Public Function CNPJValidoParaEspecieDiferenteDeOutros(ByVal especieNF As String, ByVal CNPJ As String, ByVal TipoPessoa As Byte) As Boolean
            Dim blnResult As Boolean
            ' Species "OU" skips the CPF/CNPJ check and always passes.
            If especieNF = "OU" Then
                blnResult = True
            Else
                Dim clsGerProspect As New GerProspect
                blnResult = clsGerProspect.ValidaCPF_CNPJ(CNPJ, TipoPessoa)
            End If
            Return blnResult
        End Function

        Public Function FoiInformadoChaveNFeParaNotaEletronica(ByVal ChaveNFe As String) As Boolean
            Dim bResult As Boolean
            bResult = (Not String.IsNullOrEmpty(ChaveNFe))

            Return bResult
        End Function

        Public Function FoiInformadoRegimeTributacao(ByVal RegimeTributario As String, ByVal NFePropria As Boolean, ByVal NFEletronica As Boolean) As Boolean

            Dim bResult As Boolean
            Dim sRegimeTributacao As String

            ' The regime is required only for an invoice that is both electronic and NFePropria;
            ' any other combination passes.
            If NFEletronica And NFePropria Then
                sRegimeTributacao = RegimeTributario
                bResult = Not String.IsNullOrEmpty(sRegimeTributacao)
            Else
                bResult = True
            End If

            Return bResult

        End Function

        ''' <summary>
        ''' Validates the fields that make up a 44-character NF-e access key, and builds the key
        ''' into NovaChave when NovaChave is empty. Layout: 0–1 UF code, 2–5 yyMM, 6–19 CNPJ, 20–21
        ''' model, 22–24 series, 25–33 number, 34 emission form, 35–42 control code, 43 check digit.
        ''' Any pending item makes it return False, and the Finally block joins the items into
        ''' MensagemPendencia.
        ''' </summary>
        Public Function ValidaChaveNFe(ByRef MensagemPendencia As String, ByVal CodigoIBGEFornecedor As String, ByVal DataEmissao As String, ByVal CNPJEmpresaEscr As String, ByVal Modelo As String, ByVal Serie As String,
                                       ByVal NumeroNF As String, ByVal tpEmis As String, ByVal NumNf As Integer, Optional ByRef NovaChave As String = "", Optional OrigemEntrada As GerNotaFiscalEntrada.TipoEnderecoEntrada = GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao,
                                       Optional ByVal DesconsideraZeroEsq As Boolean = False, Optional ByVal EstaSomenteValidando As Boolean = False, Optional ByVal NotaFiscalAvulsa As Boolean = False, Optional ByVal VincCaixaObra As Boolean = False) _
                                       As Boolean

            Dim ListaPendenciaLocal As New List(Of String)
            Dim DescricaoLocal As String = ""
            Try

                ' Any other OrigemEntrada leaves DescricaoLocal empty, so messages carry no party
                ' wording.
                Select Case OrigemEntrada

                    Case GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente
                        'Remetente
                        DescricaoLocal = "do remetente"

                    Case GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao
                        'Empresa utilizada para escrituração
                        DescricaoLocal = "da empresa de escrituração"

                End Select

                'Validação do Código do IBGE
                If Not NFUtilitarios.ESomenteNumeros(CodigoIBGEFornecedor) OrElse CodigoIBGEFornecedor.Length < 2 Then
                    ' The key uses only the first two digits of this code, so it needs at least
                    ' two.
                    ListaPendenciaLocal.Add("O código do IBGE para a UF " & DescricaoLocal & " não é válido.")
                End If

                'Validação do Número do CNPJ
                CNPJEmpresaEscr = NFUtilitarios.SomenteAlfaNumericos(CNPJEmpresaEscr).PadLeft(14, CChar("0"))
                'Validação do Modelo da NF
                If Not NFUtilitarios.ESomenteNumeros(Modelo) OrElse Modelo.Length > 2 Then
                    ListaPendenciaLocal.Add("O modelo da nota fiscal é inválido.")
                End If
                'Validação do Número da NF
                If DesconsideraZeroEsq Then

                    ' With DesconsideraZeroEsq the length is measured after CDbl drops leading
                    ' zeros. "0000000123" then counts as 3 characters and passes; without the flag
                    ' the same text counts as 10 and fails.
                    If Not NFUtilitarios.ESomenteNumeros(NumeroNF) OrElse NFUtilitarios.ParaInteiro(NumeroNF) = 0 OrElse CDbl(NumeroNF).ToString.Length > 9 Then
                        ListaPendenciaLocal.Add("O número da nota fiscal é inválido.")
                    End If

                Else

                    If Not NFUtilitarios.ESomenteNumeros(NumeroNF) OrElse NFUtilitarios.ParaInteiro(NumeroNF) = 0 OrElse NumeroNF.Length > 9 Then
                        ListaPendenciaLocal.Add("O número da nota fiscal é inválido.")
                    End If

                End If

                'Validação da série da NF
                If Not NFUtilitarios.ESomenteNumeros(Serie) OrElse Serie.Length > 3 Then
                    ListaPendenciaLocal.Add("A série da nota fiscal é inválida.")
                End If
                'Validação da forma de emissão da nota fiscal
                If Not NFUtilitarios.ESomenteNumeros(tpEmis) OrElse tpEmis.Length <> 1 Then
                    ListaPendenciaLocal.Add("A forma de emissão da nota fiscal é inválida.")
                End If
                'Validação da Data de Emissão da NF
                If Not IsDate(DataEmissao) Then
                    ListaPendenciaLocal.Add("A data de emissão da nota fiscal é inválida.")
                Else
                    ' From here on DataEmissao holds yyMM: the last two digits of the year
                    ' followed by the zero-padded month. This is the form compared with the key
                    ' and written into it.
                    DataEmissao = Date.Parse(DataEmissao).Year.ToString.Substring(2, 2) & Date.Parse(DataEmissao).Month.ToString.PadLeft(2, CChar("0"))
                End If

                Dim CodControle As String = 0
                ' A zero control number adds a pending item. An informed NovaChave is then not
                ' checked below and the call returns False, so no key is generated until the
                ' invoice has a control number.
                If NFUtilitarios.ParaInteiro(NumNf) = 0 Then
                    ListaPendenciaLocal.Add("O código de controle da nota fiscal não é válido para gerar uma nova chave. A chave será gerada somente quando a nota fiscal for gravada.")
                Else
                    CodControle = NumNf
                End If

                'Se NovaChave está preenchido, verifica se esta válida
                If Not String.IsNullOrEmpty(NovaChave) Then

                    ' Comparisons with NovaChave run only when the inputs passed. They rely on
                    ' DataEmissao already being yyMM and on the IBGE code having at least two
                    ' digits.
                    If ListaPendenciaLocal.Count = 0 Then

                        ' The key must have exactly 44 characters, and SomenteAlfaNumericos must
                        ' not remove any of them.
                        If NovaChave.Length <> 44 OrElse NFUtilitarios.SomenteAlfaNumericos(NovaChave).Length <> 44 Then
                            ListaPendenciaLocal.Add("O número da chave da NF-e não é válido. Este número deve ter 44 caracteres alfanuméricos. A chave da NF-e não será gravada.")
                            ' The Finally block still copies this message into MensagemPendencia.
                            ' The closing line about generating a new key is not added on this
                            ' path.
                            Return False
                        End If

                        'Validação do Código do IBGE
                        If CodigoIBGEFornecedor.Substring(0, 2) <> NovaChave.Substring(0, 2) Then
                            ListaPendenciaLocal.Add("O código do IBGE informado na chave da NF-e não confere com o código do IBGE da cidade " & DescricaoLocal & ".")
                        End If
                        'Validação do Data de Emissão
                        If DataEmissao <> NovaChave.Substring(2, 4) Then
                            ListaPendenciaLocal.Add("A data de emissão informada na chave da NF-e não confere com a data de emissão da nota fiscal.")
                        End If

                        If Not VincCaixaObra Then

                            ' The CNPJ is not compared when VincCaixaObra or NotaFiscalAvulsa is
                            ' set, or when the series is from 890 to 899 inclusive.
                            If Not NotaFiscalAvulsa _
                               AndAlso Not (CDbl(Serie) >= 890 And CDbl(Serie) <= 899) _
                               AndAlso CNPJEmpresaEscr <> NovaChave.Substring(6, 14) Then
                                'Validação do CNPJ
                                ListaPendenciaLocal.Add("O CNPJ informado na chave da NF-e não confere com o CNPJ " & DescricaoLocal & ".")
                            End If

                        End If

                        'Validação do Modelo da NF
                        If (NFUtilitarios.ParaInteiro(Modelo) <> NFUtilitarios.ParaInteiro(NovaChave.Substring(20, 2))) Then
                            ' Model, series and number are compared as integers, so leading zeros
                            ' on either side do not cause a mismatch.
                            ListaPendenciaLocal.Add("O modelo informado na chave da NF-e não confere com o modelo selecionado na nota fiscal.")
                        End If
                        'Validação da série da NF
                        If (NFUtilitarios.ParaInteiro(Serie) <> NFUtilitarios.ParaInteiro(NovaChave.Substring(22, 3))) Then
                            ListaPendenciaLocal.Add("A série informada na chave da NF-e não confere com a série da nota fiscal.")
                        End If
                        'Validação do Número da NF
                        If (NFUtilitarios.ParaInteiro(NumeroNF) <> NFUtilitarios.ParaInteiro(NovaChave.Substring(25, 9))) Then
                            ListaPendenciaLocal.Add("O número da nota informado na chave da NF-e não confere com o número da nota fiscal.")
                        End If
                        'Utiliza a forma de emissão e o Cód. de Controle da chave inf. como parâmetro para recalcular a nova chave
                        tpEmis = NovaChave.Substring(34, 1)
                        CodControle = NovaChave.Substring(35, 8)
                    End If

                End If

                ' EstaSomenteValidando leaves out the closing line about generating a new key. Any
                ' pending item, including the control-number notice, still returns False.
                If ListaPendenciaLocal.Count > 0 Then

                    If Not EstaSomenteValidando Then
                        ListaPendenciaLocal.Add("Não é possível gerar uma nova chave para a NF-e, verifique estas informações para gerar o número novamente.")
                    End If

                    Return False

                Else

                    Dim TempChave As String = ""
                    Dim digitoVerificador As String = ""

                    'Gera uma nova chave somente se NovaChave estiver nula
                    If String.IsNullOrEmpty(NovaChave) Then

                        ' Fields are padded to fixed widths: 2 + 4 + 14 + 2 + 3 + 9 + 1 + 8 = 43
                        ' characters before the check digit.
                        TempChave = CodigoIBGEFornecedor.Substring(0, 2)
                        TempChave += DataEmissao
                        TempChave += CNPJEmpresaEscr.PadLeft(14, CChar("0"))
                        TempChave += Modelo.PadLeft(2, CChar("0"))
                        TempChave += Serie.PadLeft(3, CChar("0"))
                        TempChave += If(DesconsideraZeroEsq, CDbl(NumeroNF).ToString, NumeroNF.ToString).PadLeft(9, CChar("0"))
                        TempChave += tpEmis
                        ' CodControle comes from NumNf here. The default "0" never reaches this
                        ' line, because a zero NumNf stops generation.
                        TempChave += CodControle.PadLeft(8, CChar("0"))

                    Else
                        ' For an informed key only the check digit is recomputed, over its first
                        ' 43 characters. The other fields were already compared above.
                        TempChave = NovaChave.Substring(0, 43)

                    End If

                    digitoVerificador = GerarDigitoVerificador(TempChave)
                    TempChave += digitoVerificador

                    If Not String.IsNullOrEmpty(NovaChave) Then
                        ' GerarDigitoVerificador always returns 0 to 9, so comparing one character
                        ' of the key is enough.
                        If NovaChave.Substring(43, 1) <> digitoVerificador Then
                            ListaPendenciaLocal.Add("O digito verificador informado na Chave da NF-e não confere com o digito calculado. O digito deve ser igual a " & digitoVerificador)
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        ' NovaChave is ByRef. Only a generated key is written back; an informed
                        ' key is left as it was.
                        NovaChave = TempChave
                        Return True
                    End If

                End If

            Catch ex As Exception
                Throw
            Finally
                ' Runs on every exit, including exceptions. Messages are joined with line breaks
                ' only when the caller passed a non-Nothing MensagemPendencia; passing Nothing
                ' discards them. With no pending items the caller's text is left unchanged.
                If ListaPendenciaLocal.Count > 0 Then
                    If Not MensagemPendencia Is Nothing Then
                        MensagemPendencia = ""
                        For Each item As String In ListaPendenciaLocal
                            MensagemPendencia &= IIf(String.IsNullOrEmpty(MensagemPendencia), "", vbNewLine) & item
                        Next
                    End If
                End If
            End Try

        End Function

        ''' <summary>
        ''' Valida se o bloqueio de nota com data de emissão anterior ou posterior ao fechamento fiscal está desativado.
        ''' </summary>
        ''' <param name="Empresa"></param>
        ''' <param name="DataValidacao"></param>
        ''' <param name="NaoValidaPermissaoEmissao"></param>
        ''' <returns></returns>
        Public Function ValidaFechamentoNotaFiscal(ByVal usuarioLogado As String, ByVal Empresa As Integer, ByVal DataValidacao As Date, ByVal NaoValidaPermissaoEmissao As Boolean, ByVal TemPermFECHACXCT As Boolean, ByVal NaoValidarFechamento As Boolean) As ResultadoExecucao

            Dim ClasseFechamFiscal As New Comp.GerFechamFiscal
            Dim ValidadePermissao As New Comp.Seguranca.ValidadePermissao
            Dim GerPermissoes As New Comp.GerPermissoes

            Dim ResultadoExecucao As New ResultadoExecucao
            Dim Resultado As New ResultadoExecucao

            ' Starts as failure. Every early return below carries the message of the closing check
            ' that failed.
            ResultadoExecucao.Sucesso = False

            ' NaoValidarFechamento skips every closing and permission check.
            If NaoValidarFechamento Then
                ResultadoExecucao.Sucesso = True
                Return ResultadoExecucao
            End If

            'Verifica se o caixa encontra-se fechado.
            Resultado = ClasseFechamFiscal.FechouCaixaContabil(DataValidacao, 1, Empresa, DataValidacao, 0, 0, "", True)
            ' Fails when the first closing check did not pass and either the user lacks Emissao
            ' permission on CLFECHANFE or NaoValidaPermissaoEmissao is set. AndAlso runs the
            ' permission query only after a failed check. Or then evaluates both sides, so the
            ' query runs even when NaoValidaPermissaoEmissao is True.
            If Not Resultado.Sucesso AndAlso (Not GerPermissoes.UsuarioPossuiPermissao(usuarioLogado, Empresa, "", "CLFECHANFE", EnumPermissaoUAU.Emissao).TemPermissao Or NaoValidaPermissaoEmissao) Then
                ResultadoExecucao.AddMensagem(Resultado.Mensagem)
                Return ResultadoExecucao
            Else
                'Caso o usuário não tenha permissão de fechamento, valida se a nota encontra-se em um período fechado.
                If Not GerPermissoes.UsuarioPossuiPermissao(usuarioLogado, Empresa, "", "CLFECHANFE", EnumPermissaoUAU.Emissao).TemPermissao Then
                    Resultado = ClasseFechamFiscal.FechouCaixaContabil(DataValidacao, 0, Empresa, DataValidacao, 0, 0, "", True)
                    If Not Resultado.Sucesso Then
                        ResultadoExecucao.AddMensagem(Resultado.Mensagem)
                        Return ResultadoExecucao
                    End If
                End If
            End If
            ResultadoExecucao.Sucesso = True

            Return ResultadoExecucao

        End Function

        ''' <summary>
        ''' Valida se um período fiscal está fechado
        ''' </summary>
        Public Function ValidaFechamentoPorData(usuarioLogado As String, Empresa As Integer, DataEmissao As Date, DataEntrada As Date, NaoValidaPermissaoEmissao As Boolean, TemPermFECHACXCT As Boolean, NaoValidarFechamento As Boolean) As ResultadoExecucao

            Dim Resultado As New ResultadoExecucao
            Dim Configuracoes As New GerConfiguracoesUAU
            Dim TipoValidacaoFiscal As Byte

            Resultado.Sucesso = True

            ' The WDataProcLancFiscal setting, default 0, decides whether the emission date or the
            ' entry date is checked.
            TipoValidacaoFiscal = Configuracoes.ConsultarConfigGerais("ConfGeral", "WDataProcLancFiscal", 0)

            Select Case TipoValidacaoFiscal

                Case GerNotaFiscalEntrada.TipoDataValidadeFiscal.Emissao
                    Resultado = ValidaFechamentoNotaFiscal(usuarioLogado, Empresa, DataEmissao, NaoValidaPermissaoEmissao, TemPermFECHACXCT, NaoValidarFechamento)
                    Return Resultado

                Case GerNotaFiscalEntrada.TipoDataValidadeFiscal.Entrada
                    Resultado = ValidaFechamentoNotaFiscal(usuarioLogado, Empresa, DataEntrada, NaoValidaPermissaoEmissao, TemPermFECHACXCT, NaoValidarFechamento)
                    Return Resultado

                ' A setting that matches neither case returns Sucesso True without any check.
                Case Else
                    Return Resultado
            End Select

        End Function

        ''' <summary>
        ''' Consulta se a Chave informada é compatível com uma Nota Fiscal Eletrônica.
        ''' </summary>
        ''' <param name="Chave">Número da Chave</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function SeNFEstaValida(ByVal Chave As String) As String
            ' Returns the Mensagem of ValidarCodigo, not a flag.
            Return ValidarCodigo(Chave).Mensagem
        End Function

        ''' <summary>
        ''' Consulta se o CNPJ informado é válido.
        ''' </summary>
        ''' <param name="CNPJ">CNPJ válido</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function CNPJValido(ByVal CNPJ As String, ByVal TipoPessoa As Byte) As Boolean

            ' Declaracao de Classes
            Dim ClasseGerProspect As New GerProspect

            Return ClasseGerProspect.ValidaCPF_CNPJ(CNPJ, TipoPessoa)

        End Function

        ''' <summary>
        ''' Verifica se uma nota foi marcada como Nota Fiscal Eletrônica. 
        ''' </summary>
        ''' <param name="notaFiscalEtronica">Flag de Nota Fiscal Eletrônica - True ou Falso</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function SeNotaFiscalEletronica(ByVal notaFiscalEtronica As Boolean) As Boolean
            Return notaFiscalEtronica
        End Function

        ''' <summary>
        ''' Consulta se o CNAE foi informado
        ''' </summary>
        ''' <param name="cnae"></param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCNAE(ByVal cnae As String) As Boolean

            If String.IsNullOrEmpty(cnae) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Consulta se o Bairro foi informado.
        ''' </summary>
        ''' <param name="bairro">Código do bairro</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks>Não faz a consulta do Bairro no BD</remarks>
        Public Function FoiInformadoBairro(ByVal bairro As String) As Boolean

            If String.IsNullOrEmpty(bairro) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Consulta se o Logradouro foi informado
        ''' </summary>
        ''' <param name="logradouro">Código do logradouro</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks>Não faz a consulta do Logradouro no BD</remarks>
        Public Function FoiInformadoLogradouro(ByVal logradouro As String) As Boolean

            If String.IsNullOrEmpty(logradouro) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Consulta se a Hora foi informada.
        ''' </summary>
        ''' <param name="hora">Hora da Nota Fiscal</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoHora(ByVal hora As String) As Boolean

            If String.IsNullOrEmpty(hora) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Consulta se a Hora informada é válida.
        ''' </summary>
        ''' <param name="hora">Hora da Nota Fiscal</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks>Hora vazia ou sem preenchimento ("__:__") é considerada válida.</remarks>
        Public Function ValidarHora(ByVal hora As String) As Boolean
            ' Nothing, empty and the blank mask "__:__" return True. Anything else must parse with
            ' IsDate.
            Return Not (Len(hora) > 0 And hora <> "__:__") OrElse IsDate(hora)
        End Function

        ''' <summary>
        ''' Consulta se foi informado o servicoDES
        ''' </summary>
        ''' <param name="servicoDES">Servico DES</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoServicoDES(ByVal servicoDES As String) As Boolean

            ' Only text that IsNumeric accepts counts as informed; Nothing or empty returns False.
            If Not IsNumeric(servicoDES) Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Consulta se uma data é menor que outra.
        ''' </summary>
        ''' <param name="data1">Data que será comparada</param>
        ''' <param name="data2">Data de comparação </param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function ValidarDataMenor(ByVal data1 As Date, ByVal data2 As Date) As Boolean
            ' True when data1 is the same as or later than data2, that is, not earlier.
            Return (Date.Compare(data1, data2) >= 0)
        End Function

        ''' <summary>
        ''' Consulta se uma data é maior que outra.
        ''' </summary>
        ''' <param name="data1">Data que será comparada</param>
        ''' <param name="data2">Data de comparação </param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function ValidarDataMaior(ByVal data1 As Date, ByVal data2 As Date) As Boolean
            ' True when data1 is the same as or earlier than data2.
            Return (Date.Compare(data1, data2) <= 0)
        End Function

        ''' <summary>
        ''' Consulta se a descrição é maior que o tamanho maximo e menor que o tanho mínimo
        ''' </summary>
        ''' <param name="descricao">Descrição</param>
        ''' <param name="tamanhoMax">Tamanho máximo</param>
        ''' <param name="tamanhoMin">Tamanho mínimo</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValidarTamanhoMaxEMin(ByVal descricao As String, ByVal tamanhoMax As Integer, ByVal tamanhoMin As Integer) As Boolean
            ' Both limits are inclusive, and Len of Nothing is 0.
            Return Len(descricao) <= tamanhoMax And Len(descricao) >= tamanhoMin
        End Function

        ''' <summary>
        ''' Valida uma descrição pelo tamanho mínimo.
        ''' </summary>
        ''' <param name="descricao">Descrição que será verificada.</param>
        ''' <param name="tamanhoMin">Tamanho mínimo.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValidarTamanhoMin(ByVal descricao As String, ByVal tamanhoMin As Integer) As Boolean
            Return Len(descricao) >= tamanhoMin
        End Function

        ''' <summary>
        ''' Válida uma descrição pelo seu tamanho máximo.
        ''' </summary>
        ''' <param name="descricao">Descrição que será validada.</param>
        ''' <param name="tamanhoMax">Tamanho máximo.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValidarTamanhoMax(ByVal descricao As String, ByVal tamanhoMax As Integer) As Boolean
            Return Len(descricao) <= tamanhoMax
        End Function

        ''' <summary>
        ''' Verifica se valor foi informado.
        ''' </summary>
        ''' <param name="valor">Valor que será analisado</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoValorZero(ByVal valor As String) As Boolean
            ' Only the exact text "0" counts as not informed. "0,00", empty and Nothing all return
            ' True.
            Return valor <> "0"
        End Function

        ''' <summary>
        ''' Consulta se a Nota Fiscal é Municipal. 
        ''' </summary>
        ''' <param name="tipoNF">Tipo da Nota Fiscal</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks>Notas fiscais com tipo 1 são do tipo Municipal</remarks>
        Public Function NotaFiscalMunicipal(ByVal tipoNF As Integer) As Boolean
            Return (tipoNF = 1)
        End Function

        ''' <summary>
        ''' Verifica se a nota fiscal é entrega diferente. 
        ''' </summary>
        ''' <param name="entregadif">Flag de usuário - True ou Falso</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function SeEntregaDif(ByVal entregadif As Boolean) As Boolean
            Return entregadif
        End Function

        ''' <summary>
        ''' Verifica se a nota fiscal é retira diferente.
        ''' </summary>
        ''' <param name="retiradif">Flag de usuário - True ou Falso</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function SeRetiraDif(ByVal retiradif As Boolean) As Boolean
            Return retiradif
        End Function

        ''' <summary>
        ''' Verifica se foi informado o Regime de Tributação
        ''' </summary>
        ''' <param name="RegimeTributario">SRTRI</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoRegimeTributacao(ByVal RegimeTributario As String) As Boolean

            Dim bResult As Boolean

            bResult = Not String.IsNullOrEmpty(RegimeTributario)

            Return bResult

        End Function

        ''' <summary>
        ''' Verifica se o statusNFe está com um valor válido
        ''' </summary>
        ''' <param name="statusNFe"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValidarStatusNFe(ByVal statusNFe As Integer) As Boolean
            Dim blnRetorno As Boolean = False

            ' Only -1, 0 and 4 are accepted.
            If statusNFe = -1 OrElse statusNFe = 4 OrElse statusNFe = 0 Then
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se a Guia de ISS foi preenchida.
        ''' </summary>
        ''' <param name="guiaISS">Número da guia ISS.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoGuiaISS(ByVal guiaISS As String) As Boolean

            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(guiaISS) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        Public Function ValidarIndicadorDaExigibilidadeISS(ByVal NFSeAdicional As String, ByVal NfEletronica As Byte, tipoNota As Byte) As Boolean
            ' NfEletronica is converted to Boolean, so any nonzero value means electronic. This
            ' fails only for an electronic invoice of tipoNota 3 with NFSeAdicional empty.
            Return Not (SeNotaFiscalEletronica(NfEletronica) And String.IsNullOrEmpty(NFSeAdicional) And (tipoNota = 3))
        End Function

        Public Function ValidarNFReferenciada(ByVal NFReferenciada As Boolean, ByVal NfEletronica As Byte, tipoNota As Byte) As Boolean
            ' Fails only when an electronic invoice is referenced and tipoNota is not 1.
            Return Not (SeNotaFiscalEletronica(NfEletronica) And NFReferenciada And (tipoNota <> 1))
        End Function

        ''' <summary>
        ''' Verifica se o IPI foi preenchido.
        ''' </summary>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoIncidenciaTributaria(ByVal incidenciaTributaria As Integer) As Boolean
            ' 0 counts as informed; only negative values return False.
            Return incidenciaTributaria >= 0
        End Function

        ''' <summary>
        ''' Valida CEP de Notas Fiscais Substitutas
        ''' </summary>
        ''' <param name="NumeroCep">CEP da nota</param>
        ''' <returns></returns>
        Public Function SeSubstitutaValidarCep(ByVal NumeroCep As Integer) As Boolean
            ' All bounds are inclusive. A CEP outside the three ranges returns False.
            Return (NumeroCep >= 20000001 And NumeroCep <= 23799999) Or (NumeroCep >= 30000001 And NumeroCep <= 31999999) Or (NumeroCep >= 68900001 And NumeroCep <= 68911999)
        End Function

        ''' <summary>
        ''' Layout of the 50 digits: 0–6 municipality, 7 environment, 8 registration type, 9–22
        ''' registration, 23–35 number, 36–39 yyMM period, 49 check digit. Positions 40–48 are
        ''' covered only by the check digit. origemEntrada only picks the wording of the
        ''' municipality message: 2 names the bookkeeping company, any other value names the sender.
        ''' </summary>
        Public Function ValidarChaveNFSeNacional(ByVal chave As String, Optional origemEntrada As Byte = 2) As ResultadoExecucao
            Dim resultado As ResultadoExecucao = New ResultadoExecucao() With {.Sucesso = True}

            ' This guard makes every Substring below, and each single-digit conversion to Byte,
            ' work on a full 50-digit string.
            If String.IsNullOrEmpty(chave) OrElse chave.Length <> 50 OrElse Not NFUtilitarios.ESomenteNumeros(chave) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Chave da NFS-e nacional não é válida. Deve ter 50 digítos numéricos. A chave não será gravada.")
                Return resultado
            End If

            Dim municipio As String = chave.Substring(0, 7)
            Dim ambiente As Byte = chave.Substring(7, 1)
            Dim tipoInscricao As Byte = chave.Substring(8, 1)
            Dim inscricao As String = chave.Substring(9, 14)
            Dim numeroNFSe As String = chave.Substring(23, 13)
            Dim periodoEmissao As String = chave.Substring(36, 4)
            ' The last character is converted to Integer; the guard above already ensured every
            ' character is a digit.
            Dim digito As Integer = chave.Substring(chave.Length - 1, 1)

            If String.IsNullOrEmpty(municipio) OrElse municipio.Length <> 7 OrElse Not NFUtilitarios.ESomenteNumeros(municipio) Then
                resultado.AddMensagem($"Código do município (IBGE) {If(origemEntrada = 2, "da empresa de escrituração", "do remetente")} inválido.")
            End If

            ' Only 1 and 2 are accepted, both for the environment and for the registration type.
            If ambiente < 1 Or ambiente > 2 Then
                resultado.AddMensagem("Ambiente de emissão inválido.")
            End If

            If tipoInscricao < 1 Or tipoInscricao > 2 Then
                resultado.AddMensagem("Tipo de inscrição federal inválido.")
            End If

            If String.IsNullOrEmpty(inscricao) OrElse inscricao.Length <> 14 OrElse Not NFUtilitarios.ESomenteNumeros(inscricao) Then
                resultado.AddMensagem("Inscrição federal inválida.")
            End If

            ' The 13-digit field is parsed into Integer, so only numbers from 1 to 2147483647
            ' pass. Leading zeros are accepted.
            Dim numeroFormatado As Integer = Nothing
            If numeroNFSe.Length <> 13 OrElse
                Not Integer.TryParse(numeroNFSe, numeroFormatado) OrElse
                numeroFormatado <= 0 Then
                resultado.AddMensagem("Número da nota inválido.")
            End If

            Dim periodoFormatado As Date = Nothing
            ' The period must parse as yyMM with the invariant culture, so month 00 or 13 fails.
            If periodoEmissao.Length <> 4 OrElse
                Not Date.TryParseExact(periodoEmissao, "yyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, periodoFormatado) OrElse
                Date.Compare(periodoFormatado, Date.MinValue) <= 0 OrElse
                periodoFormatado.Year < 1900 Then
                resultado.AddMensagem("Período de emissão inválido.")
            End If

            ' The check digit is compared only once the structure is valid. The closing message
            ' comes after the field messages.
            If resultado.QuantidadeMensagens > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não é possível gravar a chave para a NFS-e nacional. Verifique estas informações para gravar o número novamente.")
                Return resultado
            End If

            ' The digit is computed over the first 49 characters and compared with the 50th.
            Dim chaveVerificada As String = chave.Substring(0, chave.Length - 1)
            Dim digitoVerificador As Integer = GerarDigitoVerificadorNFSeNacional(chaveVerificada)
            resultado.Sucesso = digito = digitoVerificador
            If Not resultado.Sucesso Then
                resultado.AddMensagem($"O digíto verificador informado na Chave da NFS-e nacional não corresponde ao digíto calculado. O digíto deve ser igual a {digitoVerificador}.")
            End If

            Return resultado
        End Function

#End Region

        ''' <summary>
        ''' Verifica se foi informado o destinatário.
        ''' </summary>
        ''' <param name="destinatario">Código do devinatário.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoDestinatario(ByVal destinatario As String) As Boolean

            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(destinatario) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se estrangeiro é True.
        ''' </summary>
        ''' <param name="estrangeiro">flag de estrangeiro - True ou False.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function SeEstrangeiro(ByVal estrangeiro As Boolean) As Boolean
            Return estrangeiro
        End Function

        ''' <summary>
        ''' Verifica se o endereço do destinatário foi informado.
        ''' </summary>
        ''' <param name="codigoBairro">Código do bairro.</param>
        ''' <param name="codigoLogradouro">Código do logradouro.</param>
        ''' <param name="seEstrangeiro">Flag de estrangeiro.</param>
        ''' <param name="cep">CEP do endereço.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ExisteEnderecoDestinatario(ByVal codigoBairro As String, ByVal codigoLogradouro As String, ByVal seEstrangeiro As Byte, ByVal cep As String) As Boolean
            ' When both codigoBairro and codigoLogradouro are filled the result is always True.
            ' Otherwise it depends on seEstrangeiro and cep.
            Return Not ((String.IsNullOrEmpty(codigoBairro) OrElse String.IsNullOrEmpty(codigoLogradouro)) And (Not seEstrangeiro OrElse String.IsNullOrEmpty(cep)))
        End Function

        ''' <summary>
        ''' Verifica se foi informado a Praça de Pagamento do Destinatrário.
        ''' </summary>
        ''' <param name="pracaPagamentoDestinatario">Praça de Pagamento do Destinatário.</param>
        ''' <returns>True ou False.</returns>
        ''' <remarks>Método sem envolvimento do banco de dados.</remarks>
        Public Function FoiInformadoPracaPagamentoDestinatario(ByVal pracaPagamentoDestinatario As String) As Boolean
            Return Not String.IsNullOrEmpty(pracaPagamentoDestinatario)
        End Function

        Public Function FoiInformadoPracaPagamentoDestinatario(ByVal codigoPracaPagamentoDestinatario As Double) As Boolean
            ' A code of 0 means not informed.
            Return Not codigoPracaPagamentoDestinatario = 0
        End Function

        ''' <summary>
        ''' Verifica se o Meio de Pagamento foi informado.
        ''' </summary>
        ''' <param name="meioPagamento">Meio de Pagamento.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Método sem envolvimento do banco de dados.</remarks>
        Public Function FoiInformadoMeioPagamento(ByVal meioPagamento As String) As Boolean
            Return Not String.IsNullOrEmpty(meioPagamento)
        End Function

        ''' <summary>
        ''' Consulta se a descrição do meio de pagamento foi preenchida.
        ''' </summary>
        ''' <param name="descMeioPagamento">Descrição do meio de pagamento</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não consulta no BD.</remarks>
        Public Function FoiInformadoDescricaoMeioPagamento(ByVal descMeioPagamento As String) As Boolean
            Return Not String.IsNullOrEmpty(descMeioPagamento)
        End Function

        ''' <summary>
        ''' Verifica se o remetente foi informado.
        ''' </summary>
        ''' <param name="Remetente">Código do remetente.</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não faz a consulta no BD. Somente é verificado se o remetente foi informado ou não.</remarks>
        Public Function FoiInformadoRemetente(ByVal Remetente As String) As Boolean

            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(Remetente) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        ''' <summary>
        ''' Verifica se foi informado o CNPJ no endereço do remetente.
        ''' </summary>
        ''' <param name="CNPJRemetente">CNPJ do remetente</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCNPJ(ByVal CNPJRemetente As String) As Boolean

            Dim blnRetorno As Boolean

            If String.IsNullOrEmpty(CNPJRemetente) Then
                blnRetorno = False
            Else
                blnRetorno = True
            End If

            Return blnRetorno
        End Function

        Public Function ExisteEnderecoRemetente(ByVal CodigoBairro As String, ByVal CodigoLogradouro As String, ByVal NFEletronica As Boolean, ByVal CodigoIBGE As String) As Boolean

            Dim bResult As Boolean

            ' Bairro and logradouro are always required; the IBGE code is required only when
            ' NFEletronica is True.
            If Not String.IsNullOrEmpty(CodigoBairro) AndAlso _
               Not String.IsNullOrEmpty(CodigoLogradouro) AndAlso _
               Not (NFEletronica And String.IsNullOrEmpty(CodigoIBGE)) Then
                bResult = True
            Else
                bResult = False
            End If

            Return bResult

        End Function
        Public Function ExisteEnderecoRemetente(ByVal CodigoBairro As String, ByVal CodigoLogradouro As String, ByVal NFEletronica As Boolean, ByVal CodigoIBGE As String, ByVal CodigoCidade As String) As Boolean

            Dim bResult As Boolean

            ' Same rule as the overload above, plus a city code that is always required.
            If Not String.IsNullOrEmpty(CodigoBairro) AndAlso _
               Not String.IsNullOrEmpty(CodigoLogradouro) AndAlso _
               Not (NFEletronica And String.IsNullOrEmpty(CodigoIBGE)) AndAlso
               Not String.IsNullOrEmpty(CodigoCidade) Then
                bResult = True
            Else
                bResult = False
            End If

            Return bResult

        End Function

        ''' <summary>
        ''' Verifica se o Estado foi informado.
        ''' </summary>
        ''' <param name="UF">Código do Estado</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoUF(ByVal UF As String) As Boolean
            Dim bResult As Boolean

            bResult = Not String.IsNullOrEmpty(UF)

            Return bResult
        End Function

        ''' <summary>
        ''' Verifica se o Codigo do Estado é maior que dois digitos
        ''' </summary>
        ''' <param name="UF">Codigo do Estado</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function UFMaiorQueDoisCaracteres(ByVal UF As String) As Boolean

            Dim bResult As Boolean

            ' True only for more than two characters; Nothing or empty returns False.
            If Not String.IsNullOrEmpty(UF) AndAlso Len(UF) > 2 Then
                bResult = True
            Else
                bResult = False
            End If

            Return bResult

        End Function

        ''' <summary>
        ''' Verifica se o Codigo IBGE foi informado
        ''' </summary>
        ''' <param name="CodigoIBGE">Codigo IBGE</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoIBGEParaNotaEletronica(ByVal CodigoIBGE As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoIBGE)
        End Function

        ''' <summary>
        ''' Método para verificar se a natureza da operação foi informada
        ''' </summary>
        ''' <param name="NaturezaOperacao">Natureza da Operação</param>
        ''' <param name="NFePropria">Informa se a nota é propria</param>
        ''' <returns>Retorna True ou False dependendo se a natureza da operação foi informada ou não.</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoNaturezaOperacao(ByVal NaturezaOperacao As String, ByVal NFePropria As Boolean) As Boolean

            ' The nature of operation is required only for NFePropria.
            Return Not (String.IsNullOrEmpty(NaturezaOperacao) And NFePropria)

        End Function

        Public Function FoiInformadoNaturezaOperacao(ByVal naturezaOperacao As String) As Boolean

            Return Not (String.IsNullOrEmpty(naturezaOperacao))

        End Function

        ''' <summary>
        ''' Verifica se um Item da Nota Fiscal foi informado.
        ''' </summary>
        ''' <param name="ItemNotaFiscal">Código de um Item da Nota Fiscal</param>
        ''' <returns>True ou Falso</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoItemDaNota(ByVal ItemNotaFiscal As String) As Boolean
            Return Not String.IsNullOrEmpty(ItemNotaFiscal)
        End Function

        ''' <summary>
        ''' Verifica se a Quantidade Foi informada para o Item da Nota Fiscal ou Maior que Zero
        ''' </summary>
        ''' <param name="Quantidade">Quantidade de um Item da Nota Fiscal</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function QuantidadeMenorOuIgualZero(ByVal Quantidade As Double) As Boolean
            ' True means the quantity is above zero; zero and negatives return False. The two
            ' methods below follow the same rule for values.
            Return Not Quantidade <= 0
        End Function

        ''' <summary>
        ''' Verifica se o Valor Unitário de um Item da Nota Fiscal é Maior que Zero
        ''' </summary>
        ''' <param name="Valor">Valor Unitário de um Item da Nota Fiscal</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorUnitarioMenorOuIgualZero(ByVal Valor As Double) As Boolean
            Return Not Valor <= 0
        End Function

        ''' <summary>
        ''' Verifica se o Valor Total de um Item da Nota Fiscal é Maior que Zero
        ''' </summary>
        ''' <param name="Valor">Valor Total de um Item da Nota Fiscal</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorTotalMenorOuIgualZero(ByVal Valor As Double) As Boolean
            Return Not Valor <= 0
        End Function

        ''' <summary>
        ''' Verifica se o Valor Total de um Item da Nota Fiscal é Negativo
        ''' </summary>
        ''' <param name="Valor">Valor Total de um Item da Nota Fiscal</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorNegativo(ByVal Valor As Double) As Boolean
            ' True for zero and positive values; only negatives return False.
            Return Not Valor < 0
        End Function

        Public Function FoiInformadoValorOuPercentualBase(ByVal ValorPercentual As Double) As Boolean
            ' The Double is turned into text, which is never empty, so 0 returns True and only a
            ' negative value returns False.
            Return Not (String.IsNullOrEmpty(ValorPercentual) Or ValorPercentual < 0)
        End Function

        ''' <summary>
        ''' Verifica se a Situação Tributária foi informada
        ''' </summary>
        ''' <param name="SituacaoTributaria">Situação Tributária</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoSituacaoTributaria(ByVal SituacaoTributaria As String) As Boolean
            Return Not String.IsNullOrEmpty(SituacaoTributaria)
        End Function

        ''' <summary>
        ''' Verifica se o Creditar IPI foi informado
        ''' </summary>
        ''' <param name="CreditarIpi">Creditar IPI</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é realiza validação de BD</remarks>
        Public Function FoiInformadoCreditarIPI(ByVal CreditarIpi As Boolean) As Boolean
            Return Not String.IsNullOrEmpty(CreditarIpi)
        End Function

        ''' <summary>
        ''' Verifica se o Debitar IPI foi informado.
        ''' </summary>
        ''' <param name="DebitaIpi">Debitar IPI</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não é realiza validação de BD</remarks>
        Public Function FoiInformadoDebitaIpi(ByVal DebitaIpi As Boolean) As Boolean
            Return Not String.IsNullOrEmpty(DebitaIpi)
        End Function

        ''' <summary>
        ''' Verifica se o Valor Isentas Outras é Negativo
        ''' </summary>
        ''' <param name="Valor">Valor Isentas Outras</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoValorIsentoOutras(ByVal Valor As Double) As Boolean
            ' As above: zero passes and only a negative value returns False.
            Return Not (String.IsNullOrEmpty(Valor) Or Valor < 0)
        End Function

        ''' <summary>
        ''' Verifica se o CFOP foi informado
        ''' </summary>
        ''' <param name="CFOP">Código Fiscal de Operações e Prestações (CFOP)</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCFOP(ByVal CFOP As String) As Boolean
            Return Not String.IsNullOrEmpty(CFOP)
        End Function

        ''' <summary>
        ''' Verifica se a NCM foi informada.
        ''' </summary>
        ''' <param name="NCM">Nomenclatura Comum do Mercosul</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoNCM(ByVal NCM As String) As Boolean
            Return Not String.IsNullOrEmpty(NCM)
        End Function

        ''' <summary>
        ''' Verifica se o Código de Serviços foi informado.
        ''' </summary>
        ''' <param name="CodigoServico">Código de Serviços</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCodigoServico(ByVal CodigoServico As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoServico)
        End Function

        ''' <summary>
        ''' Verifica se o Código SRF foi informado.
        ''' </summary>
        ''' <param name="CodigoSRF">Código SRF</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCodigoSRF(ByVal CodigoSRF As String) As Boolean
            Return Not String.IsNullOrEmpty(CodigoSRF)
        End Function

        ''' <summary>
        ''' Verifica se o Tipo do Item foi informado.
        ''' </summary>
        ''' <param name="TipoDoItem">Tipo do Item</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não realiza consulta de BD.</remarks>
        Public Function FoiInformadoTipoItem(ByVal TipoDoItem As String) As Boolean
            Return Not String.IsNullOrEmpty(TipoDoItem)
        End Function

        ''' <summary>
        ''' Verifica se o Valor da Base é Maior que o Valor Total.
        ''' </summary>
        ''' <param name="ValorBase">Valor da Base</param>
        ''' <param name="ValorTotal">Valor Total</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorBaseMaiorQueValorTotal(ByVal ValorBase As Double, ByVal ValorTotal As Double) As Boolean
            Return ValorBase > ValorTotal
        End Function

        Public Function FoiInformadoBaseEAliquota(ByVal ValorBase As Double, ByVal Aliquota As Double) As Boolean
            ' Fails only when a positive base comes with a zero rate. A zero base passes with any
            ' rate.
            Return Not (ValorBase > 0 And Aliquota = 0)
        End Function

        Public Function FoiInformadoClassificacaoTributariaRegular(ByVal numCTCBS As Integer, ByVal numCTCBSRegular As Integer) As ResultadoExecucao
            Dim classeGerReformaTributaria As New GerReformaTributaria
            Dim classeClassificacaoTributaria As New Repositorio.ClassificacaoTributaria
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            ' Both codes at zero means no classification, and that passes.
            If numCTCBS = 0 And numCTCBSRegular = 0 Then
                Return resultado
            ElseIf numCTCBS = 0 Then
                resultado.Mensagem = "A Classificação tributária não esta preenchida."
                resultado.Sucesso = False
                resultado.CampoValidado = "ClassTrib"
                Return resultado
            Else
                classeClassificacaoTributaria = classeGerReformaTributaria.ConsultarClassificacaoTributariaPorChave(numCTCBS)
                If classeClassificacaoTributaria.RowCount = 0 Then
                    resultado.Mensagem = "Dados da Classificação tributária não encontrados."
                    resultado.Sucesso = False
                    resultado.CampoValidado = "ClassTrib"
                    Return resultado
                ElseIf Not classeClassificacaoTributaria.TributacaoRegular_ct And numCTCBSRegular <> 0 Then
                    resultado.Mensagem = "A Classificação tributária [" & classeClassificacaoTributaria.Codigo_ct & "] não esta configurada como tributação regular."
                    resultado.Sucesso = False
                    resultado.CampoValidado = "ClasTrib"
                    Return resultado
                ElseIf classeClassificacaoTributaria.TributacaoRegular_ct AndAlso numCTCBSRegular = 0 Then
                    resultado.Mensagem = "A Classificação tributária [" & classeClassificacaoTributaria.Codigo_ct & "] esta configurada como tributação regular e não foi informado a classificação regular."
                    resultado.CampoValidado = "ClasTribReg"
                    resultado.Sucesso = False
                    Return resultado
                Else
                    Return resultado
                End If
            End If

        End Function

        ''' <summary>
        ''' Verifica se o Valor do ICMS é Negativo ou Maior Permitido no Banco de Dados.
        ''' </summary>
        ''' <param name="Valor">Valor do ICMS</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorNegativoOuMaiorPermitido(ByVal Valor As Double) As Boolean
            ' True from 0 to valorMaxBD, both inclusive.
            Return Not (Valor < 0 Or Valor > valorMaxBD)
        End Function

        ''' <summary>
        ''' Verifica se o Valor do ICMS é Negativo, Zerado ou Maior Permitido no Banco de Dados.
        ''' </summary>
        ''' <param name="Valor">Valor do ICMS</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function ValorNegativoZeradoOuMaiorPermitido(ByVal Valor As Double) As Boolean
            ' Same upper limit, but 0 is rejected as well.
            Return Not (Valor <= 0 Or Valor > valorMaxBD)
        End Function

        ''' <summary>
        ''' Verifica se o Valor Total do ICMS ou ISS é Maior que Zero e o Valor da Dedução é Menor
        ''' </summary>
        ''' <param name="ValorImposto">Valor Total do ICMS ou ISS</param>
        ''' <param name="ValorDeducao">Valor da Dedução</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoValorImpostoComDeducao(ByVal ValorImposto As Double, ByVal ValorDeducao As Double) As Boolean
            ' True flags a problem: a deduction above zero while the tax value is zero or
            ' negative.
            Return (ValorImposto <= 0 And ValorDeducao > 0)
        End Function

        ''' <summary>
        ''' Verifica se a Origem do Produto foi informada
        ''' </summary>
        ''' <param name="OrigemProduto">Origem do Produto</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoOrigemProduto(ByVal OrigemProduto As Byte) As Boolean
            Return Not String.IsNullOrEmpty(OrigemProduto)
        End Function

        ''' <summary>
        ''' Verifica se o CSOSN não está vazio
        ''' </summary>
        ''' <param name="NumCSOSN"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoNumCSOSN(ByVal NumCSOSN As Integer) As Boolean
            Return Not String.IsNullOrEmpty(NumCSOSN)
        End Function

        ''' <summary>
        ''' Verifica se o CSOSN não está vazio
        ''' </summary>
        ''' <param name="CSOSN"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoCSOSN(ByVal CSOSN As String) As Boolean
            Return Not String.IsNullOrEmpty(CSOSN)
        End Function

        ''' <summary>
        ''' Verifica se a Porcentagem da Crédito do Simples Nacional foi informada.
        ''' </summary>
        ''' <param name="Valor">Valor da Porcentagem de Crédito do Simples Nacional</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoPorcentagemCreditoSimplesNacional(ByVal Valor As Double) As Boolean
            ' Zero and negative percentages return False.
            Return Not (String.IsNullOrEmpty(Valor) Or Valor <= 0)
        End Function

        ''' <summary>
        ''' Verifica se a Porcentagem da Crédito do Simples Nacional foi informada.
        ''' </summary>
        ''' <param name="Valor">Valor da Porcentagem de Crédito do Simples Nacional</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoValorCreditoSimplesNacional(ByVal Valor As Double) As Boolean
            ' Only a negative value returns False; zero passes.
            Return Not (String.IsNullOrEmpty(Valor) Or Valor < 0)
        End Function

        ''' <summary>
        ''' Verifica se a Descrição do ICMS foi informada.
        ''' </summary>
        ''' <param name="DescricaoIcms">Descrição do ICMS</param>
        ''' <returns>True ou False</returns>
        ''' <remarks>Não consulta dados do BD. Teste realizado somente com o valor passado no parâmetro.</remarks>
        Public Function FoiInformadoDescricaoIcms(ByVal DescricaoIcms As String) As Boolean
            Return Not String.IsNullOrEmpty(DescricaoIcms)
        End Function

        ''' <summary>
        ''' Verifica se o CSOSN foi informado.
        ''' </summary>
        ''' <param name="DescricaoCSOSN">Descrição do CSOSN</param>
        ''' <returns>True ou False</returns>
        ''' <remarks></remarks>
        Public Function FoiInformadoDescricaoCSOSN(ByVal DescricaoCSOSN As String) As Boolean
            Return Not String.IsNullOrEmpty(DescricaoCSOSN)
        End Function

        'Validações referentes a Notas Fiscais Municipais de Entrada
        Public Function SeNotaFiscalMunicipalDeEntrada(ByVal especie As String, tipo As Byte, enumTipoNF As TipoNotaFiscais) As Boolean
            Try
                ' Municipal entry invoice means species "NF", tipo 1 and an entry-type invoice,
                ' all three together.
                Return (especie = "NF") AndAlso (tipo = 1) AndAlso (enumTipoNF = TipoNotaFiscais.Entrada)
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Indica se a venda esta pendente
        Public Function SeVendaPendente(ByVal empresa As Integer, ByVal obraVenda As String, ByVal numVenda As Integer) As Boolean
            Try

                Dim classeGerVenda As New GerVenda
                Dim vendaPendente As New GerVenda.VendaPendente
                Dim dtoParams As DTOParmsVendaHistPendente

                dtoParams = New DTOParmsVendaHistPendente
                dtoParams.Empresa = empresa
                dtoParams.Obra = obraVenda
                dtoParams.NumeroVenda = numVenda
                ' EnTipoValidacao.Contrato checks only the sale; SeVendaOuParcelaPendente uses
                ' Tudo to include installments.
                dtoParams.TipoValidacao = EnTipoValidacao.Contrato

                Return classeGerVenda.VendaHistPendente(dtoParams).Pendente

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se a venda está pendente ou possui alguma parcela pendente.
        ''' </summary>
        ''' <param name="empresa">Empresa da venda.</param>
        ''' <param name="numVenda">Numero da venda.</param>
        ''' <param name="obraVenda">Obra da venda.</param>
        ''' <returns>True ou False.</returns>
        ''' <remarks>Efetua verificação com suporte da classe GerVenda.</remarks>
        Public Function SeVendaOuParcelaPendente(ByVal empresa As Integer, ByVal obraVenda As String, ByVal numVenda As Integer) As Boolean
            Dim classeGerVenda As New GerVenda
            Dim dtoParams As DTOParmsVendaHistPendente
            Dim vendaPendente As New GerVenda.VendaPendente()

            Try
                dtoParams = New DTOParmsVendaHistPendente()
                dtoParams.Empresa = empresa
                dtoParams.Obra = obraVenda
                dtoParams.NumeroVenda = numVenda
                dtoParams.TipoValidacao = EnTipoValidacao.Tudo

                vendaPendente = classeGerVenda.VendaHistPendente(dtoParams)
                ' The checks stop at the first True, so the distrato queries run only when the
                ' sale itself is not pending.
                If vendaPendente.Pendente Then Return True

                ' A simulated distrato recordset with at least one row counts as pending.
                If Not classeGerVenda.VendaPossuiSimulacaoDeDistrato(empresa, obraVenda, numVenda).DefaultView.EOF Then Return True

                If classeGerVenda.VendaPossuiDistrato(empresa, obraVenda, numVenda) Then Return True

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se deve ou não gerar nota fiscal ao gerar boleto.
        ''' </summary>
        Public Function SeGerarNotaFiscalAoGerarBoleto(ByVal opcaoMarcada As Byte, tipoVenda As Byte, chaveBoleto As String) As Boolean
            Try
                ' And evaluates every operand. A chaveBoleto of Nothing compares equal to "" in
                ' Visual Basic, so Nothing also returns False.
                Return (opcaoMarcada = 1) And (tipoVenda = 0) And (chaveBoleto <> "")
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se deve ou não gerar nota fiscal ao gerar boleto.
        ''' </summary>
        Public Function SeGerarNotaFiscalAoGerarBoleto(ByVal opcaoMarcada As Byte, tipoVenda As Byte) As Boolean
            Try
                Return (opcaoMarcada = 1) And (tipoVenda = 0)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the key that ValidarChaveNFSeNacional checks: municipio, ambiente, tipoInscricao,
        ''' 14-digit inscricao, 13-digit number, yyMM period, numeroAleatorioNFSeNacional, then the
        ''' check digit. municipio and numeroAleatorioNFSeNacional are inserted as given. The result
        ''' has 50 characters only when they carry 7 and 9 characters.
        ''' </summary>
        Public Function GerarChaveNFSeNacional(ByVal municipio As String, ByVal ambienteEmissao As Byte, ByVal tipoInscricao As Byte, ByVal inscricao As String, ByVal numeroNFSe As Integer, ByVal periodoEmissao As Date, ByVal numeroAleatorioNFSeNacional As String) As String
            ' Only 0 maps to 1; every other value, not just 1, maps to 2. The next line follows
            ' the same rule.
            Dim ambiente As Byte = If(ambienteEmissao = 0, 1, 2)
            Dim tipoUsuario As Byte = If(tipoInscricao = 0, 1, 2)
            ' PadLeft never truncates. An inscricao with more than 14 digits makes the key longer
            ' and shifts every later field.
            Dim numeroInscricao As String = NFUtilitarios.SomenteNumeros(inscricao).PadLeft(14, CChar("0"))
            Dim notaFiscal As String = numeroNFSe.ToString().PadLeft(13, CChar("0"))
            ' A period at Date.MinValue or before 1900 is written as "0000".
            ' ValidarChaveNFSeNacional rejects that period because month 00 does not parse.
            Dim emissao As String = If(Date.Compare(periodoEmissao, Date.MinValue) <= 0 OrElse periodoEmissao.Year < 1900, "0000", periodoEmissao.ToString("yyMM"))
            Dim chaveSemDigito As String = $"{municipio}{ambiente}{tipoUsuario}{numeroInscricao}{notaFiscal}{emissao}{numeroAleatorioNFSeNacional}"
            Dim digito As Integer = GerarDigitoVerificadorNFSeNacional(chaveSemDigito)
            Return $"{chaveSemDigito}{digito}"
        End Function

        ''' <summary>
        ''' Looks the code up in the database; the Byte overload below only compares a tax type the
        ''' caller already knows. Overload choice follows the declared type of the argument, so
        ''' passing an Integer runs this lookup.
        ''' </summary>
        Public Function SeCodigoImpostoCSRF(ByVal numImposto As Integer) As Boolean
            Dim repositorioCodigoImposto As New Repositorio.CodigoImposto
            Dim classeCodigoServico As New GerCodigoServicos
            Dim retSeCodigoImpostoCSRF As Boolean = False

            Try
                'Buscar o tipo do imposto do código do imposto
                repositorioCodigoImposto = classeCodigoServico.BuscarCodigoImposto(numImposto)
                If repositorioCodigoImposto.RowCount > 0 Then
                    ' A code counts as CSRF only when a record exists with Num_Cimp above zero and
                    ' TipoImposto_imp equal to CSRF. No record gives False.
                    If repositorioCodigoImposto.Num_Cimp > 0 AndAlso repositorioCodigoImposto.DefaultView.Fields("TipoImposto_imp").Value = EnumeradorTipoImposto.ENUM_TIPOIMPOSTO.CSRF Then
                        retSeCodigoImpostoCSRF = True
                    End If
                End If

                Return retSeCodigoImpostoCSRF
            Catch
                Throw
            End Try
        End Function

        Public Function SeCodigoImpostoCSRF(ByVal tipoImposto As Byte) As Boolean
            Dim repositorioCodigoImposto As New Repositorio.CodigoImposto
            Dim classeCodigoServico As New GerCodigoServicos
            Dim retSeCodigoImpostoCSRF As Boolean = False

            Try
                If tipoImposto = EnumeradorTipoImposto.ENUM_TIPOIMPOSTO.CSRF Then
                    retSeCodigoImpostoCSRF = True
                End If


                Return retSeCodigoImpostoCSRF
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' When a flag is set, the other two codes must match the flagged one: all three are CSRF
        ''' or none are. The other two are checked even when their own flags are off. Example: with
        ''' only blnValidarPIS set, PIS not CSRF and CSLL CSRF, the error message is returned.
        ''' Returns "" when the codes agree.
        ''' </summary>
        Public Function ValidarCodigoCSRF(ByVal numImpostoPIS As Integer, ByVal numImpostoCOFINS As Integer, ByVal numImpostoCSLL As Integer, ByVal blnValidarPIS As Boolean, ByVal blnValidarCOFINS As Boolean, ByVal blnValidarCSLL As Boolean) As String
            Dim classeValidacoesNotaFiscal As New ValidacoesNotaFiscal
            Dim mensagemErro As String = "Quando um dos códigos p/ SRF é do tipo 11 - CSRF, os demais códigos p/ SRF: PIS, COFINS e Contribuição social devem ser o mesmo tipo 11 - CSRF, quando informados no cadastro de código de serviço."

            Try
                If blnValidarPIS Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoPIS) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCOFINS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCSLL) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCOFINS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCSLL) Then Return mensagemErro
                    End If
                End If

                If blnValidarCOFINS Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCOFINS) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoPIS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCSLL) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoPIS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCSLL) Then Return mensagemErro
                    End If
                End If

                If blnValidarCSLL Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCSLL) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoPIS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCOFINS) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoPIS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(numImpostoCOFINS) Then Return mensagemErro
                    End If
                End If

                Return ""

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same rule as the overload above, applied to tax types instead of code numbers. Byte
        ''' arguments select the Byte overload of SeCodigoImpostoCSRF, which reads nothing from the
        ''' database.
        ''' </summary>
        Public Function ValidarCodigoCSRF(ByVal blnValidarPIS As Boolean, ByVal blnValidarCOFINS As Boolean, ByVal blnValidarCSLL As Boolean, ByVal tipoImpostoPIS As Byte, ByVal tipoImpostoCOFINS As Byte, ByVal tipoImpostoCSLL As Byte) As String
            Dim classeValidacoesNotaFiscal As New ValidacoesNotaFiscal
            Dim mensagemErro As String = "Quando um dos códigos p/ SRF é do tipo 11 - CSRF, os demais códigos p/ SRF: PIS, COFINS e Contribuição social devem ser o mesmo tipo 11 - CSRF, quando informados no cadastro de código de serviço."

            Try
                If blnValidarPIS Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoPIS) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCOFINS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCSLL) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCOFINS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCSLL) Then Return mensagemErro
                    End If
                End If

                If blnValidarCOFINS Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCOFINS) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoPIS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCSLL) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoPIS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCSLL) Then Return mensagemErro
                    End If
                End If

                If blnValidarCSLL Then
                    If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCSLL) Then
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoPIS) Then Return mensagemErro
                        If Not classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCOFINS) Then Return mensagemErro
                    Else
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoPIS) Then Return mensagemErro
                        If classeValidacoesNotaFiscal.SeCodigoImpostoCSRF(tipoImpostoCOFINS) Then Return mensagemErro
                    End If
                End If

                Return ""

            Catch
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Realiza o calculo para o digito verificador através de algoritimo padrão considerando o campo "chave".
        ''' </summary>
        ''' <param name="chave">String contendo a Chave da Nota.</param>
        ''' <returns>Retorna o digito verificador.</returns>
        ''' <remarks></remarks>
        Public Function GerarDigitoVerificador(ByVal chave As String) As Integer
            ' Mod-11 check digit for the 44-character NF-e key. Each character adds (character
            ' code − 48) times its weight, so a digit counts as its own value. Weights start at 4
            ' on the left and fall to 2, then restart at 9. On a 43-character body the last
            ' character gets weight 2, which is the same as weights 2 to 9 repeated from the
            ' right.
            Dim mult As Integer = 4
            Dim somam As Integer = 0
            Dim digito As Integer = 0

            For i As Integer = 0 To chave.Length - 1
                somam += (Asc(chave.Chars(i)) - 48) * mult
                mult -= 1
                ' Weight 1 is never used. After 2 the cycle restarts at 9, giving
                ' 4,3,2,9,8,7,6,5,4,3,2,9…
                If mult = 1 Then
                    mult = 9
                End If
            Next
            digito = somam Mod 11

            ' Remainders 0 and 1 both give digit 0, so the result is always a single digit from 0
            ' to 9. Example for "12": 1×4 + 2×3 = 10, 10 Mod 11 = 10, digit 11 − 10 = 1.
            If digito = 0 OrElse digito = 1 Then
                Return 0
            Else
                Return 11 - digito
            End If
        End Function

        ''' <summary>
        ''' Mod-11 check digit for the national NFS-e key. It reads from the rightmost character
        ''' with weights 2 to 9 and restarts at 2 after every eight digits. Nothing or empty returns
        ''' 0, and a character that is not a digit makes Integer.Parse throw.
        ''' </summary>
        Public Function GerarDigitoVerificadorNFSeNacional(ByVal chave As String) As Integer
            If String.IsNullOrEmpty(chave) Then
                Return 0
            End If

            Dim multiplicadores() As Integer = {2, 3, 4, 5, 6, 7, 8, 9}
            Dim indice As Integer = chave.Length - 1
            Dim somaProdutos As Integer = 0

            While indice >= 0
                Dim contador As Integer = 0
                ' The inner loop takes at most eight digits per pass, so contador stays within the
                ' weights table. The outer loop starts the next group at weight 2 again.
                While indice >= 0 AndAlso contador <= 7
                    Dim numero As Integer = Integer.Parse(chave(indice))
                    somaProdutos += (numero * multiplicadores(contador))
                    indice -= 1
                    contador += 1
                End While
            End While

            ' Remainders 0 and 1 give 11 and 10, which both become 0. Example for "12": 2×2 + 1×3
            ' = 7, and 11 − 7 = 4.
            Dim campoDV As Integer = 11 - (somaProdutos Mod 11)
            Return If(campoDV > 9, 0, campoDV)
        End Function
    End Class
End Namespace
