' Merges a customer's sales under a single person code, and validates the CPF/CNPJ row read from a
' spreadsheet. MontaUpdatesVendas collects the sale keys and the person codes to retire, then
' picks the code that survives. It then runs one UPDATE for each of ten sales, receivables and
' receipts tables inside one thread transaction. Each UPDATE joins its table to the key list and
' filters on the retired codes. FormatarChaveVenda builds that key list from the query rows when
' the caller has no precomputed keys. ValidarPlanilha checks the current Recordset row for the
' required columns and for a CPF/CNPJ whose digit count matches its person type.
Imports System.Collections.Generic
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports System.Linq
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports System.Text.RegularExpressions

Partial Public Class GerVenda

    ''' <summary>
    ''' Moves the listed sales from the retired person codes to one surviving code. With
    ''' blnDadosCompleto False, the keys and codes come from each row's Empresa, Obra, NumVenda and
    ''' Cliente. With True, they come from the precomputed ChavesVenda, CodigosAntigos and
    ''' CodigoNovo. Returns Sucesso False without touching the database when no code is left to
    ''' retire.
    ''' </summary>
    Public Function MontaUpdatesVendas(listaDados As List(Of GerVenda.DadosConsulta), Optional blnDadosCompleto As Boolean = False) As ResultadoExecucao

        Dim _ResultadoExecucao As New ResultadoExecucao

        ' The repositories are used here only to send the hand-built SQL through ExecuteSql.
        Dim _RepositorioVendasRecebidas As New VendasRecebidas()
        Dim _RepositorioVendas As New Vendas()
        Dim _RepositorioVendaHist As New VendaHist()
        Dim _RepositorioVendaRecClientes As New VendaRecClientes()
        Dim _RepositorioVendaClientes As New VendaClientes()
        Dim _RepositorioVendaClienteHist As New VendaClienteHist()
        Dim _RepositorioContasReceber As New ContasReceber()
        Dim _RepositorioContasReceberHist As New ContasReceberHist()
        Dim _RepositorioRecebidas As New Recebidas()

        Dim sql As New Text.StringBuilder()
        Dim Dados As New DadosConsulta()
        ' All ten updates share this thread's transaction. It is begun only after the early-exit
        ' check, so a refused merge opens no transaction.
        Dim TM = DAL.TransactionMgr.ThreadTransactionMgr()

        Dim chaveVendas As New Text.StringBuilder()
        Dim cpfCliente As String = ""

        Try
            ' Integer.MinValue lets the first parsed code always become the maximum. It is only
            ' updated in the False branch.
            Dim codPessoaMaior As Integer = Integer.MinValue
            Dim codigoPessoaMaior As String = ""
            Dim codigosPessoaList As New HashSet(Of Integer)
            Dim codigoPessoaAtual As Integer

            'Gerando a chave para as vendas e o CPF/CNPJ do cliente
            If blnDadosCompleto = False Then

                chaveVendas.Append(FormatarChaveVenda(listaDados))

                ' The highest numeric Cliente becomes the surviving code. For example, Cliente
                ' values "12", "7" and "30" give the set {12, 7, 30} and the surviving code 30.
                For Each Dados In listaDados
                    ' Integer.Parse throws on an empty or non-numeric Cliente, and that exception
                    ' goes to the Catch below.
                    codigoPessoaAtual = Integer.Parse(Dados.Cliente)
                    codigosPessoaList.Add(codigoPessoaAtual)
                    If codigoPessoaAtual > codPessoaMaior Then
                        codPessoaMaior = codigoPessoaAtual
                        codigoPessoaMaior = Dados.Cliente
                    End If

                    ' Only the last row's CPF/CNPJ survives the loop. It is used only in the
                    ' no-other-codes message.
                    cpfCliente = Dados.CpfCliente

                Next
            Else

                For Each Dados In listaDados
                    ' The target is the CodigoNovo of the last row. codPessoaMaior stays
                    ' Integer.MinValue on this path, so the Remove below drops nothing and the
                    ' retired codes come only from CodigosAntigos.
                    codigoPessoaMaior = Dados.CodigoNovo
                    If Dados.ChavesVenda.Count > 0 Then
                        ' A comma is added before a row's first key only when earlier rows already
                        ' wrote keys. For example, rows with keys ["A","B"] and ["C"] give
                        ' "A,B,C", with no leading comma.
                        chaveVendas.Append(If(chaveVendas.Length > 0, ",", "")).Append(Dados.ChavesVenda(0))
                    End If

                    'Gerando a chave para verificação de vendas
                    For index As Integer = 1 To Dados.ChavesVenda.Count - 1
                        chaveVendas.Append(",").Append(Dados.ChavesVenda(index))
                    Next

                    Dim IntCodigo As Integer
                    'Lista com códigos antigos
                    For Each Codigo In Dados.CodigosAntigos
                        ' Old codes that are not numeric are skipped without error.
                        If Integer.TryParse(Codigo, IntCodigo) Then
                            codigosPessoaList.Add(IntCodigo)
                        End If
                    Next
                Next
            End If


            ' Takes the surviving code out of the retired set so the WHERE clauses never match it.
            ' For example, {12, 7, 30} becomes {12, 7}.
            codigosPessoaList.Remove(codPessoaMaior)

            ' Nothing else is left to merge, so the method returns before any transaction or SQL.
            If codigosPessoaList.Count = 0 Then
                _ResultadoExecucao.Mensagem = $"CPF/CNPJ: {cpfCliente}. Atenção: Não foi encontrado código de pessoas diferentes neste CPF/CNPJ, para migrar vendas."
                _ResultadoExecucao.Sucesso = False
                Return _ResultadoExecucao
            End If

            ' Normalises the surviving code through Long, so "007" becomes "7". A non-numeric
            ' value throws into the Catch.
            codigoPessoaMaior = Long.Parse(codigoPessoaMaior).ToString()
            ' Doubles single quotes so the key list can sit inside the SQL string literal passed
            ' to fn_ListEmpObrNum.
            chaveVendas.Replace("'", "''")

            TM.BeginTransaction()

            With sql

                ' Each UPDATE joins its table to the rows that fn_ListEmpObrNum returns for the
                ' comma-separated key list, matching on Empresa, Obra and Numero. It changes only
                ' the rows whose client column holds one of the retired codes.
                .AppendLine("UPDATE Vendas ")
                .AppendLine($"SET Cliente_Ven = {codigoPessoaMaior} ")
                .AppendLine("FROM Vendas ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = Vendas.Empresa_ven ")
                .AppendLine("   AND EmpObraVen.Obra    = Vendas.Obra_Ven    ")
                .AppendLine("   AND EmpObraVen.Numero  = Vendas.Num_Ven     ")
                ' This check always passes, because an empty set already returned above, so every
                ' statement is executed.
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Ven IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendas.ExecuteSql(sql.ToString())
                End If
                ' The same builder is reused for every statement. Without this Clear, the next
                ' ExecuteSql would send the previous UPDATE again ahead of its own.
                sql.Clear()

                .AppendLine("UPDATE VendasRecebidas ")
                .AppendLine($"SET Cliente_VRec = {codigoPessoaMaior} ")
                .AppendLine("FROM VendasRecebidas ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = VendasRecebidas.Empresa_VRec ")
                .AppendLine("   AND EmpObraVen.Obra    = VendasRecebidas.Obra_VRec    ")
                .AppendLine("   AND EmpObraVen.Numero  = VendasRecebidas.Num_VRec     ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_VRec IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendas.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE VendaHist ")
                .AppendLine($"SET Cliente_vhist = {codigoPessoaMaior} ")
                .AppendLine("FROM VendaHist ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = VendaHist.Empresa_vhist ")
                .AppendLine("   AND EmpObraVen.Obra    = VendaHist.Obra_vhist    ")
                .AppendLine("   AND EmpObraVen.Numero  = VendaHist.NumVend_vhist ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_vhist IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendaHist.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE VendaRecClientes ")
                .AppendLine($"SET Cliente_Vrc = {codigoPessoaMaior} ")
                .AppendLine("FROM VendaRecClientes ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = VendaRecClientes.Empresa_vrc ")
                .AppendLine("   AND EmpObraVen.Obra    = VendaRecClientes.Obra_Vrc    ")
                .AppendLine("   AND EmpObraVen.Numero  = VendaRecClientes.Num_Vrc     ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Vrc IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendaRecClientes.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE VendaClientes ")
                .AppendLine($"SET Cliente_CVen = {codigoPessoaMaior} ")
                .AppendLine("FROM VendaClientes ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = VendaClientes.Empresa_cven ")
                .AppendLine("   AND EmpObraVen.Obra    = VendaClientes.Obra_CVen    ")
                .AppendLine("   AND EmpObraVen.Numero  = VendaClientes.Num_CVen     ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_CVen IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendaClientes.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE VendaClienteHist ")
                ' In VendaClienteHist the person column is CodPes_vch, not a Cliente_ column.
                .AppendLine($"SET CodPes_vch = {codigoPessoaMaior} ")
                .AppendLine("FROM VendaClienteHist ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("    ON EmpObraVen.Empresa = VendaClienteHist.Empresa_vch ")
                .AppendLine("   AND EmpObraVen.Obra = VendaClienteHist.Obra_vch       ")
                .AppendLine("   AND EmpObraVen.Numero = VendaClienteHist.NumVend_vch  ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE CodPes_vch IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendaClienteHist.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                'ContasReceber
                .AppendLine("UPDATE ContasReceber ")
                .AppendLine($"SET Cliente_Prc = {codigoPessoaMaior} ")
                .AppendLine("FROM ContasReceber ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("    ON EmpObraVen.Empresa = ContasReceber.Empresa_prc ")
                .AppendLine("   AND EmpObraVen.Obra = ContasReceber.Obra_Prc       ")
                .AppendLine("   AND EmpObraVen.Numero = ContasReceber.NumVend_prc  ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Prc IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioContasReceber.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE ContasReceberHist ")
                .AppendLine($"SET Cliente_Prc = {codigoPessoaMaior} ")
                .AppendLine("FROM ContasReceberHist ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = ContasReceberHist.Empresa_prc ")
                .AppendLine("   AND EmpObraVen.Obra    = ContasReceberHist.Obra_Prc    ")
                .AppendLine("   AND EmpObraVen.Numero  = ContasReceberHist.NumVend_prc ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Prc IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioContasReceberHist.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                'Recebidas
                .AppendLine("UPDATE Recebidas ")
                .AppendLine($"SET Cliente_Rec = {codigoPessoaMaior} ")
                .AppendLine("FROM Recebidas ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = Recebidas.Empresa_rec ")
                .AppendLine("   AND EmpObraVen.Obra    = Recebidas.Obra_Rec    ")
                .AppendLine("   AND EmpObraVen.Numero  = Recebidas.NumVend_Rec ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Rec IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioRecebidas.ExecuteSql(sql.ToString())
                End If
                sql.Clear()

                .AppendLine("UPDATE RecebidasHist ")
                .AppendLine($"SET Cliente_Rec = {codigoPessoaMaior} ")
                .AppendLine("FROM RecebidasHist ")
                .AppendLine($"INNER JOIN fn_ListEmpObrNum('{chaveVendas}',',') AS EmpObraVen ")
                .AppendLine("   ON  EmpObraVen.Empresa = RecebidasHist.Empresa_rec ")
                .AppendLine("   AND EmpObraVen.Obra    = RecebidasHist.Obra_Rec    ")
                .AppendLine("   AND EmpObraVen.Numero  = RecebidasHist.NumVend_Rec ")
                If codigosPessoaList.Count > 0 Then
                    .Append("WHERE Cliente_Rec IN (")
                    .Append(String.Join(", ", codigosPessoaList))
                    .Append(");")
                    _RepositorioVendaHist.ExecuteSql(sql.ToString())
                End If

            End With

            ' Commits only after all ten updates succeed. The text of the last statement is
            ' cleared afterwards.
            TM.CommitTransaction()

            sql.Clear()
            _ResultadoExecucao.Sucesso = True
        Catch ex As Exception
            ' The exception is rethrown, so callers get the exception rather than this result
            ' object. The rollback undoes whichever updates had already run.
            _ResultadoExecucao.Sucesso = False
            TM.RollbackTransaction()
            Throw
        End Try
        Return _ResultadoExecucao
    End Function

    ''' <summary>
    ''' Joins each row as Empresa-Obra/NumVenda, separated by commas. For example, Empresa 1, Obra
    ''' OB01 and sales 15 and 16 give "1-OB01/15,1-OB01/16".
    ''' </summary>
    Public Function FormatarChaveVenda(listaDados As List(Of GerVenda.DadosConsulta)) As String
        Dim chaveVendas As New Text.StringBuilder()
        For Each Dados In listaDados
            chaveVendas.Append($"{Dados.Empresa}-{Dados.Obra}/{Dados.NumVenda}")
            chaveVendas.Append(",")
        Next
        ' Drops the trailing comma. An empty list yields an empty string.
        If chaveVendas.Length > 0 Then chaveVendas.Length -= 1
        Return chaveVendas.ToString
    End Function

    ''' <summary>
    ''' Validates the current row of the Recordset. It requires the CpfCnpj and TipoPessoa columns,
    ''' then checks that a filled CPF/CNPJ has digits only and a length of 11 or 14 that matches the
    ''' person type.
    ''' </summary>
    Private Function ValidarPlanilha(lista As UAUADODB.Recordset) As ResultadoExecucao

        Dim _ColunasObrigatorias As New List(Of String)
        Dim _ArquivoExcel As New ArquivoExcel
        Dim erro As New Text.StringBuilder
        Dim _ResultadoExecucao As ResultadoExecucao

        Try
            _ColunasObrigatorias.Add("CpfCnpj")
            _ColunasObrigatorias.Add("TipoPessoa")

            ' The result from ValidarColunas is the object returned on every later path, including
            ' success.
            _ResultadoExecucao = _ArquivoExcel.ValidarColunas(lista, _ColunasObrigatorias, False)
            If Not _ResultadoExecucao.Sucesso Then
                erro.Append(_ResultadoExecucao.Mensagem)
                ' The column error text is kept by capturing it first, clearing the message, and
                ' then writing the captured text back.
                _ResultadoExecucao.LimparMensagem()
                _ResultadoExecucao.Mensagem = erro.ToString
                Return _ResultadoExecucao
            End If

            ' A null or empty CpfCnpj skips every remaining check, including the TipoPessoa
            ' checks, and the row passes.
            If Not IsDBNull(lista.Fields("CpfCnpj").Value) Then
                If Not String.IsNullOrEmpty(lista.Fields("CpfCnpj").Value.ToString()) Then


                    Dim cpfCnpj As String = lista.Fields("CpfCnpj").Value.ToString()

                    ' Keeps only digits and spaces. For example, "123.456.789-09" becomes
                    ' "12345678909".
                    cpfCnpj = Regex.Replace(cpfCnpj, "[^\d ]", "")

                    ' A value made only of punctuation, such as "./-", is empty after the regex
                    ' and is reported here.
                    If cpfCnpj.Trim = "" Then
                        erro.AppendLine("CPF/CNPJ: Vazio. Erro: Informar somente números no campo CpfCnpj.")
                        _ResultadoExecucao.Mensagem = erro.ToString
                        _ResultadoExecucao.Sucesso = False

                        Return _ResultadoExecucao
                    End If

                    ' Spaces survive the regex, so a value with embedded spaces that IsNumeric
                    ' rejects is reported here.
                    If cpfCnpj.Length > 0 And Not IsNumeric(cpfCnpj) Then
                        erro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Erro: Informar somente números no campo CpfCnpj.")
                        _ResultadoExecucao.Mensagem = erro.ToString
                        _ResultadoExecucao.Sucesso = False

                        Return _ResultadoExecucao
                    End If

                    If Not IsDBNull(lista.Fields("TipoPessoa").Value) AndAlso
                            Not String.IsNullOrEmpty(lista.Fields("TipoPessoa").Value.ToString()) Then
                        ' TipoPessoa is read as a string and compared against the
                        ' GerPessoas.EnumTipoPessoa members. The error message tells the user to
                        ' enter 0 or 1.
                        Dim tipoPessoaStr As String = lista.Fields("TipoPessoa").Value

                        ' Three outcomes are possible: an unknown type, a Jurídica value without
                        ' 14 characters, or a Física value without 11. Trim ignores only outer
                        ' spaces, so inner spaces count toward the length. For example,
                        ' "12345678909" passes as Física but fails as Jurídica.
                        If tipoPessoaStr <> GerPessoas.EnumTipoPessoa.Fisica AndAlso
                                tipoPessoaStr <> GerPessoas.EnumTipoPessoa.Juridica Then

                            erro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Erro: Tipo de pessoa '{tipoPessoaStr}' não existe. Informe 0 para Pessoa Física ou 1 para Pessoa Jurídica.")

                        ElseIf tipoPessoaStr = GerPessoas.EnumTipoPessoa.Juridica AndAlso
                            cpfCnpj.Trim.Length <> 14 Then

                            erro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Erro: O campo 'CpfCnpj' para o tipo de pessoa '{tipoPessoaStr} - Pessoa Jurídica' deve ter 14 dígitos.")

                        ElseIf tipoPessoaStr = GerPessoas.EnumTipoPessoa.Fisica AndAlso
                            cpfCnpj.Trim.Length <> 11 Then

                            erro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Erro: O campo 'CpfCnpj' para o tipo de pessoa '{tipoPessoaStr} - Pessoa Física' deve ter 11 dígitos.")

                        End If

                        ' erro can only hold text from the checks just above, because every
                        ' earlier failure has already returned.
                        If erro.Length > 0 Then

                            _ResultadoExecucao.Mensagem = erro.ToString
                            _ResultadoExecucao.Sucesso = False

                            Return _ResultadoExecucao
                        End If
                    Else
                        ' Reached when a CPF/CNPJ is filled but TipoPessoa is null or empty.
                        erro.Append($"CPF/CNPJ: {cpfCnpj}. Erro: Não foi possível processar o CPF/CNPJ, pois encontra-se vazio o 'TipoPessoa' da mesma.")
                        _ResultadoExecucao.Mensagem = erro.ToString
                        _ResultadoExecucao.Sucesso = False

                        Return _ResultadoExecucao
                    End If
                End If
            End If

            ' Reached when all checks pass or when CpfCnpj was blank.
            _ResultadoExecucao.Sucesso = True

        Catch ex As Exception

            Throw
        End Try
        Return _ResultadoExecucao
    End Function
End Class
