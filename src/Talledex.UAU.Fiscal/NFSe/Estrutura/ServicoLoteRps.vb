' Assembles a Talledex.LoteRPS for sending a lot, using the recordset from
' GerNotaFiscal.ConsultarNotaFiscalPorLoteRPS. Header data comes from the first row, then
' NotaFiscal builds one RPS per row. While walking the rows, the code adds up service totals and
' deductions, counts the RPS and tracks the earliest and latest emission dates. Each aggregate is
' marked Specified only if it ends up meaningful. The PIS/COFINS flag given to the constructor is
' passed unchanged to each NotaFiscal, and LoteRps just returns the finished object.
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports System
Imports System.Runtime.InteropServices

Namespace NFSe.Estrutura
    <ComVisible(False)> _
    Public Class ServicoLoteRps

        Private LoteRpsValue As Talledex.LoteRPS
        ''' <summary>
        ''' Forwarded as the third NotaFiscal argument for every row in the lot.
        ''' </summary>
        Private CarregarPISCOFINSMesmoSemRetencaoValue As Boolean
        Private RecordsetLote As UAUADODB.Recordset
        Private Gerenciadora As GerNotaFiscal
        Sub New(ByVal num_nflt As Integer, Optional ByVal CarregarPISCOFINSMesmoSemRetencao As Boolean = False)
            Gerenciadora = New GerNotaFiscal
            LoteRpsValue = New Talledex.LoteRPS()
            CarregarPISCOFINSMesmoSemRetencaoValue = CarregarPISCOFINSMesmoSemRetencao
            RecordsetLote = Gerenciadora.ConsultarNotaFiscalPorLoteRPS(num_nflt, -1)
            CarregarEstruturaEnvioLote()
        End Sub
        ''' <summary>
        ''' Responsável pela validação dos valores recebidos dos recordsets
        ''' </summary>
        ''' <param name="coluna">Coluna a ser validada</param>
        ''' <param name="retorno">Valor que será modificado para o valor da coluna caso validado</param>
        ''' <param name="SoNumeros">Caso True, indica que deve ser validado apenas os numeros, provavelmente a coluna representa um</param>
        Private Function ValidarValor(ByVal coluna As MensagensServicosNFSe, ByVal retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            Dim Valor As Object = RecordsetLote.Fields(coluna.ToString).Value
            If Utilitarios.NFUtilitarios.ConverterValor(retorno.GetType, Valor, Valor) Then
                If SoNumeros Then
                    Valor = Utilitarios.NFUtilitarios.SomenteNumeros(Valor)
                End If
            Else
                Valor = retorno
            End If
            Return Valor
        End Function


        Public ReadOnly Property LoteRps() As Talledex.LoteRPS
            Get
                Return LoteRpsValue
            End Get
        End Property

        Private Sub CarregarEstruturaEnvioLote()
            ' An empty result leaves LoteRps with nothing Specified, not even the system version.
            If Not RecordsetLote Is Nothing AndAlso RecordsetLote.RecordCount >= 1 Then
                ' The header columns must be read before the loop, because the loop leaves the
                ' recordset at EOF, where reading ADO fields fails.
                CarregarChavesEnvioLote()
                CarregarNumeroLote()
                ' These sentinels make the first RPS date replace both bounds, since any real date
                ' is below MaxValue and above MinValue.
                LoteRps.DataPrimeiraRPS = Date.MaxValue
                LoteRps.DataUltimaRPS = Date.MinValue
                LoteRpsValue.ValorTotalLote = 0
                LoteRpsValue.ValorTotalDeducoes = 0
                LoteRpsValue.QuantidadeRPS = 0
                While Not RecordsetLote.EOF
                    LoteRpsValue.ListaRpsSpecified = True
                    ' NotaFiscal receives the recordset on its current row, and the MoveNext at
                    ' the end of each pass advances to the next note.
                    Dim Nota As New NotaFiscal(RecordsetLote, False, Me.CarregarPISCOFINSMesmoSemRetencaoValue)
                    ' The description is fetched separately for each note by company and control
                    ' code, and is marked Specified only when it is non-empty.
                    Nota.Rps.DescricaoNota = Gerenciadora.BuscarDescricaoNotaFiscal(Nota.Rps.Empresa, Nota.Rps.CodigoControle, 2000, True)
                    Nota.Rps.DescricaoNotaSpecified = IIf(Not Nota.Rps.DescricaoNota = "", True, False)
                    LoteRpsValue.ListaRps.Add(Nota.Rps)
                    ' Example: two RPS with TotalServicos 100 and 250 and no deductions end with
                    ' ValorTotalLote 350 and QuantidadeRPS 2, while ValorTotalDeducoesSpecified
                    ' stays False.
                    LoteRpsValue.ValorTotalDeducoes += Nota.Rps.Valores.ValorDeducoes
                    LoteRpsValue.ValorTotalLote += Nota.Rps.Valores.TotalServicos
                    LoteRpsValue.QuantidadeRPS += 1
                    If Nota.Rps.DataEmissao > LoteRpsValue.DataUltimaRPS Then
                        LoteRpsValue.DataUltimaRPS = Nota.Rps.DataEmissao
                    End If
                    If Nota.Rps.DataEmissao < LoteRpsValue.DataPrimeiraRPS Then
                        LoteRpsValue.DataPrimeiraRPS = Nota.Rps.DataEmissao
                    End If
                    RecordsetLote.MoveNext()
                End While
                'Validando se as datas, valores e quantidade estão preenchidos
                If LoteRpsValue.DataPrimeiraRPS <> Date.MaxValue Then LoteRpsValue.DataPrimeiraRPSSpecified = True
                If LoteRpsValue.DataUltimaRPS <> Date.MinValue Then LoteRpsValue.DataUltimaRPSSpecified = True
                ' Totals are flagged only when positive, so a lot whose deductions sum to zero
                ' leaves that flag unset even though QuantidadeRPS is flagged.
                If LoteRpsValue.ValorTotalDeducoes > 0 Then LoteRpsValue.ValorTotalDeducoesSpecified = True
                If LoteRpsValue.ValorTotalLote > 0 Then LoteRpsValue.ValorTotalLoteSpecified = True
                If LoteRpsValue.QuantidadeRPS > 0 Then LoteRpsValue.QuantidadeRPSSpecified = True
                ' The system version is attached whenever the lot has at least one row.
                Dim versao As New Utilitarios.UAUFiscalUtilitarios
                LoteRpsValue.VersaoSistemaSpecified = True
                LoteRpsValue.VersaoSistema = versao.Versao()
            End If
        End Sub

        Private Sub CarregarChavesEnvioLote()
            'Data Cadastro
            Dim ValorPadrao As Object = Date.MinValue
            ' Date.MinValue marks a missing registration date. ValorPadrao is Object so it can be
            ' reused for the integer control number below.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.DataCad_nflt, CDate(ValorPadrao))
            If Not Valor = ValorPadrao Then
                LoteRps.DataCadastro = CDate(Valor)
                LoteRps.DataCadastroSpecified = True
            End If
            'Numero Controle
            ValorPadrao = -1
            Valor = ValidarValor(MensagensServicosNFSe.Num_nflt, CInt(ValorPadrao))
            If Not Valor = ValorPadrao Then
                LoteRps.NumeroControle = CInt(Valor)
                LoteRps.NumeroControleSpecified = True
            End If
        End Sub
        Private Sub CarregarNumeroLote()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.NumLote_nflr, ValorPadrao)
            If Not Valor = ValorPadrao Then
                ' Here the lot number stays text, whereas ServicoLote converts the same column to
                ' an Integer.
                LoteRps.NumeroLote = CStr(Valor)
                LoteRps.NumeroLoteSpecified = True
            End If
        End Sub

    End Class
End Namespace
