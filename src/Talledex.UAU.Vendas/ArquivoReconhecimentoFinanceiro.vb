' Imports payment records from a tab- or semicolon-separated text file or an Excel workbook into a
' list of DTODrc objects, then rewrites each record's current-account number against the
' registered accounts. LerDRC drives the import. It picks the active ConfiguracaoArquivo row for
' the file type, hands text lines to PreencherListaDRC or the workbook to LeituraArquivoExcel, and
' finishes with TratamentoContaCorrente. Column positions come either from a fixed 13-column
' layout or from a JSON field map stored in Valor_cfga: numeric indexes for text, column letters
' for Excel. Every record goes into the shared _listaDrc, which callers read through ListaDtoDRC.
Imports System.IO
Imports Talledex.UAU.ArquivosLayout.GestaoDebFinanc
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Newtonsoft.Json


''' <summary>
''' Exposed to COM through ComClass; the text path relies on LerArquivo and ListaConteudo inherited
''' from Arquivo.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class ArquivoReconhecimentoFinanceiro
    Inherits Arquivo

    ''' <summary>
    ''' Backing list for ListaDtoDRC. It is created once and never cleared in this class, so a
    ''' second LerDRC call on the same instance appends to the records of the first.
    ''' </summary>
    Private _listaDrc As List(Of DTODrc) = New List(Of DTODrc)

    Public Property ListaDtoDRC As List(Of DTODrc)
        Get
            Return _listaDrc
        End Get
        Private Set(value As List(Of DTODrc))
            _listaDrc = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when at least one record was read and the account numbers were normalised.
    ''' It returns False for an unknown extension, an empty or header-only text file, a header
    ''' naming unknown fields, a row that fails mapping, or a missing Excel configuration. Records
    ''' added before an early False stay in the list.
    ''' </summary>
    Public Function LerDRC(caminhoArquivo As String) As Boolean
        Dim fileInfo = New FileInfo(caminhoArquivo)
        Dim ConfiguracaoArquivo As ConfiguracaoArquivo = New ConfiguracaoArquivo
        Dim rs As UAUADODB.Recordset = Nothing
        Try

            Select Case fileInfo.Extension.ToLower()
                Case ".txt"
                    ' Text layout configuration; when no active row exists, rs is at EOF and
                    ' PreencherListaDRC falls back to fixed positions.
                    rs = ConfiguracaoArquivo.ExecuteSql("SELECT * FROM ConfiguracaoArquivo WHERE TipoEstrutura_cfga = 0 AND TipoArquivo_cfga = 0 AND Ativo_cfga = 1", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    LerArquivo(caminhoArquivo)
                    If ListaConteudo.Count = 0 Then
                        Return False
                    End If
                    ' The first line is treated as the header, and only its names are checked, not
                    ' their order.
                    Dim item = ListaConteudo.FirstOrDefault()
                    'Validação inicial do arquivo que cada coluna pode receber
                    If Not ValidarArquivo(SplitCustomList(item)) Then
                        Return False
                    End If

                    ' The first (header) line and the last line are both dropped before mapping,
                    ' so a file needs at least three lines to yield one record; with exactly two
                    ' lines the import fails.
                    If ListaConteudo.Count > 2 Then
                        ListaConteudo.RemoveAt(0)
                        ListaConteudo.RemoveAt(ListaConteudo.Count - 1)
                    Else
                        Return False
                    End If

                    For Each i In ListaConteudo
                        ' One bad line aborts the import, leaving the earlier lines already in the
                        ' list.
                        If Not PreencherListaDRC(i, rs) Then
                            Return False
                        End If
                    Next

                Case ".xlsx"
                    rs = ConfiguracaoArquivo.ExecuteSql("SELECT * FROM ConfiguracaoArquivo WHERE TipoEstrutura_cfga = 0 AND TipoArquivo_cfga = 1 AND Ativo_cfga = 1", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    ' Unlike the text path, Excel has no fixed fallback layout, so a missing
                    ' active configuration ends the import.
                    If (rs Is Nothing) OrElse rs.EOF Then
                        Return False
                    End If
                    If Not LeituraArquivoExcel(caminhoArquivo, rs) Then
                        Return False
                    End If

                Case Else
                    Return False
            End Select

            If _listaDrc.Count = 0 Then
                Return False
            End If

            ' Runs only after all rows are loaded, since it rewrites NU_CONTA_CORRENTE on every
            ' record that has one.
            TratamentoContaCorrente()

            Return True

        Catch ex As IOException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces each record's account number with the matching registered account, then makes sure
    ''' a hyphen precedes the last character.
    ''' </summary>
    Private Sub TratamentoContaCorrente()
        Try
            Dim GerEmpresas As New GerEmpresas
            Dim LEmpresas As List(Of EmpresasInfo) = New List(Of EmpresasInfo)

            Dim GerCCorrente As GerCCorrente = New GerCCorrente
            Dim CCorrente = New CCorrente()
            Dim LEmpresasConta As List(Of DTOEmpresaConta) = New List(Of DTOEmpresaConta)

            ' Loads the registered accounts into DTOEmpresaConta objects. PreencheConta and
            ' PreencheContaAntiga are called on each one, and the matching below reads their
            ' LContas and LContasAntigas lists.
            CCorrente = GerCCorrente.ConsultasCCorrenteSemUsuarioContaVinculo(104, 1, Comp.EnumStatusAtivoInativoFiltro.Ambos)
            While Not CCorrente.DefaultView.EOF
                Dim empresaConta = New DTOEmpresaConta
                empresaConta.Empresa = CCorrente.Empresa_banco
                empresaConta.Banco = CCorrente.Numero_banco
                empresaConta.Conta = CCorrente.Conta_banco
                empresaConta.DataCadastro = CCorrente.DataCad_banco
                empresaConta.ContaVinculada = CCorrente.DefaultView.Fields("NovaConta_cv").Value
                empresaConta.PreencheConta()
                empresaConta.PreencheContaAntiga()
                LEmpresasConta.Add(empresaConta)

                CCorrente.MoveNext()
            End While

            For Each item In (_listaDrc.Where(Function(c) Not String.IsNullOrEmpty(c.NU_CONTA_CORRENTE)).ToList())
                Dim contaAntiga As Long
                ' A numeric account also gets an old-account form: the first character is dropped
                ' and the rest is read as a Long. For example, "0012345" becomes 12345 and is
                ' looked up as "12345" in LContasAntigas, losing any remaining leading zeros.
                Dim temContaAntiga As Boolean = IsNumeric(item.NU_CONTA_CORRENTE) AndAlso Long.TryParse(item.NU_CONTA_CORRENTE.Substring(1), contaAntiga)
                ' Among matches, the lowest Empresa wins, then the lowest Conta, then the newest
                ' DataCadastro, and only that first one is used. With no match, the number from
                ' the file is kept.
                For Each itenConta In (LEmpresasConta.Where(Function(c) c.LContas.Contains(item.NU_CONTA_CORRENTE) OrElse (temContaAntiga AndAlso c.LContasAntigas.Contains(CStr(contaAntiga)))).OrderBy(Function(c) c.Empresa).ThenBy(Function(c) c.Conta).ThenByDescending(Function(c) c.DataCadastro).ToList())
                    item.NU_CONTA_CORRENTE = itenConta.Conta
                    Exit For
                Next

                ' Inserts a hyphen before the last character when none is present, so "123456"
                ' becomes "12345-6". A number that already contains one, whether from the file or
                ' the registered account, is left as is.
                If Not String.IsNullOrEmpty(item.NU_CONTA_CORRENTE) AndAlso Not item.NU_CONTA_CORRENTE.Contains("-") Then
                    item.NU_CONTA_CORRENTE = item.NU_CONTA_CORRENTE.Substring(0, item.NU_CONTA_CORRENTE.Length - 1) & "-" & item.NU_CONTA_CORRENTE.Substring(item.NU_CONTA_CORRENTE.Length - 1)
                End If
            Next item


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps one text line into a DTODrc and adds it to the list. Returns False when the line
    ''' doesn't have exactly 13 fields or any field can't be mapped; only errors outside the mapping
    ''' are rethrown.
    ''' </summary>
    Private Function PreencherListaDRC(item As String, rs As UAUADODB.Recordset) As Boolean
        Try
            Dim dtoDrc = New DTODrc

            Dim arquivoLinha As Object = SplitCustomList(item)
            ' The 13-field count is enforced even when a JSON map is used, so configured positions
            ' must fall within 0 to 12.
            If arquivoLinha.count <> 13 Then
                Return False
            End If

            'Tratar campos de acordo com a configuração de arquivo
            Try
                'Caso não possua configuração de arquivo, utiliza o padrão
                If rs.EOF() Then
                    With dtoDrc
                        .NU_CNPJ_AGRUPADOR = arquivoLinha(0)
                        .NU_CNPJ_CONSTRUTORA = arquivoLinha(1)
                        Dim _NU_APF As String = arquivoLinha(2)
                        ' A value that fails to parse leaves 0 here (and the minimum date for the
                        ' dates below) instead of rejecting the line.
                        Integer.TryParse(_NU_APF, .NU_APF)
                        .NO_EMPREENDIMENTO = arquivoLinha(3)
                        .NU_CPF_CNPJ_MUTUARIO = arquivoLinha(4)
                        .NO_MUTUARIO = arquivoLinha(5)
                        .NU_CONTRATO = arquivoLinha(6)
                        Dim _DT_VENCIMENTO As String = arquivoLinha(7)
                        Date.TryParse(_DT_VENCIMENTO, .DT_VENCIMENTO)
                        Dim _DT_PAGAMENTO As String = arquivoLinha(8)
                        Date.TryParse(_DT_PAGAMENTO, .DT_PAGAMENTO)
                        Dim _DT_REMESSA As String = arquivoLinha(9)
                        Date.TryParse(_DT_REMESSA, .DT_REMESSA)
                        ' Swaps a dot for the current culture's decimal separator so the value is
                        ' read with a decimal point. For example, "1500.75" becomes "1500,75"
                        ' under a comma-decimal culture.
                        .VR_PAGO = arquivoLinha(10).ToString().Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        .NU_CONTA_CORRENTE = arquivoLinha(11)
                        ' Any text containing DEBITO once upper-cased gives operation 0; anything
                        ' else, such as CREDITO or an empty field, gives 1.
                        If arquivoLinha(12).ToString().ToUpper().Contains("DEBITO") Then
                            .NO_OPERACAO = 0
                        Else
                            .NO_OPERACAO = 1
                        End If
                    End With
                Else
                    Dim lstCamposCfg As List(Of CamposGestaoDebFinancDTO) = New List(Of CamposGestaoDebFinancDTO)
                    ' Only the current record of rs is used. Valor_cfga holds a JSON list mapping
                    ' each file field (CampoArquivo) or UAU field (CampoUau) to a Posicao, used
                    ' here as a zero-based index into the split line. A field absent from the map
                    ' makes FirstOrDefault return Nothing, and the resulting error rejects the
                    ' line through the inner Catch.
                    lstCamposCfg = JsonConvert.DeserializeObject(Of List(Of CamposGestaoDebFinancDTO))(CStr(rs.Fields("Valor_cfga").Value))

                    Dim GerEmpresas As New GerEmpresas
                    Dim GerGestaoDebitoFinanciamento As GerGestaoDebitoFinanciamento = New GerGestaoDebitoFinanciamento


                    With dtoDrc
                        'Separar para cada uma de acordo com o campo ConfiguracaoArquivo do campo UAU
                        'NU_CNPJ_AGRUPADOR
                        .NU_CNPJ_AGRUPADOR = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CNPJ_AGRUPADOR")).FirstOrDefault().Posicao)
                        'NU_CNPJ_CONSTRUTORA
                        .NU_CNPJ_CONSTRUTORA = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CNPJ_CONSTRUTORA")).FirstOrDefault().Posicao)
                        'NU_APF
                        Dim _NU_APF As String = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_APF")).FirstOrDefault().Posicao)
                        Integer.TryParse(_NU_APF, .NU_APF)
                        'NO_EMPREENDIMENTO
                        .NO_EMPREENDIMENTO = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NO_EMPREENDIMENTO")).FirstOrDefault().Posicao)
                        'NU_CPF_CNPJ_MUTUARIO
                        .NU_CPF_CNPJ_MUTUARIO = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CPF_CNPJ_MUTUARIO")).FirstOrDefault().Posicao)
                        'NO_MUTUARIO
                        .NO_MUTUARIO = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NO_MUTUARIO")).FirstOrDefault().Posicao)
                        'NU_CONTRATO
                        .NU_CONTRATO = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CONTRATO")).FirstOrDefault().Posicao)
                        'DT_VENCIMENTO
                        Dim _DT_VENCIMENTO As String = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_VENCIMENTO")).FirstOrDefault().Posicao)
                        Date.TryParse(_DT_VENCIMENTO, .DT_VENCIMENTO)
                        'DT_PAGAMENTO
                        Dim _DT_PAGAMENTO As String = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_PAGAMENTO")).FirstOrDefault().Posicao)
                        Date.TryParse(_DT_PAGAMENTO, .DT_PAGAMENTO)
                        'DT_REMESSA
                        Dim _DT_REMESSA As String = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_REMESSA")).FirstOrDefault().Posicao)
                        Date.TryParse(_DT_REMESSA, .DT_REMESSA)
                        'VR_PAGO
                        .VR_PAGO = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "VR_PAGO")).FirstOrDefault().Posicao).ToString().Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        Dim contaUAU As String = String.Empty
                        Dim contaARQ As String = String.Empty
                        Dim contaFinal As String = String.Empty
                        Dim contaVirgula As String = String.Empty
                        'NU_CONTA_CORRENTE
                        'UAU
                        contaUAU = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoUau, "Conta")).FirstOrDefault().Posicao)
                        ' If no digit position is configured, the account column is used alone.
                        If String.IsNullOrEmpty(lstCamposCfg.Where(Function(c) String.Equals(c.CampoUau, "Dígito conta")).FirstOrDefault().Posicao) Then
                            contaFinal = contaUAU
                        Else
                            'ARQ
                            contaARQ = arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoUau, "Dígito conta")).FirstOrDefault().Posicao)
                            ' When the account and digit columns hold the same text, the digit is
                            ' taken as already included. Otherwise only the last character of the
                            ' digit column is appended, so "12345" and "6" give "123456".
                            If String.Equals(contaUAU, contaARQ) Then
                                contaFinal = contaUAU
                            Else
                                contaFinal = contaUAU & contaARQ.Substring(contaARQ.Length - 1)
                            End If
                        End If
                        .NU_CONTA_CORRENTE = contaFinal
                        'NO_OPERACAO
                        If arquivoLinha(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NO_OPERACAO")).FirstOrDefault().Posicao).ToString().ToUpper().Contains("DEBITO") Then
                            .NO_OPERACAO = 0
                        Else
                            .NO_OPERACAO = 1
                        End If
                    End With
                End If
            Catch ex As Exception
                ' Mapping errors become a False result rather than an exception, which makes
                ' LerDRC stop the import.
                Return False
            End Try

            ListaDtoDRC.Add(dtoDrc)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds when every header token, compared case-insensitively, names a public DTODrc
    ''' property. Order, count and duplicates are not checked. An empty token from a doubled or
    ''' trailing separator matches no property and fails.
    ''' </summary>
    Private Function ValidarArquivo(itens As List(Of String)) As Boolean
        Try
            Dim PropertyInfo As Type = (New DTODrc).[GetType]()

            Dim properties As List(Of String) = New List(Of String)()
            For Each p In PropertyInfo.GetProperties()
                properties.Add(p.Name.ToUpper())
            Next
            For Each i In itens
                If Not properties.Contains(i.ToUpper()) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on tab and semicolon together and keeps empty entries, so "a;;b" yields three items
    ''' and field positions stay aligned.
    ''' </summary>
    Private Function SplitCustomList(itens As String) As List(Of String)
        Dim lista As List(Of String) = New List(Of String)
        For Each i In itens.Split(ControlChars.Tab, ";"c)
            lista.Add(i)
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Converts a column letter to a zero-based index by its character code: "A" gives 0 and "c"
    ''' gives 2. Only the first character counts, so "AB" also gives 0, and an empty string throws.
    ''' </summary>
    Private Function GetColumnIndexByLetter(letter As String) As Integer
        letter = letter.ToUpper()
        Dim chByte = Asc(letter)
        Return chByte - Asc("A")
    End Function

    ''' <summary>
    ''' Returns the default for Nothing or DBNull; otherwise converts with Convert.ChangeType, which
    ''' throws when the value can't become a T.
    ''' </summary>
    Private Function ValidarTipoDeDado(Of T)(valor As Object, valorPadrao As T) As T
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return valorPadrao
        Else
            Return Convert.ChangeType(valor, GetType(T))
        End If
    End Function

    ''' <summary>
    ''' Maps each row of the workbook's first table into a DTODrc using the JSON map, whose Posicao
    ''' values here are column letters. Any exception returns False, and rows already added are
    ''' kept.
    ''' </summary>
    Private Function LeituraArquivoExcel(caminhoArquivo As String, rs As UAUADODB.Recordset) As Boolean
        Try

            Dim dtoDrc As DTODrc
            Dim lstCamposCfg As List(Of CamposGestaoDebFinancDTO) = New List(Of CamposGestaoDebFinancDTO)
            Dim dt As New DataTable()

            lstCamposCfg = JsonConvert.DeserializeObject(Of List(Of CamposGestaoDebFinancDTO))(CStr(rs.Fields("Valor_cfga").Value))
            dt = MetodosGerais.OpenExcelToDataSet(caminhoArquivo, True, True, -1, True, "", False).Tables(0)

            For Each Row As DataRow In dt.Rows
                dtoDrc = New DTODrc()
                With dtoDrc
                    'Separar para cada uma de acordo com o campo ConfiguracaoArquivo do campo UAU
                    'NU_CNPJ_AGRUPADOR
                    .NU_CNPJ_AGRUPADOR = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CNPJ_AGRUPADOR")).FirstOrDefault().Posicao)), String.Empty)
                    'NU_CNPJ_CONSTRUTORA
                    .NU_CNPJ_CONSTRUTORA = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CNPJ_CONSTRUTORA")).FirstOrDefault().Posicao)), String.Empty)
                    'NU_APF
                    .NU_APF = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_APF")).FirstOrDefault().Posicao)), 0)
                    'NO_EMPREENDIMENTO
                    .NO_EMPREENDIMENTO = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NO_EMPREENDIMENTO")).FirstOrDefault().Posicao)), String.Empty)
                    'NU_CPF_CNPJ_MUTUARIO
                    .NU_CPF_CNPJ_MUTUARIO = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CPF_CNPJ_MUTUARIO")).FirstOrDefault().Posicao)), String.Empty)
                    'NO_MUTUARIO
                    .NO_MUTUARIO = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NO_MUTUARIO")).FirstOrDefault().Posicao)), String.Empty)
                    'NU_CONTRATO
                    .NU_CONTRATO = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "NU_CONTRATO")).FirstOrDefault().Posicao)), String.Empty)
                    'DT_VENCIMENTO
                    Dim DT_VENCIMENTO As String = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_VENCIMENTO")).FirstOrDefault().Posicao)), String.Empty)
                    ' Cell values are turned into text and then parsed, so an unreadable date
                    ' leaves the minimum date rather than failing the row.
                    Date.TryParse(DT_VENCIMENTO, .DT_VENCIMENTO)
                    'DT_PAGAMENTO
                    Dim DT_PAGAMENTO As String = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_PAGAMENTO")).FirstOrDefault().Posicao)), String.Empty)
                    Date.TryParse(DT_PAGAMENTO, .DT_PAGAMENTO)
                    'DT_REMESSA
                    Dim DT_REMESSA As String = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "DT_REMESSA")).FirstOrDefault().Posicao)), String.Empty)
                    Date.TryParse(DT_REMESSA, .DT_REMESSA)
                    'VR_PAGO
                    Dim VR_PAGO As Object = Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoArquivo, "VR_PAGO")).FirstOrDefault().Posicao))
                    ' An empty cell gives zero. Otherwise the dot is swapped for the culture's
                    ' decimal separator before conversion to Decimal, so the text "1500.75" reads
                    ' as 1500.75 under a comma-decimal culture. Text that still fails conversion
                    ' aborts the whole read.
                    .VR_PAGO = ValidarTipoDeDado(If(IsDBNull(VR_PAGO), Nothing, VR_PAGO.ToString().Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)), Decimal.Zero)
                    'NU_CONTA_CORRENTE
                    Dim ContaUAU As String = ValidarTipoDeDado(Row(GetColumnIndexByLetter(lstCamposCfg.Where(Function(c) String.Equals(c.CampoUau, "Conta")).FirstOrDefault().Posicao)), String.Empty)
                    Dim PosicaoDigito As String = lstCamposCfg.Where(Function(c) String.Equals(c.CampoUau, "Dígito conta")).FirstOrDefault().Posicao
                    Dim ContaARQ As String = If(String.IsNullOrEmpty(PosicaoDigito), String.Empty, ValidarTipoDeDado(Row(GetColumnIndexByLetter(PosicaoDigito)), String.Empty))
                    ' Unlike the text path, the digit column is appended in full, without
                    ' comparing it to the account column.
                    .NU_CONTA_CORRENTE = String.Concat(ContaUAU, ContaARQ)
                    'NO_OPERACAO
                    .NO_OPERACAO = 0
                End With

                ListaDtoDRC.Add(dtoDrc)
            Next

            ' A workbook with no data rows yields False.
            If ListaDtoDRC.Count > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
