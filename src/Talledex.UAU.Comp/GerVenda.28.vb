' Helpers for bank file locations and sale receipts, in two groups. The database lookups build
' queries on data-access objects (result columns, joins, where filters, group-by), then run
' Load("AND") and read the rows through DefaultView. The file helpers move or rename processed
' return files, and add a "(n)" suffix before the extension when the target name is taken.
' RenomearArquivo gets the extension from VerificaExtensaoArquivo. RetornaRecebimentoDaVenda
' writes its SQL by hand instead of using the query builder. Dispose only sets a flag.
Imports System.Text
Imports UAU.Comp.DrawLib.DrawPieChart
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.Negocios.Helpers
Imports UAU.Comp.ContratosVendas

Partial Public Class GerVenda
    Implements IDisposable

    ''' <summary>
    ''' Valida empresa, banco e tipo de cobrança do local de arquivo bancário.
    ''' </summary>
    ''' <param name="codigoLocal"></param>
    ''' <param name="lngEmp"></param>
    ''' <param name="strBanco"></param>
    ''' <param name="intCobranca"></param>
    ''' <param name="blnVazio"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidaEmpBcoCNABLocalArqBancario(ByVal codigoLocal As Integer, ByRef lngEmp As Int32, ByRef strBanco As String, ByRef intCobranca As Int32, Optional ByRef blnVazio As Boolean = False) As Boolean
        Dim objParam As New ParamCobrancaLocalArquivo

        Try
            ' These column names must match the Fields lookups used after the load, or reading the
            ' row fails.
            objParam.Query.AddResultColumn("Empresa_pcla")
            objParam.Query.AddResultColumn("NumeroBanco_pcb")
            objParam.Query.AddResultColumn("TipoCobrancaCbc_pcb")

            ' The inner join on company and default collection number drops any location link with
            ' no matching collection parameter.
            objParam.Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.InnerJoin)

            objParam.Joins("ParametroCobranca").Empresa_pcla.JoinColumn = "Empresa_pcb"
            objParam.Joins("ParametroCobranca").NumPadraoCobranca_pcla.JoinColumn = "Num_pcb"

            objParam.Query.AddWhereParemeter(WhereParameter.Conj.[And], "NumLocArqBancario_pcla", SqlDbType.Int, WhereParameter.Operand.Equal, codigoLocal)
            ' Grouping on the three output columns leaves one row per distinct combination. Two
            ' collection parameters with the same company, bank and collection type collapse into
            ' one row, so RecordCount counts combinations, not links.
            objParam.Query.AddGroupBy("Empresa_pcla")
            objParam.Query.AddGroupBy("NumeroBanco_pcb")
            objParam.Query.AddGroupBy("TipoCobrancaCbc_pcb")
            objParam.Query.Load("AND")

            If Not objParam.DefaultView.EOF Then
                ' Several distinct combinations make the location ambiguous: the outputs are
                ' cleared and False is returned, and blnVazio keeps whatever value the caller
                ' passed in.
                If objParam.DefaultView.RecordCount > 1 Then
                    lngEmp = 0
                    strBanco = ""
                    intCobranca = 0
                    Return False
                End If
                ' Values come from the only row and are converted implicitly to the ByRef
                ' parameter types.
                lngEmp = objParam.DefaultView.Fields("Empresa_pcla").Value
                strBanco = objParam.DefaultView.Fields("NumeroBanco_pcb").Value
                intCobranca = objParam.DefaultView.Fields("TipoCobrancaCbc_pcb").Value
                Return True
            Else
                ' With no rows the outputs are cleared and blnVazio becomes True. The function
                ' then reaches End Function and returns the default False, so callers tell "empty"
                ' apart from "ambiguous" only through blnVazio.
                lngEmp = 0
                strBanco = ""
                intCobranca = 0
                blnVazio = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub MoverArquivo(ByVal caminhoOrigem As String, ByVal caminhoDestino As String, Optional ByVal strExtensao As String = "", Optional ByVal strCaminho As String = "")
        Try
            ' The base folder is kept here because strCaminho is reused to build both subfolder
            ' paths, and both folders are created before any move.
            Dim strInicioCaminho As String = strCaminho
            'Verifica se a pasta 'Arquivos processados' existe, caso não exista ela será criada
            strCaminho = strInicioCaminho & "\Arquivos processados"
            If Not System.IO.Directory.Exists(strCaminho) Then
                System.IO.Directory.CreateDirectory(strCaminho)
            End If


            'Verifica se a pasta 'Arquivos processados com ressalvas' existe, caso não exista ela será criada
            strCaminho = strInicioCaminho & "\Arquivos processados com ressalvas"
            If Not System.IO.Directory.Exists(strCaminho) Then
                System.IO.Directory.CreateDirectory(strCaminho)
            End If

            ' Numbering starts at 1, so the first alternative name is "name(1)" plus strExtensao.
            Dim intNumeroRepeticao As Long = 1

            If System.IO.File.Exists(caminhoDestino) Then
                Dim boolContinuaLooping As Boolean = True
                ' The last four characters of the destination are dropped whatever strExtensao
                ' holds. For "C:\r\ret.txt" the base is "C:\r\ret", and with strExtensao ".txt"
                ' the candidates are "C:\r\ret(1).txt", "C:\r\ret(2).txt" and so on. With an empty
                ' strExtensao the moved file has no extension.
                Dim strNomeArquivo As String = Mid(caminhoDestino, 1, Len(caminhoDestino) - 4)
                While boolContinuaLooping
                    ' The first number with no existing file wins: if ret(1).txt exists and
                    ' ret(2).txt does not, the file moves to ret(2).txt and the loop ends.
                    If Not System.IO.File.Exists(strNomeArquivo & "(" & intNumeroRepeticao & ")" & strExtensao) Then
                        boolContinuaLooping = False
                        strNomeArquivo = strNomeArquivo & "(" & intNumeroRepeticao & ")" & strExtensao
                        My.Computer.FileSystem.MoveFile(caminhoOrigem, strNomeArquivo)
                    End If

                    intNumeroRepeticao += 1
                End While
            Else
                ' The destination is free, so the file moves under the exact name requested.
                My.Computer.FileSystem.MoveFile(caminhoOrigem, caminhoDestino)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Returns True as soon as the file opens for reading with FileShare.None, which works only
    ''' when no other handle is open on it. The Using block closes the handle before the result
    ''' reaches the caller.
    ''' </summary>
    Public Function ArquivoDisponivelParaLeitura(ByVal caminho As String,
                                                 Optional tentativas As Integer = 5,
                                                 Optional delayMs As Integer = 500) As Boolean

        ' If tentativas is zero or negative the loop never runs and the result is False. With the
        ' defaults, 5 attempts at 500 ms give at most about 2.5 seconds of waiting.
        For i As Integer = 1 To tentativas
            Try
                Using fs As New IO.FileStream(caminho,
                                          IO.FileMode.Open,
                                          IO.FileAccess.Read,
                                          IO.FileShare.None)
                    Return True
                End Using
            Catch ex As IO.IOException
                Threading.Thread.Sleep(delayMs)
            Catch
                ' Qualquer outro erro (permissão, caminho inválido etc)
                ' pode ser tratado como indisponível
                Return False
            End Try
        Next

        Return False
    End Function

    Public Sub VerificaExtensaoArquivo(ByVal strArquivo As String, ByRef strExtensao As String)
        Try
            ' Path.GetExtension includes the leading dot (".txt"), returns an empty string when
            ' there is no extension, and returns Nothing for a Nothing path.
            strExtensao = System.IO.Path.GetExtension(strArquivo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' nomeAntigo is passed straight to RenameFile, so it must be the full path of the existing
    ''' file. novoNome must be a bare file name, because RenameFile takes a new name without a
    ''' folder. Collisions are checked inside caminhoArquivo.
    ''' </summary>
    Public Sub RenomearArquivo(ByVal nomeAntigo As String, ByVal novoNome As String, ByVal caminhoArquivo As String)
        Dim intNumeroRepeticao As Long
        Dim boolContinuaLooping As Boolean
        Dim strNomeArquivo As String
        Dim strExtensao As String = String.Empty

        Try
            intNumeroRepeticao = 1

            If System.IO.File.Exists(caminhoArquivo & "\" & novoNome) Then
                boolContinuaLooping = True
                VerificaExtensaoArquivo(caminhoArquivo & "\" & novoNome, strExtensao)
                ' This is the full target path without its extension: "C:\ret\a.txt" with ".txt"
                ' gives "C:\ret\a". It is used only to test which numbered names already exist.
                strNomeArquivo = Mid(caminhoArquivo & "\" & novoNome, 1, Len(caminhoArquivo & "\" & novoNome) - strExtensao.Length)
                While boolContinuaLooping
                    If Not System.IO.File.Exists(strNomeArquivo & "(" & intNumeroRepeticao & ")" & strExtensao) Then
                        boolContinuaLooping = False
                        ' The name is rebuilt from novoNome, not from the full path, because
                        ' RenameFile rejects a name that contains a folder. In the example this
                        ' gives "a(1).txt".
                        strNomeArquivo = Mid(novoNome, 1, novoNome.Length - strExtensao.Length) & "(" & intNumeroRepeticao & ")" & strExtensao
                        My.Computer.FileSystem.RenameFile(nomeAntigo, strNomeArquivo)
                    End If

                    intNumeroRepeticao += 1
                End While
            Else
                My.Computer.FileSystem.RenameFile(nomeAntigo, novoNome)
            End If
        Catch ex As UnauthorizedAccessException
            Throw New ExceptionValidacaoUAU($"Acesso negado ao caminho {caminhoArquivo}", ex, EnumErrosUAU.ValidacaoUAU)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Verifica se o caminho de retorno foi utilizado por outro banco.
    ''' </summary>
    ''' <value>blnUsaConta</value>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function VerificarPastasDeRetornoUtilizadas(ByVal caminhoRetorno As String, ByVal blnUsaConta As Boolean) As Boolean
        Dim objPastaVazia As New LocalArquivoBancario
        Try
            If blnUsaConta Then
                objPastaVazia.Query.AddResultColumn("Empresa_cla")
                objPastaVazia.Query.AddResultColumn("Numero_cla")

                objPastaVazia.Joins.Add("CCorrenteLocalArquivo", JoinParameter.enumJoinType.InnerJoin)
                ' The account-link table is joined on the location number, and the path filter
                ' applies to the location's own CaminhoRetorno_clab column.
                objPastaVazia.Joins("CCorrenteLocalArquivo").NumLocArqBancario_clab.JoinColumn = "NumLocArqBancario_cla"
                objPastaVazia.Query.AddWhereParemeter(WhereParameter.Conj.[And], "CaminhoRetorno_clab", SqlDbType.VarChar, WhereParameter.Operand.Equal, caminhoRetorno)
                objPastaVazia.Query.AddGroupBy("Empresa_cla")
                objPastaVazia.Query.AddGroupBy("Numero_cla")
            Else
                objPastaVazia.Query.AddResultColumn("Empresa_pcb")
                objPastaVazia.Query.AddResultColumn("BancoCbc_pcb")
                objPastaVazia.Query.AddResultColumn("TipoCobrancaCbc_pcb")


                objPastaVazia.Joins.Add("ParamCobrancaLocalArquivo", JoinParameter.enumJoinType.InnerJoin)
                objPastaVazia.Joins("ParamCobrancaLocalArquivo").NumLocArqBancario_clab.JoinColumn = "NumLocArqBancario_pcla"


                objPastaVazia.Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.InnerJoin)

                ' Both conditions point at the ParamCobrancaLocalArquivo join rather than the base
                ' table, so the collection parameter is matched through the location's parameter
                ' link on company and default number.
                objPastaVazia.Joins("ParametroCobranca").AddJoinCondition(
                                                            objPastaVazia.Joins("ParamCobrancaLocalArquivo"),
                                                            ParamCobrancaLocalArquivo.Parameters.Empresa_pcla,
                                                            WhereParameter.Operand.Equal).JoinColumn = "Empresa_pcb"

                objPastaVazia.Joins("ParametroCobranca").AddJoinCondition(
                                                            objPastaVazia.Joins("ParamCobrancaLocalArquivo"),
                                                            ParamCobrancaLocalArquivo.Parameters.NumPadraoCobranca_pcla,
                                                            WhereParameter.Operand.Equal).JoinColumn = "Num_pcb"

                objPastaVazia.Query.AddWhereParemeter(WhereParameter.Conj.[And], "CaminhoRetorno_clab", SqlDbType.VarChar, WhereParameter.Operand.Equal, caminhoRetorno)
                objPastaVazia.Query.AddGroupBy("Empresa_pcb")
                objPastaVazia.Query.AddGroupBy("BancoCbc_pcb")
                objPastaVazia.Query.AddGroupBy("TipoCobrancaCbc_pcb")


            End If
            ' A single Load runs whichever query the branch built, and RecordCount then counts the
            ' grouped rows.
            objPastaVazia.Query.Load("AND")

            If objPastaVazia.DefaultView.RecordCount = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o caminho realmente existe
    ''' </summary>
    ''' <value>caminho</value>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function VerificarSeCaminhoExiste(ByVal strCaminho As String) As Boolean
        Try
            ' Directory.Exists returns False, without throwing, for a null, empty, malformed or
            ' inaccessible path and for a path to a file. Only an existing directory gives True.
            If System.IO.Directory.Exists(strCaminho) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Pesquisa local de arquivo bancário pelo caminho do retorno
    ''' </summary>
    ''' <param name="caminhoDoRetorno">Caminho do retorno</param>
    ''' <returns>Retorna um objeto LocalArquivoBancario</returns>
    ''' <remarks></remarks>
    Public Function ConsultarLocArmazBancarioPorCaminhoDoRetorno(ByVal caminhoDoRetorno As String) As LocalArquivoBancario
        ' The object is returned loaded, so the caller reads its DefaultView. Since nothing is
        ' grouped it may hold zero, one or several rows for the same path, each with only the
        ' location number and path columns.
        Dim objLocArmazBancario As New LocalArquivoBancario

        Try
            objLocArmazBancario.Query.AddResultColumn("NumLocArqBancario_clab")
            objLocArmazBancario.Query.AddResultColumn("CaminhoRetorno_clab")

            objLocArmazBancario.Query.AddWhereParemeter(WhereParameter.Conj.[And], "CaminhoRetorno_clab", SqlDbType.VarChar, WhereParameter.Operand.Equal, caminhoDoRetorno)

            objLocArmazBancario.Query.Load("AND")

            Return objLocArmazBancario
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only records that disposal happened. No resource is released and disposing is not read, so
    ''' later calls just set the flag again.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado pelo Visual Basic para implementar Disposable corretamente.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

#Region "Alteração parcelas conciliadas"

    ''' <summary>
    ''' Builds a plain SQL statement listing every receipt split of one sale, with installment,
    ''' cost-type and statement data. The recordset comes from RecebePgtoDiv.LoadSqlRecordset.
    ''' </summary>
    Public Function RetornaRecebimentoDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal venda As Int32, ByVal parcelasNaoConciliadas As Boolean) As Talledex.UAU.DAL.UAUrecordset
        Dim objVenda As New RecebePgtoDiv
        Dim sbSQL As New StringBuilder
        Dim uaurs As New UAUrecordset
        Try
            sbSQL.Append("SELECT RecebePgto.*, ")
            sbSQL.Append("       RecebePgtoDiv.PercentValor_Rpd, ")
            sbSQL.Append("       ( ")
            ' The principal percentage depends on the contract anniversary flag. When it is 0 the
            ' stored principal is used as is. Otherwise the embedded compound interest and
            ' embedded correction percentages are added, so 0.60 + 0.10 + 0.05 gives 0.75.
            sbSQL.Append("           CASE VendasRecebidas.AniversarioContr_VRec ")
            sbSQL.Append("                WHEN 0 THEN (RecebePgtoDiv.PercentPrinc_Rpd) ")
            ' When no VendasRecebidas row matches, the flag is NULL, no WHEN applies, and the
            ' summed ELSE branch is used.
            sbSQL.Append("                ELSE ( ")
            sbSQL.Append("                         RecebePgtoDiv.PercentPrinc_Rpd + RecebePgtoDiv.PercentJurCompEmb_Rpd  ")
            sbSQL.Append("                         + RecebePgtoDiv.PercentCorrEmb_Rpd ")
            sbSQL.Append("                     ) ")
            sbSQL.Append("           END ")
            sbSQL.Append("       )                        AS PercentPrinc_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.Cap_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapCorrecaoAtr_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapJuros_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapCorrecao_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapMulta_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapJurosAtr_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapAcrescimo_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapDesconto_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapDescontoAntec_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapTaxaBol_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.CapDescontoCusta_Rpd, ")
            sbSQL.Append("       CapRepasse_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.PercentDescontoCusta_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.PercentDescontoImposto_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.TipoRpg_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.NumParc_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.NumVend_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.Obra_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.Tipo_rpd, ")
            sbSQL.Append("       RecebePgtoDiv.NumParcGer_Rpd, ")
            sbSQL.Append("       RecebePgtoDiv.NumReceb_rpd, ")
            sbSQL.Append("       RecebePgtoDiv.NumMdr_Rpd, ")
            sbSQL.Append("       Recebidas.Data_Rec, ")
            sbSQL.Append("       Recebidas.DataVenci_Rec, ")
            sbSQL.Append("       Parcelas.Descricao_par, ")
            sbSQL.Append("       CustasTipo.Num_Ctp, ")
            sbSQL.Append("       CustasTipo.Descr_Ctp, ")
            sbSQL.Append("       Recebidas.NumCtp_Rec, ")
            sbSQL.Append("       Recebidas.VlJuros_Rec, ")
            sbSQL.Append("       Recebidas.VlCorrecao_Rec, ")
            sbSQL.Append("       Recebidas.VlMulta_Rec, ")
            sbSQL.Append("       Recebidas.VlAcres_Rec, ")
            sbSQL.Append("       Recebidas.VlDesconto_Rec, ")
            sbSQL.Append("       Recebidas.VlrDescAdiant_Rec, ")
            sbSQL.Append("       Recebidas.VlJuros_Rec, ")
            sbSQL.Append("       Recebidas.VlJurosParc_Rec, ")
            sbSQL.Append("       Recebidas.VlCorrecaoAtr_Rec, ")
            sbSQL.Append("       Recebidas.ValorResiduo_Rec, ")
            sbSQL.Append("       Recebidas.DataVenci_Rec, ")
            sbSQL.Append("       Recebidas.VlTaxaBol_Rec, ")
            sbSQL.Append("       Recebidas.ValDescontoCusta_rec, ")
            sbSQL.Append("       Recebidas.ValDescontoImposto_rec, ")
            sbSQL.Append("       Recebidas.ParcType_Rec, ")
            ' A split is labelled conciliated when its receipt matched a statement row; the LEFT
            ' JOIN leaves Data_doc NULL when none did.
            sbSQL.Append("       CASE  ")
            sbSQL.Append("            WHEN Extrato.Data_doc IS NULL THEN '0 - Não' ")
            sbSQL.Append("            ELSE '1 - Sim' ")
            sbSQL.Append("       END                      AS Conciliado, ")
            sbSQL.Append("       Extrato.UsrCad_doc, ")
            sbSQL.Append("       Extrato.Data_doc, ")
            sbSQL.Append("       CapDescontoCondicional_Rpd, ")
            sbSQL.Append("       Recebidas.DataIniPeriodoAluguel_rec, ")
            sbSQL.Append("       Recebidas.NumMdrPreferencial_rec ")
            sbSQL.Append("FROM   RecebePgtoDiv ")
            sbSQL.Append("       INNER JOIN RecebePgto ")
            sbSQL.Append("            ON  RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg ")
            sbSQL.Append("            AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg ")
            sbSQL.Append("            AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg ")
            sbSQL.Append("            AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg ")
            sbSQL.Append("       LEFT JOIN Extrato ")
            sbSQL.Append("            ON  RecebePgto.Empresa_Rpg = Extrato.Empresa_doc ")
            sbSQL.Append("            AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
            sbSQL.Append("            AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
            ' The deposit number is cast to text because it is compared with the statement's
            ' document number column. Only statement rows of type 1 can match.
            sbSQL.Append("            AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc ")
            sbSQL.Append("            AND Extrato.Tipo_doc = 1 ")
            sbSQL.Append("       LEFT JOIN VendasRecebidas ")
            sbSQL.Append("            ON  RecebePgtoDiv.Empresa_Rpd = Empresa_VRec ")
            sbSQL.Append("            AND RecebePgtoDiv.Obra_Rpd = Obra_VRec ")
            sbSQL.Append("            AND RecebePgtoDiv.NumVend_Rpd = Num_VRec ")
            sbSQL.Append("       LEFT JOIN Recebidas ")
            sbSQL.Append("            ON  RecebePgtoDiv.Empresa_Rpd = Recebidas.Empresa_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.NumVend_Rpd = Recebidas.NumVend_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.Obra_Rpd = Recebidas.Obra_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.NumParc_Rpd = Recebidas.NumParc_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.ParcType_Rpd = Recebidas.ParcType_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.Tipo_Rpd = Recebidas.Tipo_Rec ")
            sbSQL.Append("            AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec ")
            sbSQL.Append("       LEFT JOIN CustasTipo ")
            sbSQL.Append("            ON  NumCtp_Rec = Num_Ctp ")
            sbSQL.Append("       LEFT JOIN Parcelas ")
            sbSQL.Append("            ON  Tipo_Rec = Tipo_par ")
            ' empresa and venda are numeric, so their concatenation yields plain digits. obra has
            ' its single quotes doubled so the text literal stays closed.
            sbSQL.Append("WHERE  RecebePgtoDiv.Empresa_Rpd =" & empresa)
            sbSQL.Append("       AND RecebePgtoDiv.Obra_Rpd = '" & Replace(obra, "'", "''") & "' ")
            sbSQL.Append("       AND RecebePgtoDiv.NumVend_Rpd = " & venda)
            ' When requested, only receipts with no reconciliation date are kept.
            If parcelasNaoConciliadas Then sbSQL.Append(" AND DataConciliacao_Rpg IS NULL")
            sbSQL.Append(" ORDER BY ")
            ' Highest receipt number first, so the newest receipts come first.
            sbSQL.Append("       RecebePgto.NumReceb_Rpg     DESC ")
            Return objVenda.LoadSqlRecordset(sbSQL.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region


    ''' <summary>
    ''' True only when the location links this exact company, bank and account, and that account
    ''' also exists in CCorrente. The inner join on all three key columns drops links to accounts
    ''' that are not registered there.
    ''' </summary>
    Public Function ExisteLocalArqBancarioBancoConta(ByVal codigoLocal As Int16, ByVal empresa As Int16, ByVal banco As Int16, ByVal conta As String) As Boolean
        Try
            Dim objLocalBcoConta As New CCorrenteLocalArquivo

            objLocalBcoConta.Query.AddResultColumn("Empresa_cla")
            objLocalBcoConta.Query.AddResultColumn("Numero_cla")
            objLocalBcoConta.Query.AddResultColumn("Conta_cla")
            objLocalBcoConta.Query.AddResultColumn("NumLocArqBancario_cla")
            objLocalBcoConta.Query.AddResultColumn("Agencia_banco")
            objLocalBcoConta.Query.AddResultColumn("Descri_banco")
            objLocalBcoConta.Query.AddResultColumn("Tipo_banco")

            objLocalBcoConta.Joins.Add("CCorrente", JoinParameter.enumJoinType.InnerJoin)

            objLocalBcoConta.Joins("CCorrente").Empresa_cla.JoinColumn = "Empresa_banco"

            objLocalBcoConta.Joins("CCorrente").Numero_cla.JoinColumn = "Numero_banco"

            objLocalBcoConta.Joins("CCorrente").Conta_cla.JoinColumn = "Conta_banco"

            ' The Int16 arguments are sent as SqlDbType.Int parameters. The extra result columns
            ' are loaded but never read here.
            objLocalBcoConta.Query.AddWhereParemeter(WhereParameter.Conj.[And], "NumLocArqBancario_cla", SqlDbType.Int, WhereParameter.Operand.Equal, codigoLocal)
            objLocalBcoConta.Query.AddWhereParemeter(WhereParameter.Conj.[And], "Empresa_cla", SqlDbType.Int, WhereParameter.Operand.Equal, empresa)
            objLocalBcoConta.Query.AddWhereParemeter(WhereParameter.Conj.[And], "Numero_cla", SqlDbType.Int, WhereParameter.Operand.Equal, banco)
            objLocalBcoConta.Query.AddWhereParemeter(WhereParameter.Conj.[And], "Conta_cla", SqlDbType.VarChar, WhereParameter.Operand.Equal, conta)
            objLocalBcoConta.Query.Load("AND")

            ' True when a row matches all four filters.
            Return Not objLocalBcoConta.DefaultView.BOF
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
