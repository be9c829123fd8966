' Manages the links that tie bank file storage locations to checking accounts and to billing
' standards, validates those links, and builds remittance and payment file names from a location's
' name template. Each write uses the thread's TransactionMgr the same way: begin, do the work,
' commit, or roll back and rethrow. The validators report problems by returning False rather than
' by throwing. RetornaNomeCobranca and RetornaNomePagamento load a location's template and call
' PreencheTagsComFormato once per tag, so the template is rewritten in place tag by tag.
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Cobranca.Services

Partial Public Class GerVenda

    ''' <summary>
    ''' Deletes one account-to-location link inside the thread's transaction, so the delete is
    ''' committed only if it succeeds.
    ''' </summary>
    Public Sub DeletarVinculoBancoConta(ByVal Info As CCorrenteLocalArquivoInfo)
        Dim ParamCobrancaLocal As New CCorrenteLocalArquivo
        Dim ta As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ta.BeginTransaction()
            ParamCobrancaLocal.Delete(Info)
            ta.CommitTransaction()
        Catch ex As Exception
            ' Rolling back before the bare Throw discards the failed work, and the caller still
            ' sees the original exception.
            ta.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves changes to an existing storage location under the same begin, commit or rollback
    ''' pattern used by the other writes.
    ''' </summary>
    Public Sub AtualizarLocalArmazenamentoBancario(Info As LocalArquivoBancarioInfo)
        Dim ParamCobrancaLocal As New LocalArquivoBancario
        Dim ta As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ta.BeginTransaction()
            ParamCobrancaLocal.Alter(Info)
            ta.CommitTransaction()
        Catch ex As Exception
            ta.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the selected billing standards resolve to more than one company, bank and
    ''' billing type combination, or when that combination differs from the location's own. The
    ''' array needs at least one element, because listaInfo(0) supplies both the company filter and
    ''' the location number. Only that first company is applied to every element.
    ''' </summary>
    Public Function ValidarVinculoPadraoCobranca(ByRef listaInfo() As ParamCobrancaLocalArquivoInfo) As Boolean
        Dim ParamCob As New ParametroCobranca
        Dim BancoLocalArq As String = ""
        Dim CobrancaLocalArq As Long
        Dim TipoCobrancaLocalArq As Integer
        Dim padraoCobranca As String = ""
        Dim bindFilial As Boolean = False
        Try
            ParamCob.Query.AddResultColumn(ParametroCobranca.ColumnNames.Empresa_pcb)
            ParamCob.Query.AddResultColumn(ParametroCobranca.ColumnNames.NumeroBanco_pcb)
            ParamCob.Query.AddResultColumn(ParametroCobranca.ColumnNames.TipoCobrancaCbc_pcb)

            For Each info As ParamCobrancaLocalArquivoInfo In listaInfo
                ' Joins the standard numbers into a comma list for the IN filter. For example,
                ' numbers 3 and 7 give "3,7".
                padraoCobranca = padraoCobranca & IIf(padraoCobranca = "", info.NumPadraoCobranca_pcla, "," & info.NumPadraoCobranca_pcla)
            Next

            ParamCob.Query.AddWhereParemeter(WhereParameter.Conj.And_, ParametroCobranca.ColumnNames.Empresa_pcb,
                                             SqlDbType.Int, WhereParameter.Operand.Equal, listaInfo(0).Empresa_pcla)
            ParamCob.Query.AddWhereParemeter(WhereParameter.Conj.And_, ParametroCobranca.ColumnNames.Num_pcb,
                                             SqlDbType.Int, WhereParameter.Operand.In, padraoCobranca)
            ' Standards without a billing type are ignored, so they never count as a conflicting
            ' combination.
            ParamCob.Query.AddWhereParemeter(WhereParameter.Conj.And_, ParametroCobranca.ColumnNames.TipoCobrancaCbc_pcb,
                                             SqlDbType.Int, WhereParameter.Operand.IsNotNull, "")

            ' Grouping on all three result columns leaves one row per distinct combination. This
            ' is why RowCount above 1 means the selected standards disagree.
            ParamCob.Query.AddGroupBy(ParametroCobranca.ColumnNames.Empresa_pcb)
            ParamCob.Query.AddGroupBy(ParametroCobranca.ColumnNames.NumeroBanco_pcb)
            ParamCob.Query.AddGroupBy(ParametroCobranca.ColumnNames.TipoCobrancaCbc_pcb)

            ParamCob.Query.Load("AND")

            If ParamCob.RowCount > 1 Then
                Return False
            End If

            ' The location's company, bank and billing type are read from the variables passed to
            ' this call. If the lookup fails, the method returns False unless bindFilial was set.
            If ValidaEmpBcoCNABLocalArqBancario(listaInfo(0).NumLocArqBancario_pcla, CobrancaLocalArq, BancoLocalArq,
                                                     TipoCobrancaLocalArq, bindFilial) Then
                ' Plain Or evaluates all three comparisons. Any single mismatch between the
                ' location and the standards' combination rejects the link.
                If CobrancaLocalArq <> ParamCob.Empresa_pcb Or
                    BancoLocalArq <> ParamCob.NumeroBanco_pcb Or
                    TipoCobrancaLocalArq <> ParamCob.TipoCobrancaCbc_pcb Then
                    Return False
                End If
            ElseIf bindFilial = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Accepts only a single-element array. It rejects that element when the location lookup
    ''' returns any row. An empty array makes listaInfo(0) throw.
    ''' </summary>
    Public Function ValidarVinculoContaCorrente(ByRef listaInfo() As CCorrenteLocalArquivoInfo) As Boolean
        Dim listalocal As New LocalArquivoBancario
        Try

            If listaInfo.Count > 1 Then
                Return False
            End If

            listalocal = ConsultarLocaisArquivosBancarios(2, 0, 0, 0, "", listaInfo(0).NumLocArqBancario_cla, True,
                                                          "", False)

            If listalocal.RowCount > 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All links are inserted in one transaction, so a failure on any element rolls back the ones
    ''' already inserted.
    ''' </summary>
    Public Sub InserirVinculoPadraoCobranca(ByRef listaInfo() As ParamCobrancaLocalArquivoInfo)
        Dim ParamCobrancaLocal As New ParamCobrancaLocalArquivo
        Dim ta As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ta.BeginTransaction()
            For Each InfoP As ParamCobrancaLocalArquivoInfo In listaInfo
                ParamCobrancaLocal.Insert(InfoP)
            Next
            ta.CommitTransaction()
        Catch ex As Exception
            ta.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists active standards (AtInat_pcb = 0) of the company that have a billing type and are not
    ''' yet linked to any location of the given file type. Both values are numeric types
    ''' concatenated straight into the SQL text.
    ''' </summary>
    Public Function ConsultaPadraoCobSemVinculoPorTipo(ByVal empresa As Short, ByVal tipoCob As Byte) As UAUrecordset
        Dim Comando As New StringBuilder
        Dim cVendas As New Vendas
        Dim RstPadro As New UAUrecordset
        Try

            Comando.Append("SELECT Num_pcb, Descr_pcb, Empresa_pcb")
            Comando.Append(" FROM   ParametroCobranca ")
            Comando.Append(" WHERE Empresa_pcb = " & empresa)
            Comando.Append(" AND TipoCobrancaCbc_pcb IS NOt NULL ")
            Comando.Append(" AND AtInat_pcb = 0 ")
            Comando.Append(" AND Num_pcb NOT IN (")
            Comando.Append("SELECT NumPadraoCobranca_pcla")
            Comando.Append(" FROM   ParamCobrancaLocalArquivo ")
            Comando.Append(" INNER JOIN LocalArquivoBancario ")
            Comando.Append(" ON NumLocArqBancario_pcla")
            Comando.Append(" = NumLocArqBancario_clab")
            Comando.Append(" WHERE Empresa_pcla = " & empresa)
            ' The trailing ")" closes the NOT IN subquery opened above.
            Comando.Append(" AND TipoArq_clab = " & tipoCob & ")")

            RstPadro = cVendas.LoadSqlRecordset(Comando.ToString)
            Return RstPadro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same all-or-nothing insert as InserirVinculoPadraoCobranca, applied to account links.
    ''' </summary>
    Public Sub InserirVinculoContaCorrente(ByRef listaInfo() As CCorrenteLocalArquivoInfo)
        Dim ParamCobrancaLocal As New CCorrenteLocalArquivo
        Dim ta As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ta.BeginTransaction()
            For Each info As CCorrenteLocalArquivoInfo In listaInfo
                ParamCobrancaLocal.Insert(info)
            Next
            ta.CommitTransaction()
        Catch ex As Exception
            ta.RollbackTransaction()
            Throw
        End Try
    End Sub

#Region " RetornaCampos "

    ''' <summary>
    ''' Builds the remittance file name. The location's template is used only when the lookup finds
    ''' exactly one row and that row has a non-empty template. Otherwise a fixed default pattern is
    ''' built.
    ''' </summary>
    Public Function RetornaNomeCobranca(ByVal tipoCobranca As Byte, ByVal empresa As Short, ByVal padraoCobranca As Short,
                                        ByVal banco As Short, ByVal conta As String, ByVal agencia As String,
                                        ByVal contador As Short) As String

        Dim locafArquivosBc As New LocalArquivoBancario
        Dim nome As String = ""
        Dim valorAgencia As Integer
        Dim strAgencia As String

        locafArquivosBc = ConsultarLocaisArquivosBancarios(1, empresa, padraoCobranca, 0, "", 0, False, tipoCobranca, True)

        If locafArquivosBc.RowCount = 1 Then
            If locafArquivosBc.NomeArquivo_clab Is Nothing OrElse locafArquivosBc.NomeArquivo_clab = "" Then
                ' Only the agency digits before the first "-" are kept. For example, "123-4"
                ' becomes "123", which formats as "0123". A part that is not an integer makes
                ' Convert.ToInt32 throw.
                If InStr(1, agencia, "-", CompareMethod.Text) > 0 Then
                    strAgencia = Left(agencia, (InStr(1, agencia, "-", CompareMethod.Text) - 1))
                Else
                    strAgencia = agencia
                End If
                valorAgencia = System.Convert.ToInt32(strAgencia)
                ' Default name: the literal prefix, the bank as three digits, the agency as four,
                ' the account as given, today's date as ddMMyy and the counter as three digits.
                ' For example, bank 1, agency "123-4", account "5678-9" and counter 2 give
                ' cobrem001_0123_5678-9_<date>_002.
                nome = "cobrem" & Format(banco, "000") & "_" & Format(valorAgencia, "0000") & "_" & conta & "_" & DateTime.Now.ToString("ddMMyy") & "_" & Format(contador, "000")
            Else
                ' Each tag below is filled in turn. Tags missing from the template are left alone
                ' by PreencheTagsComFormato.
                nome = locafArquivosBc.NomeArquivo_clab
                PreencheTagsComFormato(nome, "<banco[", banco)
                ' Splits the account at the first "-". For "5678-9", InStr returns 5, so Left
                ' takes "5678" and Right takes 6 - 5 = 1 character, "9". With no dash, the digit
                ' tag gets "", which is not numeric and therefore becomes blank.
                If InStr(1, conta, "-", CompareMethod.Text) > 0 Then
                    PreencheTagsComFormato(nome, "<conta[", Left(conta, (InStr(1, conta, "-", CompareMethod.Text) - 1)))
                    PreencheTagsComFormato(nome, "<digitoconta[", Right(conta, (conta.Length - InStr(1, conta, "-", CompareMethod.Text))))
                Else
                    PreencheTagsComFormato(nome, "<conta[", conta)
                    PreencheTagsComFormato(nome, "<digitoconta[", "")
                End If
                If InStr(1, agencia, "-", CompareMethod.Text) > 0 Then
                    PreencheTagsComFormato(nome, "<agencia[", Left(agencia, (InStr(1, agencia, "-", CompareMethod.Text) - 1)))
                    PreencheTagsComFormato(nome, "<digitoagencia[", Right(agencia, (agencia.Length - InStr(1, agencia, "-", CompareMethod.Text))))
                Else
                    PreencheTagsComFormato(nome, "<agencia[", agencia)
                    PreencheTagsComFormato(nome, "<digitoagencia[", "")
                End If
                ' Date tags ignore the value passed and format the current date.
                PreencheTagsComFormato(nome, "<data[", "")
                PreencheTagsComFormato(nome, "<contador[", contador)
            End If
        Else
            If InStr(1, agencia, "-", CompareMethod.Text) > 0 Then
                strAgencia = Left(agencia, (InStr(1, agencia, "-", CompareMethod.Text) - 1))
            Else
                strAgencia = agencia
            End If
            valorAgencia = System.Convert.ToInt32(strAgencia)
            nome = "cobrem" & Format(banco, "000") & "_" & Format(valorAgencia, "0000") & "_" & conta & "_" & DateTime.Now.ToString("ddMMyy") & "_" & Format(contador, "000")
        End If

        Return nome
    End Function

    ''' <summary>
    ''' Replaces every tag written as tag + format + "]&gt;" in nome with the value formatted by
    ''' that format. For example, "&lt;banco[000]&gt;" with valor "1" becomes "001". The search is
    ''' case-insensitive, and the loop ends when no tag or no closing "]&gt;" follows.
    ''' </summary>
    Public Sub PreencheTagsComFormato(ByRef nome As String,
                                      ByVal tag As String,
                                      Optional ByVal valor As String = "")

        Dim ehOPrimeiro As Boolean = True
        Dim tagOriginal As String
        Dim formato As String
        Dim posicaoTagComFormato As Integer
        Dim posicaoInicioFormato As Integer
        Dim posicaoFinalFormato As Integer
        Dim valorInt As Integer
        Dim valorFormatado As String
        Dim posicaoInicio As Integer = 1

        While ehOPrimeiro

            ' InStr is 1-based. The search restarts after the last replacement, so text that was
            ' just inserted is not scanned again.
            posicaoTagComFormato = InStr(posicaoInicio, LCase(nome), tag, CompareMethod.Text)

            If posicaoTagComFormato > 0 Then

                ' The 1-based position of "[" equals the 0-based index of the first format
                ' character. In "REM<banco[000]>", the tag sits at 4, so this value is 10, which
                ' is where "000" starts for Substring.
                posicaoInicioFormato = posicaoTagComFormato + tag.Length - 1
                ' In the example, "]>" is found at 14, so the format length is 14 - 10 - 1 = 3.
                posicaoFinalFormato = InStr(posicaoInicioFormato, LCase(nome), "]>", CompareMethod.Text)

                If posicaoFinalFormato > 0 Then

                    formato = nome.Substring(posicaoInicioFormato, (posicaoFinalFormato - posicaoInicioFormato - 1))

                    ' If the text up to "]>" contains another tag opener, this tag was never
                    ' closed and the "]>" belongs to a later tag, so the occurrence is skipped.
                    ' The leading "<" keeps "<conta[" from matching inside "<digitoconta[".
                    If InStr(1, LCase(formato), "<banco[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<conta[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<digitoconta[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<agencia[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<digitoagencia[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<data[", CompareMethod.Text) = 0 And
                        InStr(1, LCase(formato), "<contador[", CompareMethod.Text) = 0 Then

                        ' Recovers the exact original casing of the whole tag. In the example,
                        ' index 3 with length 7 + 3 + 2 = 12 gives "<banco[000]>".
                        tagOriginal = nome.Substring((posicaoInicioFormato - tag.Length), (tag.Length + formato.Length + 2))

                        ' A date tag with an empty format falls back to ddMMyy.
                        If tag = "<data[" Then
                            If formato Is Nothing OrElse formato = "" Then formato = "ddMMyy"
                            valorFormatado = Format(Date.Now, formato)
                        Else
                            ' Values that are not numeric, including "", replace the tag with an
                            ' empty string. Numeric values are formatted as integers with the
                            ' tag's own format.
                            If IsNumeric(valor) Then
                                valorInt = Convert.ToInt32(valor)
                                valorFormatado = Format(valorInt, formato)
                            Else
                                valorFormatado = ""
                            End If
                        End If

                        ' Replace is case-sensitive on the exact tag text, so every identical copy
                        ' is filled in a single pass.
                        nome = nome.Replace(tagOriginal, valorFormatado)
                        posicaoInicio = posicaoTagComFormato + valorFormatado.Length

                    Else

                        ' Resumes just past the skipped tag's "[" so the next occurrence can still
                        ' be found.
                        posicaoInicio = posicaoInicioFormato + 1

                    End If

                Else

                    ehOPrimeiro = False

                End If

            Else

                ehOPrimeiro = False

            End If

        End While

    End Sub

    ''' <summary>
    ''' Builds the payment file name only from a non-empty template of the single matching location.
    ''' Unlike RetornaNomeCobranca, it has no default pattern and returns "" otherwise.
    ''' </summary>
    Public Function RetornaNomePagamento(ByVal tipoCobranca As Byte, ByVal empresa As Short,
                                         ByVal banco As Short, ByVal conta As String, ByVal agencia As String,
                                         ByVal contador As Short) As String

        Dim locafArquivosBc As New LocalArquivoBancario
        Dim nome As String = ""

        locafArquivosBc = ConsultarLocaisArquivosBancarios(2, empresa, 0, banco, conta, 0, False, tipoCobranca, True)

        ' Concatenating "" turns a Nothing template into an empty string before the comparison.
        If locafArquivosBc.RowCount = 1 And (locafArquivosBc.NomeArquivo_clab & "") <> "" Then
            nome = locafArquivosBc.NomeArquivo_clab
            PreencheTagsComFormato(nome, "<banco[", banco)
            If InStr(1, conta, "-", CompareMethod.Text) > 0 Then
                PreencheTagsComFormato(nome, "<conta[", Left(conta, (InStr(1, conta, "-", CompareMethod.Text) - 1)))
                PreencheTagsComFormato(nome, "<digitoconta[", Right(conta, (conta.Length - InStr(1, conta, "-", CompareMethod.Text))))
            Else
                PreencheTagsComFormato(nome, "<conta[", conta)
                PreencheTagsComFormato(nome, "<digitoconta[", "")
            End If
            If InStr(1, agencia, "-", CompareMethod.Text) > 0 Then
                PreencheTagsComFormato(nome, "<agencia[", Left(agencia, (InStr(1, agencia, "-", CompareMethod.Text) - 1)))
                PreencheTagsComFormato(nome, "<digitoagencia[", Right(agencia, (agencia.Length - InStr(1, agencia, "-", CompareMethod.Text))))
            Else
                PreencheTagsComFormato(nome, "<agencia[", agencia)
                PreencheTagsComFormato(nome, "<digitoagencia[", "")
            End If
            PreencheTagsComFormato(nome, "<data[", "")
            PreencheTagsComFormato(nome, "<contador[", contador)
        End If

        Return nome

    End Function

#End Region '/ RetornaCampos

#Region "Código oriundo de gerência já aposentada que era base de partes da interface"

    ''' <summary>
    ''' tipoArquivo feeds an IN filter, so it can hold a comma list of file types. Only locations
    ''' whose return path is neither null nor empty are loaded, and only with their number and
    ''' return path columns.
    ''' </summary>
    Public Function ConsultarLocArmazBancarioComCaminhoDeRetorno(ByVal tipoArquivo As String) As LocalArquivoBancario

        Dim loc As New LocalArquivoBancario
        Try

            loc.Query.AddResultColumn(LocalArquivoBancario.ColumnNames.NumLocArqBancario_clab)
            loc.Query.AddResultColumn(LocalArquivoBancario.ColumnNames.CaminhoRetorno_clab)

            loc.Query.AddWhereParemeter(WhereParameter.Conj.And_, LocalArquivoBancario.ColumnNames.TipoArq_clab,
                                        SqlDbType.Int, WhereParameter.Operand.In,
                                        tipoArquivo)

            loc.Query.AddWhereParemeter(WhereParameter.Conj.And_, LocalArquivoBancario.ColumnNames.CaminhoRetorno_clab,
                                        SqlDbType.VarChar, WhereParameter.Operand.IsNotNull, "")

            loc.Query.AddWhereParemeter(WhereParameter.Conj.And_, LocalArquivoBancario.ColumnNames.CaminhoRetorno_clab,
                                        SqlDbType.VarChar, WhereParameter.Operand.NotEqual, "")

            loc.Query.Load("AND")

            Return loc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the location exists, UtilizarPadraoBanco is not True, and it has a
    ''' non-empty file name. An empty result returns False.
    ''' </summary>
    Public Function ConsultarLocArmazBancarioComNomeArqRemessa(ByVal codigoLocal As String) As Boolean

        Dim loc As New LocalArquivoBancario

        Try

            Dim retorno As Boolean = False

            loc.Query.AddResultColumn(LocalArquivoBancario.ColumnNames.NumLocArqBancario_clab)
            loc.Query.AddResultColumn(LocalArquivoBancario.ColumnNames.NomeArquivo_clab)
            loc.Query.AddResultColumn(LocalArquivoBancario.ColumnNames.UtilizarPadraoBanco_clab)

            loc.Query.AddWhereParemeter(WhereParameter.Conj.And_, LocalArquivoBancario.ColumnNames.NumLocArqBancario_clab,
                                        SqlDbType.Int, WhereParameter.Operand.Equal,
                                        codigoLocal)

            loc.Query.Load("AND")

            If loc.DefaultView.EOF Then
                retorno = False
            ElseIf loc.DefaultView.Fields(LocalArquivoBancario.ColumnNames.UtilizarPadraoBanco_clab).Value = True Then
                retorno = False
            ElseIf (loc.DefaultView.Fields(LocalArquivoBancario.ColumnNames.NomeArquivo_clab).Value & "") <> "" Then
                retorno = True
            End If

            Return retorno

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Loads the distinct company and bank pairs, plus the account when blnConta is set, that are
    ''' linked to the location.
    ''' </summary>
    Public Function ValidaBancoLocalArqBancario(ByVal codigoLocal As Integer, Optional ByVal blnConta As Boolean = False) As CCorrenteLocalArquivo
        Dim loc As New CCorrenteLocalArquivo
        Try
            loc.Query.AddResultColumn(CCorrenteLocalArquivo.ColumnNames.Empresa_cla)
            loc.Query.AddResultColumn(CCorrenteLocalArquivo.ColumnNames.Numero_cla)
            If blnConta Then
                loc.Query.AddResultColumn(CCorrenteLocalArquivo.ColumnNames.Conta_cla)
            End If

            ' The inner join on company, bank and account drops links whose account has no
            ' matching CCorrente row. The account join applies even when blnConta is False.
            loc.Joins.Add(CCorrenteLocalArquivo.JoinColumn.CCorrente, JoinParameter.enumJoinType.INNER)

            loc.Joins(CCorrenteLocalArquivo.JoinColumn.CCorrente).Empresa_cla.JoinColumn = CCorrente.ColumnNames.Empresa_banco
            loc.Joins(CCorrenteLocalArquivo.JoinColumn.CCorrente).Numero_cla.JoinColumn = CCorrente.ColumnNames.Numero_banco
            loc.Joins(CCorrenteLocalArquivo.JoinColumn.CCorrente).Conta_cla.JoinColumn = CCorrente.ColumnNames.Conta_banco

            loc.Query.AddWhereParemeter(WhereParameter.Conj.And_, CCorrenteLocalArquivo.ColumnNames.NumLocArqBancario_cla,
                                           SqlDbType.Int, WhereParameter.Operand.Equal, codigoLocal)
            ' Grouping on the selected columns makes each returned row a distinct combination.
            loc.Query.AddGroupBy(CCorrenteLocalArquivo.ColumnNames.Empresa_cla)
            loc.Query.AddGroupBy(CCorrenteLocalArquivo.ColumnNames.Numero_cla)
            If blnConta Then
                loc.Query.AddGroupBy(CCorrenteLocalArquivo.ColumnNames.Conta_cla)
            End If
            loc.Query.Load("AND")

            Return loc

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
