' Helpers for the sale import. They convert numbers and recordsets, cap the inconsistency log, and
' read the highest sale numbers from Vendas, VendasRecebidas and the import staging table. They
' also map each imported sale's original number to its new one. That map can be applied to boleto
' installments; a comment linked to each new sale records who imported it and from where; and
' NumControl can be reset to the highest sale number so later numbering continues from there.
' Whether NumControl is kept per company and project or as one general counter comes from a
' configuration flag, and several lookups on the shared connection Cnuau swallow errors and return
' 0.
Imports System.Data.OleDb
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda

Namespace Importacao

    Partial Public Class ImportacaoVenda

        ''' <summary>
        ''' Turns text like "1.5E-3" into a decimal without relying on the parser's exponent
        ''' support. The mantissa's digits are joined after "0," plus (exponent - 1) zeros: "1.5E-3"
        ''' gives "0,0015", so 0.0015 where the comma is the decimal separator. Only negative
        ''' exponents ("E-") take this path; everything else goes to CDec with "." read as the
        ''' decimal point, as the mantissa is.
        ''' </summary>
        Private Function ConverterNumeroComNotacaoExponencialParaDecimal(NumeroExp As String) As Decimal
            Dim NumeroConv As String = ""
            Dim Expoente As Integer = 0
            Dim PosicaoDoExpoente As Integer = 0

            ' InStr is 1-based, so the position it returns minus one is both the mantissa's length
            ' and the 0-based index of "E". A result of 0 means the text has no negative exponent.
            PosicaoDoExpoente = InStr(NumeroExp, "E-")
            Dim num As Decimal = 0

            If PosicaoDoExpoente > 0 Then
                ' Worked example for "-2.5E-2": the position is 5, so Substring(0, 4) gives
                ' "-2.5", which reads as -2.5 once "." becomes ",".
                num = CDec(NumeroExp.Substring(0, PosicaoDoExpoente - 1).Replace(".", ","))
                ' Reads everything after "E-", starting at 0-based index position + 1. In
                ' "-2.5E-2" that is index 6, which gives exponent 2. A non-integer tail makes CInt
                ' throw.
                Expoente = CInt(NumeroExp.Substring((PosicaoDoExpoente + "E-".Length) - 1))
                ' The sign is written separately, and the digits come from the absolute value with
                ' its separators removed. So -2.5 gives "25", one padding zero, and "-0,025". An
                ' exponent of 1 pads nothing ("1.5E-1" gives "0,15"). An exponent of 0 hands
                ' StrDup a count of -1, which it rejects with an exception.
                NumeroConv = If(num < 0, "-", "") & "0," & StrDup(Expoente - 1, "0") & Math.Abs(num).ToString().Replace(",", "").Replace(".", "")
            Else
                ' The Decimal result is stored in the String variable, so it is turned back into
                ' text here and parsed again by the final CDec.
                NumeroConv = CDec(NumeroExp.Replace(".", ","))
            End If

            Return CDec(NumeroConv)
        End Function

        ''' <summary>
        ''' Returns False once the inconsistency list holds 5000 or more entries, telling the caller
        ''' the limit is reached. The warning header is inserted only by the first call that reaches
        ''' the limit, because OcorreuErroDeLimiteDeInconsistencias stays True afterwards.
        ''' </summary>
        Private Function ValidarTamanhoListaInconsistencias() As Boolean
            Try
                If _inconsistencias.Count >= 5000 Then

                    If Not OcorreuErroDeLimiteDeInconsistencias Then

                        Dim erro As String = String.Empty

                        erro = "** O LOG DE INCONSISTÊNCIAS CHEGOU AO TAMANHO MÁXIMO PERMITIDO. ** " & vbCrLf &
                               "POR FAVOR, RESOLVA OS TIPOS DE INCONSISTÊNCIAS ABAIXO DE FORMA " & vbCrLf &
                               "QUE SEJA POSSÍVEL CONTINUAR O PROCESSO DE IMPORTAÇÃO."
                        ' Index 0 puts the warning above every collected entry. The list then
                        ' holds one more than the limit, so later checks still return False.
                        _inconsistencias.Insert(0, erro)
                        OcorreuErroDeLimiteDeInconsistencias = True
                    End If

                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies an ADO recordset into a new DataTable through the DAL helper, so callers can work
        ''' with DataTable rows instead of the recordset.
        ''' </summary>
        Private Function ConverterRecordSetParaDataTable(ByVal objRS As UAUADODB.Recordset) As DataTable
            Dim objDataTable As New DataTable

            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(objDataTable, objRS)

            Return objDataTable
        End Function

        ''' <summary>
        ''' Reads the general setting wcontrolenumven, which defaults to "0". A value of "0" selects
        ''' numbering per company and project; any other value selects one general counter. If the
        ''' read throws, the per-company-and-project value set before the Try is returned.
        ''' </summary>
        Public Function RetonarTipoGerenciamentoNumControl() As EnumTipoGerenciamentoNumControl
            Dim TipoGerenciamentoNumControl As EnumTipoGerenciamentoNumControl = EnumTipoGerenciamentoNumControl.PorEmpresaEObra
            Dim gerConf As New GerConfiguracoesUAU
            Try
                If gerConf.ConsultarConfigGerais("ConfGeral", "wcontrolenumven", "0") = "0" Then
                    TipoGerenciamentoNumControl = EnumTipoGerenciamentoNumControl.PorEmpresaEObra
                Else
                    TipoGerenciamentoNumControl = EnumTipoGerenciamentoNumControl.Geral
                End If
            Catch
            End Try
            Return TipoGerenciamentoNumControl
        End Function

        ''' <summary>
        ''' Returns the highest sale number already used by one company and project across both
        ''' Vendas and VendasRecebidas, so a number taken by a received sale also counts. Any error,
        ''' whether in the query or in the parse, is swallowed and yields 0.
        ''' </summary>
        Public Function RetornarUltimoNumeroVenda(Empresa As Int16, Obra As String) As Integer
            Dim NumeroDaVenda As Integer = 0
            Dim rsVendas As New UAUADODB.Recordset
            Try
                ' The project goes into a quoted SQL literal with its single quotes doubled, so
                ' O'BRA becomes 'O''BRA'. The company is concatenated as a number.
                rsVendas.Open("SELECT MAX(Num_Ven) AS UltimaVenda FROM " &
                              "(SELECT Empresa_ven, Obra_Ven, Num_Ven " &
                              "FROM Vendas  " &
                              "UNION " &
                              "SELECT Empresa_vrec, Obra_VRec, Num_Vrec " &
                              "FROM VendasRecebidas ) Vendas WHERE Empresa_Ven = " & Empresa & " AND Obra_Ven = '" & Replace(Obra, "'", "''") & "'", Cnuau,
                              UAUADODB.CursorTypeEnum.adOpenStatic, UAUADODB.LockTypeEnum.adLockReadOnly)
                ' MAX returns one row, so EOF is false whenever the query succeeds. The value 1
                ' applies only if no row comes back.
                If Not rsVendas.EOF Then
                    NumeroDaVenda = Integer.Parse(rsVendas.Fields(0).Value)
                Else
                    NumeroDaVenda = 1
                End If
                rsVendas.Close
                rsVendas = Nothing
            Catch ex As Exception
            End Try
            Return NumeroDaVenda
        End Function

        ''' <summary>
        ''' Same lookup as RetornarUltimoNumeroVenda but over every company and project, for the
        ''' general numbering mode. Errors here also give 0.
        ''' </summary>
        Public Function RetornarUltimoNumeroVendaGeral() As Integer
            Dim NumeroDaVenda As Integer = 0
            Dim rsVendas As New UAUADODB.Recordset
            Try
                rsVendas.Open("SELECT MAX(Num_Ven) AS UltimaVenda FROM " &
                              "(SELECT Empresa_ven, Obra_Ven, Num_Ven " &
                              "FROM Vendas " &
                              "UNION " &
                              "SELECT Empresa_vrec, Obra_VRec, Num_Vrec " &
                              "FROM VendasRecebidas) Vendas", Cnuau,
                              UAUADODB.CursorTypeEnum.adOpenStatic, UAUADODB.LockTypeEnum.adLockReadOnly)
                If Not rsVendas.EOF Then
                    NumeroDaVenda = Integer.Parse(rsVendas.Fields(0).Value)
                Else
                    NumeroDaVenda = 1
                End If
                rsVendas.Close
                rsVendas = Nothing
            Catch ex As Exception
            End Try
            Return NumeroDaVenda
        End Function

        ''' <summary>
        ''' Counts the rows for one company and project in the sales staging table named by
        ''' TabelaImportacao(PLAN_VENDAS). An error gives 0.
        ''' </summary>
        Private Function RetornarQuantidadeVendasAImportarEmpresaObra(Empresa As Int16, Obra As String) As Integer
            Dim QuantidadeVendasAImportar As Integer = 0
            Dim rsVendas As New UAUADODB.Recordset
            Try
                rsVendas.Open(String.Format("SELECT COUNT(*) AS QTD FROM {0} WHERE Empresa_Ven = {1} AND Obra_Ven = '{2}'", TabelaImportacao(PLAN_VENDAS), Empresa, Replace(Obra, "'", "''")), Cnuau,
                              UAUADODB.CursorTypeEnum.adOpenStatic, UAUADODB.LockTypeEnum.adLockReadOnly)
                If Not rsVendas.EOF Then
                    QuantidadeVendasAImportar = Integer.Parse(rsVendas.Fields(0).Value)
                Else
                    QuantidadeVendasAImportar = 0
                End If
                rsVendas.Close
                rsVendas = Nothing
            Catch ex As Exception
            End Try
            Return QuantidadeVendasAImportar
        End Function

        ''' <summary>
        ''' Highest sale number in the staging table for one company and project, with the same
        ''' quoting, fallbacks and error handling as RetornarUltimoNumeroVenda.
        ''' </summary>
        Private Function RetonarMaiorNumeroVendaTabelaTemporaria(Empresa As Int16, Obra As String) As Integer
            Dim NumeroDaVenda As Integer = 0
            Dim rsVendas As New UAUADODB.Recordset
            Try
                rsVendas.Open(String.Format("SELECT MAX(Num_Ven) AS UltimaVenda FROM {0} WHERE Empresa_Ven = {1} AND Obra_Ven = '{2}'", TabelaImportacao(PLAN_VENDAS), Empresa, Replace(Obra, "'", "''")), Cnuau,
                              UAUADODB.CursorTypeEnum.adOpenStatic, UAUADODB.LockTypeEnum.adLockReadOnly)
                If Not rsVendas.EOF Then
                    NumeroDaVenda = Integer.Parse(rsVendas.Fields(0).Value)
                Else
                    NumeroDaVenda = 1
                End If
                rsVendas.Close
                rsVendas = Nothing
            Catch ex As Exception
            End Try
            Return NumeroDaVenda
        End Function

        ''' <summary>
        ''' Scans every mapping for an entry that matches the company, the project (compared
        ''' ignoring case) and the original number, and returns its NovoNumVenda. The loop does not
        ''' stop at a match, so among duplicates the last one wins, and with no match the result is
        ''' 0. No return type is declared, so the value is returned as Object.
        ''' </summary>
        Private Function RetornarNovoNumVenda(Empresa As Int16, Obra As String, NumeroVenda As Integer, DicionarioChavesVendasAImportar As Dictionary(Of Integer, DTOChaveVendaAImportar))
            Dim NovoNumeroVenda As Integer = 0
            For Each ChaveDTO As DTOChaveVendaAImportar In DicionarioChavesVendasAImportar.Values
                If ChaveDTO.Empresa = Empresa And String.Compare(ChaveDTO.Obra, Obra, True) = 0 Then
                    If ChaveDTO.NumVenda = NumeroVenda Then
                        NovoNumeroVenda = ChaveDTO.NovoNumVenda
                    End If
                End If
            Next
            Return NovoNumeroVenda
        End Function

        ''' <summary>
        ''' Uses the same match as RetornarNovoNumVenda but returns the dictionary key of the
        ''' matching entry, or -1 when none matches, so the caller can read the entry with Item. An
        ''' entry stored under key -1 could not be told apart from no match.
        ''' </summary>
        Private Function RetornarKeyDTOChaveVendaAImportar(Empresa As Int16, Obra As String, NumeroVenda As Integer, DicionarioChavesVendasAImportar As Dictionary(Of Integer, DTOChaveVendaAImportar)) As Integer
            Dim chaveDTO As Integer = -1
            For Each KeyValeuChaveDTO As KeyValuePair(Of Integer, DTOChaveVendaAImportar) In DicionarioChavesVendasAImportar
                If KeyValeuChaveDTO.Value.Empresa = Empresa And String.Compare(KeyValeuChaveDTO.Value.Obra, Obra, True) = 0 Then
                    If KeyValeuChaveDTO.Value.NumVenda = NumeroVenda Then
                        chaveDTO = KeyValeuChaveDTO.Key
                    End If
                End If
            Next
            Return chaveDTO
        End Function

        ''' <summary>
        ''' Rewrites the sale number on each boleto installment whose company, project and number
        ''' match an import mapping, so the installment points to the renumbered sale. Installments
        ''' without a match keep their number. The company comes from the boleto and the project
        ''' from each installment, and the installment objects are changed in place.
        ''' </summary>
        Private Sub AtualizarNumerosDasVendasNosBoletos(ByRef listaDeBoletos As List(Of Boleto), DicionarioChavesVendasAImportar As Dictionary(Of Integer, DTOChaveVendaAImportar))
            Dim chaveDTO As Integer
            Try
                chaveDTO = 0
                For Each itemListaBoletos As Boleto In listaDeBoletos
                    For Each parcelaBoleto As ParcelaBoleto In itemListaBoletos.ParcelasBoleto
                        chaveDTO = RetornarKeyDTOChaveVendaAImportar(itemListaBoletos.Empresa, parcelaBoleto.Obra, parcelaBoleto.NumeroDaVenda, DicionarioChavesVendasAImportar)
                        ' -1 is the no-match value returned by RetornarKeyDTOChaveVendaAImportar.
                        If chaveDTO <> -1 Then
                            parcelaBoleto.NumeroDaVenda = DicionarioChavesVendasAImportar.Item(chaveDTO).NovoNumVenda
                        End If
                    Next
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds a user comment that records how the sale was created. The title follows the form
        ''' "VENDAS 15-OBRA1" for sale 15 of project OBRA1, and the same title is then passed to
        ''' AtualizarVinculos with the Vendas attachment type and the company. Errors are swallowed,
        ''' so a failed comment does not interrupt the caller.
        ''' </summary>
        Private Sub GravarComentarioVendaImportada(usrLogin As String, Empresa As Int16, Obra As String, NumeroVenda As Integer, NumeroVendaOrig As Integer, CaminhoArquivoVenda As String, Optional importacaoViaApi As Boolean = False)
            Dim Descricao As String = String.Empty
            Dim Titulo As String = String.Empty
            Dim gerAnx As New GerAnexo
            Try
                Titulo = "VENDAS " & NumeroVenda & "-" & Obra
                Descricao = "******************************************************************************" & vbCrLf
                Descricao &= "Venda criada através da importação de vendas em " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " pelo usuário:  " & usrLogin & vbCrLf
                Descricao &= "Número da venda original: " & NumeroVendaOrig & vbCrLf

                ' An API import has no file path, so the comment names the integration instead.
                If importacaoViaApi Then
                    Descricao &= "Importação realizada via integração UAUAPI." & vbCrLf
                Else
                    Descricao &= "Arquivo de importação: " & CaminhoArquivoVenda & vbCrLf
                End If

                Descricao &= "******************************************************************************"
                gerAnx.InserirComentario(GerAnexo.TipoComentario.Usuario, Titulo, Descricao, Now, usrLogin, Empresa)
                gerAnx.AtualizarVinculos(GerAnexo.TipoAnexo.Vendas, Titulo, Empresa)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sets NumControl to the highest sale number now found in Vendas and VendasRecebidas, so
        ''' later numbering continues after the imported sales. Only existing NumControl rows are
        ''' updated, and a missing key stays missing because nothing is inserted.
        ''' </summary>
        Private Sub ResetaNumControl(TipoGerenciamentoNumControl As EnumTipoGerenciamentoNumControl)
            Dim rsVendas As New UAUADODB.Recordset
            Dim Empresa As Short = 0
            Dim Obra As String = String.Empty
            Dim UltimoNumero As Integer = 0

            Try
                If TipoGerenciamentoNumControl = EnumTipoGerenciamentoNumControl.PorEmpresaEObra Then
                    ' Only the company/project pairs present in the staging table are reset. Each
                    ' pair's counter key has the form Empresa-VENDAS-Obra, for example
                    ' "1-VENDAS-OBRA1".
                    rsVendas.Open("SELECT DISTINCT Empresa_Ven, Obra_Ven FROM " & TabelaImportacao(PLAN_VENDAS) & " ORDER BY Empresa_Ven ASC, Obra_Ven ASC", Cnuau, 0, 3)
                    While rsVendas.EOF = False
                        Empresa = Int16.Parse(rsVendas.Fields("Empresa_Ven").Value)
                        Obra = rsVendas.Fields("Obra_Ven").Value
                        UltimoNumero = RetornarUltimoNumeroVenda(Empresa, Obra)
                        ' The inner Try lets a failed update skip only that pair while the loop
                        ' moves on to the rest.
                        Try
                            Cnuau.Execute(String.Format("UPDATE NumControl SET UltimoNum_Nc = {0} " &
                                                    " WHERE Chave_Nc = '{1}-VENDAS-{2}'", UltimoNumero, Empresa, Replace(Obra, "'", "''")))
                        Catch
                        End Try
                        rsVendas.MoveNext()
                    End While
                    rsVendas.Close()
                Else
                    ' The general mode keeps one counter under the key NUMVENGERAL. A single
                    ' statement sets it to the larger of the two tables' maximum sale numbers.
                    Cnuau.Execute("UPDATE NumControl SET UltimoNum_Nc = (SELECT MAX(Num_Ven) FROM (SELECT MAX(Num_Ven) AS Num_Ven FROM Vendas" &
                                  " UNION SELECT MAX(Num_Vrec) AS Num_Ven FROM VendasRecebidas) AS Vendas) WHERE Chave_Nc = 'NUMVENGERAL'")
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Writes the import comment for each imported sale. When renumbering was on, v.Numero
        ''' holds the new number and the original is looked up in the de-para dictionary. Otherwise
        ''' the number was kept, so it serves as both.
        ''' </summary>
        Private Sub GravarComentarioListaDeVendasImportadasXML(listaVendas As List(Of ObjetosDeNegocio.Venda.Venda), dto As DTOImportacaoVenda,
                                                               dicionarioDeParaDeVendas As Dictionary(Of String, Integer), Optional importacaoViaApi As Boolean = False)
            Dim numeroVendaOriginal As Integer = 0
            For Each v As ObjetosDeNegocio.Venda.Venda In listaVendas
                If dto.AlterarNumeracaoDasVendas Then
                    numeroVendaOriginal = RetornarNumeroVendaOriginal(v.Empresa, v.Obra, v.Numero, dicionarioDeParaDeVendas)
                Else
                    numeroVendaOriginal = v.Numero
                End If
                GravarComentarioVendaImportada(dto.UsuarioDaImportacao, v.Empresa, v.Obra, v.Numero, numeroVendaOriginal, dto.CaminhoArquivoVenda, importacaoViaApi)
            Next
        End Sub

        ''' <summary>
        ''' Finds a sale's original number in the de-para dictionary, whose keys have the form
        ''' Empresa|Obra|OriginalNumber and whose values are the new numbers. For example, with the
        ''' key "1|OBRA1|7" holding 15, the call (1, "obra1", 15) builds the prefix "1|OBRA1|",
        ''' matches, and returns 7. With no match it returns 0.
        ''' </summary>
        Private Function RetornarNumeroVendaOriginal(Empresa As Integer, Obra As String, NumeroVenda As Integer, dicionarioDeParaDeVendas As Dictionary(Of String, Integer)) As Integer
            Dim chave As String
            Dim numeroVenda1 As Integer = 0
            For Each objIten As KeyValuePair(Of String, Integer) In dicionarioDeParaDeVendas
                chave = (Empresa & "|" & Obra & "|").CustomToUpper().ToString
                ' The key is matched by its prefix, which is case-sensitive. The upper-cased
                ' prefix therefore only matches keys that were stored upper-case.
                If objIten.Key.StartsWith(chave, StringComparison.Ordinal) Then
                    If objIten.Value.Equals(NumeroVenda) Then
                        ' The third part of the key is text, converted implicitly to Integer. The
                        ' first matching entry ends the search.
                        numeroVenda1 = objIten.Key.Split("|")(2)
                        Exit For
                    End If
                End If
            Next

            Return numeroVenda1
        End Function

        ''' <summary>
        ''' Cleans the text fields of a receipt in place. A field with an XxxSpecified flag is
        ''' changed only when that flag is True and the value is not blank, so absent or empty
        ''' fields stay exactly as read. UsuarioResponsavel, HistoricoContabil and
        ''' CategControleFinancDeposito have no flag and are checked only for blank. Agency,
        ''' account, cheque and summary numbers use the Numeral mode, free text uses
        ''' StringAZ_Numeros_EspacoLimitePontosEspecificos, and user names use
        ''' TrocarCaracteresEspeciais.
        ''' </summary>
        Private Sub RemoveEspacoEmBrancoRecebimento(ByRef recebimento As Recebimento)
            Try
                If recebimento.Tipo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(recebimento.Tipo) Then
                    ' Tipo is upper-cased with CustomToUpper before the character filter runs on
                    ' it.
                    recebimento.Tipo = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.Tipo.CustomToUpper, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.AgenciaDepositoSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.AgenciaDeposito) Then
                    recebimento.AgenciaDeposito = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.AgenciaDeposito, TipoVerificacao.Numeral)
                End If
                If recebimento.ContaDepositoSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.ContaDeposito) Then
                    recebimento.ContaDeposito = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.ContaDeposito, TipoVerificacao.Numeral)
                End If
                If recebimento.ChequeNumeroSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.ChequeNumero) Then
                    recebimento.ChequeNumero = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.ChequeNumero, TipoVerificacao.Numeral)
                End If
                If recebimento.ChequeAgenciaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.ChequeAgencia) Then
                    recebimento.ChequeAgencia = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.ChequeAgencia, TipoVerificacao.Numeral)
                End If
                If recebimento.ChequeContaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.ChequeConta) Then
                    recebimento.ChequeConta = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.ChequeConta, TipoVerificacao.Numeral)
                End If
                If recebimento.UsuarioCadastroSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.UsuarioCadastro) Then
                    recebimento.UsuarioCadastro = MetodosGerais.TrocarCaracteresEspeciais(recebimento.UsuarioCadastro)
                End If
                If Not String.IsNullOrWhiteSpace(recebimento.UsuarioResponsavel) Then
                    recebimento.UsuarioResponsavel = MetodosGerais.TrocarCaracteresEspeciais(recebimento.UsuarioResponsavel)
                End If
                If recebimento.DescricaoSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.Descricao) Then
                    recebimento.Descricao = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.Descricao, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If Not String.IsNullOrWhiteSpace(recebimento.HistoricoContabil) Then
                    recebimento.HistoricoContabil = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.HistoricoContabil, TipoVerificacao.Numeral)
                End If
                If Not String.IsNullOrWhiteSpace(recebimento.CategControleFinancDeposito) Then
                    recebimento.CategControleFinancDeposito = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.CategControleFinancDeposito, TipoVerificacao.Numeral)
                End If
                If recebimento.NSUSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.NSU) Then
                    recebimento.NSU = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.NSU, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.NumeroReferenciaSpecified And Not String.IsNullOrWhiteSpace(recebimento.NumeroReferencia) Then
                    recebimento.NumeroReferencia = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.NumeroReferencia, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If

                If recebimento.CodigoAutorizacaoSpecified And Not String.IsNullOrWhiteSpace(recebimento.CodigoAutorizacao) Then
                    recebimento.CodigoAutorizacao = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.CodigoAutorizacao, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.NumeroResumoVendasSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.NumeroResumoVendas) Then
                    recebimento.NumeroResumoVendas = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.NumeroResumoVendas, TipoVerificacao.Numeral)
                End If
                If recebimento.UsuarioEntradaSaidaSpecified = True And (Not String.IsNullOrWhiteSpace(recebimento.UsuarioEntradaSaida)) Then
                    recebimento.UsuarioEntradaSaida = MetodosGerais.TrocarCaracteresEspeciais(recebimento.UsuarioEntradaSaida)
                End If
                If recebimento.NaturezaEntradaSaidaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.NaturezaEntradaSaida) Then
                    recebimento.NaturezaEntradaSaida = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.NaturezaEntradaSaida, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.CapEntradaSaidaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.CapEntradaSaida) Then
                    recebimento.CapEntradaSaida = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.CapEntradaSaida, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If

                If recebimento.NumeroDocumentoEntradaSaidaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.NumeroDocumentoEntradaSaida) Then
                    recebimento.NumeroDocumentoEntradaSaida = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.NumeroDocumentoEntradaSaida, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.EmissaoEntradaSaidaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.EmissaoEntradaSaida) Then
                    recebimento.EmissaoEntradaSaida = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.EmissaoEntradaSaida, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                If recebimento.HistoricoLancamentoEntradaSaidaSpecified = True And Not String.IsNullOrWhiteSpace(recebimento.HistoricoLancamentoEntradaSaida) Then
                    recebimento.HistoricoLancamentoEntradaSaida = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(recebimento.HistoricoLancamentoEntradaSaida, TipoVerificacao.StringAZ_Numeros_EspacoLimitePontosEspecificos)
                End If
                ' ChequeBanco is only trimmed, with no blank check. VB's Trim returns an empty
                ' string for Nothing, so a bank that is specified but missing becomes "".
                If recebimento.ChequeBancoSpecified = True Then
                    recebimento.ChequeBanco = Trim(recebimento.ChequeBanco)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
