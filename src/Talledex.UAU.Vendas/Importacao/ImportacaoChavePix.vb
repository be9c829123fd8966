' Imports Pix key records from an Excel sheet and also produces a blank template sheet with the
' same columns. RetornarColunasExcelChavePix defines the expected columns and is loaded into
' _camposChavePix by both public methods, so the template and the layout check agree. The import
' loads the sheet into an ADO recordset and rejects it if its headers do not match. It then checks
' each row against the database and the field rules, collecting the valid rows, and writes them in
' one transaction only when no message was set. Problems with the data come back in
' ResultadoExecucao.Mensagem, while exceptions are rethrown.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports System.Environment
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Importacao
''' <summary>
''' The ComClass attribute exposes the public methods to COM callers.
''' </summary>
<ComClass()>
Public Class ImportacaoChavePix : Implements IDisposable

    ''' <summary>
    ''' Holds the expected column list. Each public method refills it before use, and
    ''' ValidarLayoutColunasDoRs reads it, so that check depends on the refill having run first.
    ''' </summary>
    Private _camposChavePix As New List(Of CampoChavePix)()

    ''' <summary>
    ''' A non-empty Mensagem signals failure to the caller. When the layout check fails, no row is
    ''' read and nothing is written.
    ''' </summary>
    Public Function ImportarChavesPix(caminho As String, ByRef usuarioLogado As String) As ResultadoExecucao
        Dim ret As New ResultadoExecucao()
        Dim ger As New GerPlanejamento()
        Dim rs As New Recordset
        Dim listaChavesPixInserir As New List(Of CCordordeNexavePixInfo)

        Try

            _camposChavePix = RetornarColunasExcelChavePix()

            rs = ger.CarregarRsExcelSemDriverEx(caminho, "", "*", "", 1)

            If Not ValidarLayoutColunasDoRs(rs) Then
                ret.Mensagem = "As colunas do arquivo não estão definidas conforme o modelo esperado."
                Return ret
            End If

            ValidarInformacoesColunasExcel(rs, ret, listaChavesPixInserir, usuarioLogado)

            ' Any message set while validating blocks the whole write, including one from a
            ' database check on a skipped row. Either every collected row is written or none is.
            If ret.Mensagem = "" Then
                GravarChavesPix(listaChavesPixInserir)
            End If

            Return ret
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Wraps every insert in one thread-level transaction. If any insert throws, all rows inserted
    ''' so far are rolled back and the exception is rethrown. An empty list only begins and commits
    ''' the transaction.
    ''' </summary>
    Private Sub GravarChavesPix(listaChavesPixInserir As List(Of CCordordeNexavePixInfo))
        Dim trans = TransactionMgr.ThreadTransactionMgr()
        Try
            trans.BeginTransaction()
            Dim ger As New GerCCordordeNexavePix()
            For Each cChavePix In listaChavesPixInserir
                ger.InserirChavePix(cChavePix)
            Next
            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks the recordset once, filling listaChavesPixInserir and chavesPixAdicionadas. Each check
    ''' assigns Mensagem rather than appending to it, so when a row fails several checks only the
    ''' last text remains. For example, an empty Tipo together with a repeated Chave reports only
    ''' the duplicate key.
    ''' </summary>
    Private Sub ValidarInformacoesColunasExcel(recordSet As Recordset, ByRef resultado As ResultadoExecucao, ByRef listaChavesPixInserir As List(Of CCordordeNexavePixInfo), ByRef usuarioLogado As String)
        Try
            ' Keys already seen in this sheet, used to reject a key that repeats within the file.
            ' The comparison is exact and case-sensitive.
            Dim chavesPixAdicionadas As New List(Of String)
            Dim linhaExcel As Integer = 1

            While Not recordSet.EOF
                ' The database checks run before the field checks when company and bank are numeric.
                ' A row whose account is unknown or whose key is already registered is skipped and
                ' not added to the list.
                ' An empty cell is read as DBNull, and & "" turns it into an empty string.
                If Not IsNumeric(recordSet.Fields("EMPRESA").Value) OrElse Not IsNumeric(recordSet.Fields("BANCO").Value) OrElse ValidaCamposNoBancoDeDados(recordSet.Fields("CONTA").Value & "", recordSet.Fields("EMPRESA").Value, recordSet.Fields("BANCO").Value, recordSet.Fields("CHAVE").Value & "", resultado, linhaExcel) Then

                    ' This is reached when Empresa or Banco is not numeric, or when both are
                    ' numeric and the database checks passed. Mensagem may still hold text from an
                    ' earlier skipped row, so after a database failure the next row that gets here
                    ' ends the scan.
                    ValidaCampoEmpresa(recordSet.Fields("EMPRESA").Value & "", resultado, linhaExcel)
                    ValidaCampoBanco(recordSet.Fields("BANCO").Value & "", resultado, linhaExcel)
                    ValidaCampoConta(recordSet.Fields("CONTA").Value & "", resultado, linhaExcel)
                    ValidaCampoTipo(recordSet.Fields("TIPO").Value & "", resultado, linhaExcel)
                    ValidaCampoChave(recordSet.Fields("CHAVE").Value & "", resultado, linhaExcel, chavesPixAdicionadas)
                    ' Each failing check adds its message to Mensagem. The first row that fails
                    ' any field check ends the scan.
                    If resultado.Mensagem.Length > 0 Then
                        Exit Sub
                    End If

                    ' Only rows that leave Mensagem empty are collected.
                    listaChavesPixInserir.Add(ObtemInfoExcel(recordSet, usuarioLogado))
                End If

                ' Both counters advance together, including for skipped rows, so the reported line
                ' keeps matching the record position.
                linhaExcel += 1
                recordSet.MoveNext()
            End While
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the five cells as read. DataCad_cpix gets the current local time formatted in the
    ''' current culture, and UsrCad_cpix gets the caller's user.
    ''' </summary>
    Private Function ObtemInfoExcel(recordSet As Recordset, usuarioLogado As String) As CCordordeNexavePixInfo
        Return New CCordordeNexavePixInfo With {
            .Empresa_cpix = recordSet.Fields("EMPRESA").Value,
            .Banco_cpix = recordSet.Fields("BANCO").Value,
            .Conta_cpix = recordSet.Fields("CONTA").Value,
            .TipoChave_cpix = recordSet.Fields("TIPO").Value,
            .Chave_cpix = recordSet.Fields("CHAVE").Value,
            .DataCad_cpix = Date.Now.ToString(),
            .UsrCad_cpix = usuarioLogado
        }
    End Function

    ''' <summary>
    ''' Returns False and sets Mensagem at the first check that fails. First the company, bank and
    ''' account must exist together, then the key must not be registered yet. Empresa and Banco
    ''' arrive as Integer, which is why the caller tests IsNumeric before calling.
    ''' </summary>
    Private Function ValidaCamposNoBancoDeDados(conta_banco As String, empresa_banco As Integer, numero_banco As Integer, chavePix As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer) As Boolean
        Try
            Dim ger As New GerCCordordeNexavePix

            If Not ger.ValidaCadastroEmpresaBancoConta(conta_banco, empresa_banco, numero_banco) Then
                resultado.Mensagem = String.Format("Para a linha {0} a Conta: {1}, Banco: {2}, Empresa: {3} não foi encontrado na base de dados. ", linhaExcel, conta_banco, numero_banco, empresa_banco)
                Return False
            End If

            Dim chavePixBanco As New CCordordeNexavePix()
            chavePixBanco = ger.ConsultaChavePix(chavePix)
            ' A non-empty result means the key already exists, and its stored company, bank and
            ' account are put in the message.
            If Not chavePixBanco.DefaultView.EOF Then
                resultado.Mensagem = String.Format("Para a linha {0} a Chave pix {1} já está cadastrada para Empresa: {2}, Banco: {3}, Conta: {4}.", linhaExcel, chavePix, chavePixBanco.DefaultView.Fields("Empresa_cpix").Value, chavePixBanco.DefaultView.Fields("Banco_cpix").Value, chavePixBanco.DefaultView.Fields("Conta_cpix").Value)
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The blank test comes before the numeric test, so "  " is reported as empty and "A1" as
    ''' non-numeric.
    ''' </summary>
    Private Sub ValidaCampoEmpresa(codigoEmpresa As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer)
        Try
            If String.IsNullOrWhiteSpace(codigoEmpresa) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Empresa não pode ser vazio. ", linhaExcel)
                Exit Sub
            End If
            If Not IsNumeric(codigoEmpresa) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Empresa deve ser númerico. ", linhaExcel)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs three checks in order, and each failure stops the later ones: empty, then non-numeric,
    ''' then out of range.
    ''' </summary>
    Private Sub ValidaCampoTipo(codigoTipo As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer)
        Try
            If String.IsNullOrWhiteSpace(codigoTipo) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Tipo não pode ser vazio. ", linhaExcel)
                Exit Sub
            End If
            If Not IsNumeric(codigoTipo) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Tipo deve ser númerico. ", linhaExcel)
                Exit Sub
            End If
            ' The numeric string is converted to Integer for the lookup. For example, "4" passes
            ' IsNumeric but is not between 0 and 3, so it is rejected.
            If Not New List(Of Integer) From {0, 1, 2, 3}.Contains(codigoTipo) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Tipo não é valido deve estar entre os valores (0, 1, 2, 3). ", linhaExcel)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' An empty key is reported before the duplicate test and is not added to chavesPixAdicionadas.
    ''' </summary>
    Private Sub ValidaCampoChave(chavePix As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer, ByRef chavesPixAdicionadas As List(Of String))
        Try
            If String.IsNullOrWhiteSpace(chavePix) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Chave não pode ser vazio. ", linhaExcel)
                Exit Sub
            End If
            If Not chavesPixAdicionadas.Contains(chavePix) Then
                chavesPixAdicionadas.Add(chavePix)
            Else
                resultado.Mensagem = String.Format("Para a linha {0} foi identificado que existe mais de uma chave pix com o mesmo identificador {1}. ", linhaExcel, chavePix)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same empty-then-numeric rule as ValidaCampoEmpresa.
    ''' </summary>
    Private Sub ValidaCampoBanco(codigoBanco As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer)
        Try
            If String.IsNullOrWhiteSpace(codigoBanco) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Banco não pode ser vazio. ", linhaExcel)
                Exit Sub
            End If
            If Not IsNumeric(codigoBanco) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Banco deve ser númerico. ", linhaExcel)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Conta only has to be non-blank here. Whether it exists is checked by
    ''' ValidaCamposNoBancoDeDados.
    ''' </summary>
    Private Sub ValidaCampoConta(numeroConta As String, ByRef resultado As ResultadoExecucao, ByRef linhaExcel As Integer)
        Try
            If String.IsNullOrWhiteSpace(numeroConta) Then
                resultado.Mensagem = String.Format("Para a linha {0} o campo Conta não pode ser vazio. ", linhaExcel)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes when the sheet has at least as many columns as expected and every sheet header,
    ''' ignoring case, is one of the display names; column order does not matter. A sheet with only
    ''' EMPRESA, BANCO, CONTA and TIPO fails on the count, and one that adds an OBS column fails on
    ''' the unknown name.
    ''' </summary>
    Private Function ValidarLayoutColunasDoRs(recordSet As Recordset) As Boolean
        Try
            If recordSet.Fields.Count < _camposChavePix.Count Then Return False

            For coluna = 0 To (recordSet.Fields.Count - 1)
                If _camposChavePix.FindIndex(Function(x) x.NomeExibicao.ToUpper = recordSet.Fields(coluna).Name.ToUpper) = -1 Then Return False
            Next

            Return True
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the template from the same column list the import checks against. Each display name
    ''' becomes a header with its Comentario attached.
    ''' </summary>
    Public Function GerarModeloExcelChavesPix(caminho As String) As ResultadoExecucao
        Dim planilha As New Talledex.UAU.Comp.Utilitarios.Excel.Planilha()
        Dim arquivo As New ArquivoExcel()

        Try
            _camposChavePix = RetornarColunasExcelChavePix()

            _camposChavePix.ForEach(Sub(x) planilha.AdicionarColuna(New Coluna(x.NomeExibicao, x.Comentario)))
            Return arquivo.GerarModeloExcel(caminho, planilha)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sole definition of the expected layout: NomeExibicao is the sheet header and Comentario is
    ''' the note shown in the template. The Tipo note lists the codes 0 to 3 that ValidaCampoTipo
    ''' accepts.
    ''' </summary>
    Private Function RetornarColunasExcelChavePix() As List(Of CampoChavePix)
        Dim camposChavePix As New List(Of CampoChavePix)

        Try
            camposChavePix.Add(New CampoChavePix() With {.NomeBanco = "Empresa_cpix", .NomeExibicao = "EMPRESA", .Comentario = "Código da Empresa"})
            camposChavePix.Add(New CampoChavePix() With {.NomeBanco = "Banco_cpix", .NomeExibicao = "BANCO", .Comentario = "Descrição do Banco"})
            camposChavePix.Add(New CampoChavePix() With {.NomeBanco = "Conta_cpix", .NomeExibicao = "CONTA", .Comentario = "Código da Conta"})
            camposChavePix.Add(New CampoChavePix() With {.NomeBanco = "TipoChave_cpix", .NomeExibicao = "TIPO", .Comentario = $"Tipos de Chave:{NewLine}0 - CPF/CNPJ{NewLine}1 - Telefone{NewLine}2 - Email{NewLine}3 - Aleatória"})
            camposChavePix.Add(New CampoChavePix() With {.NomeBanco = "Chave_cpix", .NomeExibicao = "CHAVE", .Comentario = "Código Chave Pix"})

            Return camposChavePix
        Catch
            Throw
        End Try
    End Function

    Private Class CampoChavePix
        Public NomeBanco As String
        Public NomeExibicao As String
        Public Comentario As String
    End Class

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so disposing only sets the flag.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
