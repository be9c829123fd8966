' Builds and sends the data behind supplier notices for reference price lists: a query for the
' lists that contain a given input item, the notice e-mail text, and an Excel template attached to
' that e-mail. The template path runs from GerarModeloListaPrecoRefFornecedorParaAnexoEmail into
' GerarColunasModelo, then GerarComentariosECores, then two recordset queries, and all of it is
' passed to the Excel generator. GerarColunasModelo also fills the shared field
' _colunasCalculadas, which the generator call reads, so it must run first on each build. The
' column string holds two sheets split by "|", Fornecedor first and then Itens, and each later
' step depends on that order.
Imports System.Text
Imports System.Security.Cryptography
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Seguranca
Imports UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.ContratosVendas
Imports Talledex.Estadual
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data
Imports System.Web.UI
Imports System.Xml.Serialization
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.ComponentModel.DataAnnotations

Partial Public Class GerListaPrecoReferencia
#If False Then
    Private _colunasCalculadas As List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer))
#End If

#Region "Métodos"

    ''' <summary>
    ''' Returns the distinct number and description of every reference price list that has an item
    ''' with the given input code. A status of -1, the default, adds no status filter, and validade
    ''' = False adds no date filter. Like the other methods here, the Catch only rethrows, so
    ''' callers receive the original exception.
    ''' </summary>
    Public Function ConsultaListasPrecoReferenciaPorInsumo(ByVal codigoInsumo As String, Optional status As Integer = -1,
                                                           Optional validade As Boolean = False) As ListaPrecoReferencia

        Dim listasPrecosReferencia As New ListaPrecoReferencia

        Try

            With listasPrecosReferencia
                .Query.Distinct = True
                .Query.AddResultColumn("NumLista_lpr")
                .Query.AddResultColumn("Descricao_lpr")
                ' The inner join on list number drops lists that have no items, so only lists that
                ' actually contain the input item can match.
                .Joins.Add("ItensListaPrecoReferencia", JoinParameter.enumJoinType.Inner)
                .Joins("ItensListaPrecoReferencia").NumLista_lpr.JoinColumn = "NumLista_ilpr"

                If status > -1 Then
                    .Where.Status_lpr.UseParameter = False
                    .Where.Status_lpr.Value = status
                End If

                If validade Then
                    .Where.DataVal_lpr.UseParameter = False
                    .Where.DataVal_lpr.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    ' Only the date part of today is used, so a list whose validity date is today
                    ' still counts as valid.
                    .Where.DataVal_lpr.Value = DateTime.Now.Date
                End If

                ' The input code goes in as a VarChar parameter, and Load("AND") joins it with any
                ' status and date conditions.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CodIns_ilpr",
                                         SqlDbType.VarChar, WhereParameter.Operand.Equal, codigoInsumo)
                .Query.Load("AND")
            End With

            Return listasPrecosReferencia

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the notice e-mail. When the template recordset has rows, subject, body, sender and
    ''' copies come from its first row. Otherwise a fixed subject and an HTML body are built from
    ''' the list data. TextoEmail, when given, is appended in both cases.
    ''' </summary>
    Public Function FormatarEmailDeAvisoLista(rsPadraoEmail As Recordset, codigoLista As Integer,
                                              descricaoLista As String, objetoLista As String, nomeFornecedor As String,
                                              TipoListaDeAcordoCorp As Boolean, linkPortalUau As String, TextoEmail As String) As EmailMensagem
        Dim email As New EmailMensagem
        Dim _gerCotacao As New GerCotacao
        Try
            If Not String.IsNullOrEmpty(TextoEmail) Then
                ' CRLF is replaced before LF so that a Windows line break turns into one <br/>,
                ' not two.
                TextoEmail = TextoEmail.Replace(vbCrLf, "<br/>").Replace(vbLf, "<br/>")
            End If

            If rsPadraoEmail.RecordCount <> 0 Then
                ' Appending "" turns a DBNull field into an empty string, so sender, blind copy
                ' and copy are set only when the template really holds a value.
                If (rsPadraoEmail.Fields("EmailRemetenteCorp_cpe").Value & "") <> "" Then email.Remetente = rsPadraoEmail.Fields("EmailRemetenteCorp_cpe").Value
                If (rsPadraoEmail.Fields("EmailCco_cpe").Value & "") <> "" Then email.AddCopiaOculta(rsPadraoEmail.Fields("EmailCco_cpe").Value)
                If (rsPadraoEmail.Fields("EmailCc_cpe").Value & "") <> "" Then email.AddCopia(rsPadraoEmail.Fields("EmailCc_cpe").Value)

                email.Assunto = rsPadraoEmail.Fields("AssuntoPadrao_cpe").Value
                ' The extra text goes after two breaks. When it is empty, IIf yields Nothing,
                ' which concatenates as an empty string and leaves the template body unchanged.
                Dim corpoEmail As String = rsPadraoEmail.Fields("CorpoEmailPadrao_cpe").Value & IIf(Not String.IsNullOrEmpty(TextoEmail), "<br/><br/>" & TextoEmail, Nothing)
                email.Conteudo = corpoEmail
            Else
                ' For example, list 15 gives the subject "Lista de preços referência - (15 )".
                email.Assunto = "Lista de preços referência - (" & codigoLista & " )"

                Dim corpoEmail As String
                ' Agreement lists add the "Objeto do acordo" line before the description, and
                ' other lists show only the description.
                If TipoListaDeAcordoCorp Then
                    corpoEmail = " <br> Prezado Sr(a), <br/>"
                    corpoEmail = corpoEmail & " <br> A sua empresa " & nomeFornecedor & ", foi convidada a participar da cotação de preços para uma lista de insumos de referência da nossa organização."
                    corpoEmail = corpoEmail & " <br/> "
                    corpoEmail = corpoEmail & "<br><strong> Objeto Do acordo:</strong> " & _gerCotacao.formatarTexto(objetoLista, 12)
                    corpoEmail = corpoEmail & "<br/><strong> Descrição da Lista:</strong> " & _gerCotacao.formatarTexto(descricaoLista, 12)
                    corpoEmail = corpoEmail & "<br> "
                Else
                    corpoEmail = " <br> Prezado Sr(a), <br/>"
                    corpoEmail = corpoEmail & " <br> A sua empresa " & nomeFornecedor & ", foi convidada a participar da cotação de preços para uma lista de insumos de referência da nossa organização."
                    corpoEmail = corpoEmail & "<br/><strong> Descrição da Lista:</strong> " & _gerCotacao.formatarTexto(descricaoLista, 12)
                    corpoEmail = corpoEmail & "<br> "
                End If

                If Not String.IsNullOrEmpty(TextoEmail) Then
                    corpoEmail = corpoEmail & "<br/><strong> Observação:</strong> " & _gerCotacao.formatarTexto(TextoEmail, 12)
                End If

                email.Conteudo = corpoEmail
            End If

            Return email
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces each placeholder from listaComNomeDosCampos in assuntoEmail with the value of the
    ''' same-named field in the current row of the list recordset. Placeholders whose field is
    ''' missing stay as they are, and a null field becomes "n/a". If the recordset is at EOF, the
    ''' text comes back unchanged.
    ''' </summary>
    Public Function MontarTextoParaEmailListaPreco(ByVal listaPrecoReferencia As ListaPrecoReferencia, ByVal listaComNomeDosCampos As Object, assuntoEmail As String) As String
        Dim assunto As String = assuntoEmail
        Dim nomeCampo As String
        Try
            If Not listaPrecoReferencia.DefaultView.EOF Then
                ' The parameter is an Object and is enumerated late-bound, so each element must be
                ' a string of at least two characters or Substring throws.
                For Each strNomeCampo As String In listaComNomeDosCampos
                    ' Drops the first and last character, so "{Descricao_lpr}" is looked up as the
                    ' field "Descricao_lpr", and the whole "{Descricao_lpr}" is what gets
                    ' replaced.
                    nomeCampo = strNomeCampo.Substring(1, strNomeCampo.Length - 2) ''Exclui chaves
                    If VerificaSeCampoExisteNaTabela(nomeCampo, listaPrecoReferencia.DefaultView) Then
                        If Not IsDBNull(listaPrecoReferencia.DefaultView.Fields(nomeCampo).Value) Then
                            assunto = assunto.Replace(strNomeCampo, listaPrecoReferencia.DefaultView.Fields(nomeCampo).Value)
                        Else
                            assunto = assunto.Replace(strNomeCampo, "n/a")
                        End If
                    End If
                Next
            End If

            Return assunto
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the recordset's Fields collection by position and returns True on the first field
    ''' whose Name equals nomeCampo. It returns False when nothing matches, including when the
    ''' recordset has no fields.
    ''' </summary>
    Private Function VerificaSeCampoExisteNaTabela(nomeCampo As String, mapaCotacao As Recordset) As Boolean
        Try

            For i As Integer = 0 To mapaCotacao.Fields.Count - 1

                If mapaCotacao.Fields(i).Name = nomeCampo Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the Excel template for this list and supplier and attaches it to the e-mail under a
    ''' fixed file name. When the attachment fails, a message naming the supplier is set and Sucesso
    ''' becomes False; otherwise Sucesso is True.
    ''' </summary>
    Public Function AddExcelAnexoListaPreco(ByRef email As EmailMensagem, codigoLista As Integer, codigoForn As Integer, nomeFornecedor As String, tipoAcordo As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Dim bytesExcel = GerarModeloListaPrecoRefFornecedorParaAnexoEmail(codigoLista, codigoForn, tipoAcordo)
            If Not email.AddAnexoArrayByte(bytesExcel, "planilha_lista_itens_preco.xlsx") Then
                resultado.Mensagem = String.Format("Não foi possível anexar a planilha ao e-mail Do fornecedor {0} - {1}.", codigoForn, nomeFornecedor)
            End If

            ' Success is derived only from whether a message was written above.
            resultado.Sucesso = (resultado.Mensagem.Length = 0)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the header string for both sheets: Fornecedor columns, then "|", then Itens columns.
    ''' Agreement lists add optional columns wherever the list's required-field records name them.
    ''' For agreement lists it also rebuilds _colunasCalculadas with the formula columns of the
    ''' Itens sheet. For other lists it sets the field to Nothing and uses fixed columns.
    ''' </summary>
    Private Function GerarColunasModelo(codigoLista As Integer, tipoAcordo As Boolean) As StringBuilder
        Try
            Dim strColunas As New StringBuilder
            If tipoAcordo Then
                Dim camposObrig = ConsultarCamposObrigatoriosPorCodigoLista(codigoLista).DefaultView
                strColunas.Append("CodigoListaUAU,CodigoFornecedor,DescricaoFornecedor,Email,Contato")
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "FoneContato_lprf"), ",FoneContato", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "ValorMinPedFOB_lprf"), ",PrecoMinFOB", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "ValorMinPedCIF_lprf"), ",PrecoMinCIF", "")))
                strColunas.Append(",DataInicial,DataFinal")
                strColunas.Append("|")
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "NumLista_ilprf"), "CodigoListaUAU,", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "CodForn_ilprf"), "CodigoFornecedor,", "")))
                strColunas.Append("Identificador,CodigoItem,Descricao,Unidade,Qtde. para acordo,Preco")
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "ValorTotal"), ",ValorTotal", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "QtdeMinima_ilprf"), ",QtdeMinima", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "Multiplo_ilprf"), ",Multiplo", "")))
                strColunas.Append(",DiasEntrega")
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "Observacao_ilprf"), ",Observacao", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "Especi_ins"), ",Especificacao", "")))
                strColunas.Append(String.Format("{0}", IIf(TemCampoObrigatorio(camposObrig, "TipoFrete_ilprf"), ",TipoFrete", "")))
                ' These tax columns and Preco+IPI always close the agreement Itens sheet, so the
                ' index counting below assumes they come last and in this order.
                strColunas.Append(",PorcIPI, ValorIPI, PorcICMS, ValorICMS, PorcDifICMS, ValorDifICMS, Preco+IPI")

                ''Somando indexCol pelo nome das colunas
                Dim idxColunas As Integer = 5
                ' Positions on the Itens sheet are counted from 1. With no optional column, Qtde.
                ' para acordo is at 5, Preco at 6, the optional ValorTotal at 7, ValorIPI at 9
                ' (after DiasEntrega 7 and PorcIPI 8), and Preco+IPI at 14, which is the index
                ' named idxTipoFrete.
                Dim idxCor As Integer = 6
                Dim idxValorTotal As Integer = 7
                Dim idxPrecoComIPI As Integer = 9
                Dim idxTipoFrete As Integer = 14

                ' The two leading columns shift every later index. An optional column after Preco
                ' shifts only ValorIPI and Preco+IPI. For example, with CodigoListaUAU,
                ' CodigoFornecedor and ValorTotal present, the indexes are Qtde 7, Preco 8,
                ' ValorTotal 9, ValorIPI 12 and Preco+IPI 17.
                If TemCampoObrigatorio(camposObrig, "NumLista_ilprf") Then
                    idxColunas += 1
                    idxCor += 1
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                    idxValorTotal += 1
                End If

                If TemCampoObrigatorio(camposObrig, "CodForn_ilprf") Then
                    idxColunas += 1
                    idxCor += 1
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                    idxValorTotal += 1
                End If

                If TemCampoObrigatorio(camposObrig, "ValorTotal") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                If TemCampoObrigatorio(camposObrig, "QtdeMinima_ilprf") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                If TemCampoObrigatorio(camposObrig, "Multiplo_ilprf") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                If TemCampoObrigatorio(camposObrig, "Observacao_ilprf") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                If TemCampoObrigatorio(camposObrig, "Especi_ins") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                If TemCampoObrigatorio(camposObrig, "TipoFrete_ilprf") Then
                    idxPrecoComIPI += 1
                    idxTipoFrete += 1
                End If

                ' Each entry is made of the sheet name, a formula template with the source column
                ' positions it fills, and the target column. The first entry writes Preco plus
                ' ValorIPI into the Preco+IPI column.
                _colunasCalculadas = New List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer))
                _colunasCalculadas.Add(New Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)("Itens", New Tuple(Of String, List(Of Integer))("({0}+{1})", New List(Of Integer) From {idxCor, idxPrecoComIPI}), idxTipoFrete))

                If TemCampoObrigatorio(camposObrig, "ValorTotal") Then
                    ' When ValorTotal is shown, it is filled as Preco times Qtde. para acordo.
                    _colunasCalculadas.Add(New Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)("Itens", New Tuple(Of String, List(Of Integer))("({0}*{1})", New List(Of Integer) From {idxCor, idxColunas}), idxValorTotal))
                End If
                ''Fim
            Else
                ' Clears any formulas left by an earlier agreement build on this instance, so a
                ' non-agreement template gets none.
                _colunasCalculadas = Nothing
                strColunas.Append("CodigoListaUAU,CodigoFornecedor,DescricaoFornecedor,Email")
                strColunas.Append("|CodigoListaUAU,CodigoFornecedor,Identificador,CodigoItem,Descricao,Unidade,Preco")
            End If

            Return strColunas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns whether the list's required-field recordset has a row whose Campo_lprio equals the
    ''' given name. It does this by replacing the recordset's Filter, so every call changes the
    ''' filter on the shared recordset, and the result reflects only the last name checked.
    ''' </summary>
    Private Function TemCampoObrigatorio(camposObrig As UAUADODB.Recordset, valorCampoObrigatorio As String) As Boolean
        Try
            camposObrig.Filter = "Campo_lprio = '" & valorCampoObrigatorio & "'"
            Return camposObrig.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds two parallel lists, a header comment and a background color for each column. They
    ''' follow the exact column order of both sheets in the string from GerarColunasModelo, so the
    ''' checks here must match that method's optional columns one for one. For example, a
    ''' non-agreement template gets 4 entries for Fornecedor and 7 for Itens.
    ''' </summary>
    Private Function GerarComentariosECores(tipoAcordo As Boolean, colunas As System.Text.StringBuilder) As GerListaPrecoReferencia.ComentariosCores
        Dim comentariosCores As New GerListaPrecoReferencia.ComentariosCores
        Try
            Dim corCinzaEscuro = "0,255,255,255"
            Dim corCinzaClaro = "0,255,255,128"

            comentariosCores.comentarios.Add("Código da lista de preço do sistema UAU.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("Código do fornecedor.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("Descrição do fornecedor.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("E-mail para contato.")
            comentariosCores.coresBackground.Add(corCinzaClaro)

            If tipoAcordo Then
                ' In agreement mode Contato is always in the string, so this entry is always
                ' added.
                If colunas.ToString.Contains("Contato") Then
                    comentariosCores.comentarios.Add("Nome do contato do acordo.")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                If colunas.ToString.Contains("FoneContato") Then
                    comentariosCores.comentarios.Add("Fone do contato do acordo (máximo 11 dígitos).")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                If colunas.ToString.Contains("PrecoMinFOB") Then
                    comentariosCores.comentarios.Add("Preço mínimo FOB (Frete por conta do Comprador).")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                If colunas.ToString.Contains("PrecoMinCIF") Then
                    comentariosCores.comentarios.Add("Preço mínimo CIF (Frete por conta do Fornecedor).")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                comentariosCores.comentarios.Add("Data inicial do período do acordo.")
                comentariosCores.coresBackground.Add(corCinzaClaro)

                comentariosCores.comentarios.Add("Data final do período do acordo.")
                comentariosCores.coresBackground.Add(corCinzaClaro)
            End If

            ' Index 1 is the Itens part after "|". Checking only that part keeps the
            ' CodigoListaUAU and CodigoFornecedor columns of the Fornecedor sheet from matching
            ' here.
            If Split(colunas.ToString, "|")(1).Contains("CodigoListaUAU") Then
                comentariosCores.comentarios.Add("Código da lista de preço do sistema UAU.")
                comentariosCores.coresBackground.Add(corCinzaEscuro)
            End If

            If Split(colunas.ToString, "|")(1).Contains("CodigoFornecedor") Then
                comentariosCores.comentarios.Add("Código Do fornecedor.")
                comentariosCores.coresBackground.Add(corCinzaEscuro)
            End If

            comentariosCores.comentarios.Add("Identificador dos itens.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("Código Do item.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("Descrição Do item.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            comentariosCores.comentarios.Add("Unidade de medida Do item.")
            comentariosCores.coresBackground.Add(corCinzaEscuro)

            If tipoAcordo Then
                comentariosCores.comentarios.Add("Quantidade desejada para formalização do acordo.")
                comentariosCores.coresBackground.Add(corCinzaEscuro)
            End If

            comentariosCores.comentarios.Add("Preço do item.")
            comentariosCores.coresBackground.Add(corCinzaClaro)

            If tipoAcordo Then
                If colunas.ToString.Contains("ValorTotal") Then
                    comentariosCores.comentarios.Add("Valor total (Qtde para acordo X Preço).")
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                If colunas.ToString.Contains("QtdeMinima") Then
                    comentariosCores.comentarios.Add("Quantidade mínima para pedido de compra.")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                If colunas.ToString.Contains("Multiplo") Then
                    comentariosCores.comentarios.Add("Valor usado para específicar As quantidades possíveis para compra Do item. Exemplo: Multiplo 2, então as quantidades possíveis serão (2, 4, 6, 8, ...).")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                comentariosCores.comentarios.Add("Quantidade de dias para a entrega.")
                comentariosCores.coresBackground.Add(corCinzaClaro)

                If colunas.ToString.Contains("Observacao") Then
                    comentariosCores.comentarios.Add("Alguma observação que se deseja colocar no item.")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                If colunas.ToString.Contains("Especificacao") Then
                    comentariosCores.comentarios.Add("Especificação do item.")
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                If colunas.ToString.Contains("TipoFrete") Then
                    comentariosCores.comentarios.Add("Tipo do frete (0 - CIF, 1 - FOB).")
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                End If

                ' Each tax column always gets a comment, so the count matches the fixed tax
                ' columns, and only the color depends on whether the name is found in the string.
                comentariosCores.comentarios.Add("Percentual de IPI aplicado sobre o item.")
                If colunas.ToString.Contains("PorcIPI") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                comentariosCores.comentarios.Add("Valor calculado do IPI referente ao item.")
                If colunas.ToString.Contains("ValorIPI") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                comentariosCores.comentarios.Add("Percentual de ICMS incidente sobre o item.")
                If colunas.ToString.Contains("PorcICMS") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                comentariosCores.comentarios.Add("Valor calculado do ICMS do item.")
                If colunas.ToString.Contains("ValorICMS") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                comentariosCores.comentarios.Add("Percentual da diferença de ICMS aplicável à operação.")
                If colunas.ToString.Contains("PorcDifICMS") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                comentariosCores.comentarios.Add("Valor correspondente à diferença de ICMS.")
                If colunas.ToString.Contains("ValorDifICMS") Then
                    comentariosCores.coresBackground.Add(corCinzaClaro)
                Else
                    comentariosCores.coresBackground.Add(corCinzaEscuro)
                End If

                ' Preco+IPI is filled by the formula from _colunasCalculadas, which is why it has
                ' a comment and color but no column in the items query.
                comentariosCores.comentarios.Add("Preço calculado automaticamente: Preço + ValorIPI. Campo apenas para exibição, não editável pelo usuário.")
                comentariosCores.coresBackground.Add(corCinzaEscuro)
            End If

            Return comentariosCores
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the two-sheet Excel template for one list and supplier and returns it as bytes. The
    ''' header string comes first because it drives the comments and colors, both queries and the
    ''' formula field. Each sheet's recordset is queried with only its own part of the header
    ''' string.
    ''' </summary>
    Public Function GerarModeloListaPrecoRefFornecedorParaAnexoEmail(codigoLista As Integer, codigoFornecedor As Integer, tipoAcordo As Boolean) As Byte()
        Dim arquivoExcel As New Utilitarios.Excel.ArquivoExcel
        Dim dsArquivoExcel As New List(Of Recordset)
        Dim comentariosCores As GerListaPrecoReferencia.ComentariosCores
        Dim arrColunasCodCorPreco As New Dictionary(Of Integer, Integer)
        Try

            Dim abasGerarModelo As String = "Fornecedor|Itens"
            Dim strColunas = GerarColunasModelo(codigoLista, tipoAcordo)

            comentariosCores = GerarComentariosECores(tipoAcordo, strColunas)
            dsArquivoExcel.Add(ConsultarDadosFornecedorParaAnexoEmail(codigoLista, codigoFornecedor, Split(strColunas.ToString, "|")(0)))
            dsArquivoExcel.Add(ConsultarItensFornecedorParaAnexoEmail(codigoLista, codigoFornecedor, Split(strColunas.ToString, "|")(1)))

            If tipoAcordo Then
                ' The full header string is split on commas, so "DataInicial" is found among the
                ' Fornecedor columns, and adding 1 gives its position counted from 1. With no
                ' optional Fornecedor column it sits at index 5, giving keys 6 for DataInicial and
                ' 7 for DataFinal, both mapped to 0.
                Dim idxColunaCodCor As Byte = strColunas.ToString.Split(","c).ToList.FindIndex(Function(x) x = "DataInicial") + 1
                arrColunasCodCorPreco.Add(idxColunaCodCor, 0)
                arrColunasCodCorPreco.Add(idxColunaCodCor + 1, 0)
            End If

            Return arquivoExcel.GerarModeloSemDepencendiaExcelGetAsByteArray(abasGerarModelo, strColunas.ToString, comentariosCores.comentarios, dsArquivoExcel, comentariosCores.coresBackground, arrColunasCodCorPreco, _colunasCalculadas)
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Selects the items of one list for one supplier, with a column set that follows the Itens
    ''' header: each optional fragment is added only when its header name appears. Placeholders 0 to
    ''' 2 carry a trailing comma because they come before other columns, and placeholders 3 to 15
    ''' carry a leading comma because they follow Preco_ilprf. The SELECT order thus matches the
    ''' header order.
    ''' </summary>
    Private Function ConsultarItensFornecedorParaAnexoEmail(codigoLista As Integer, codigoFornecedor As Integer, colunas As String) As Recordset
        Dim strSql As New StringBuilder
        Dim _SqlClient As New SqlClientEntity
        Try
            strSql.Append(String.Format("SELECT {0}
								{1}                                
                                ROW_NUMBER() over(partition by ItensListaPrecoReferForn.NumLista_ilprf order by ItensListaPrecoReferForn.NumLista_ilprf) Identificador,
                                CodIns_ilprf,
	                             Descr_ins,
	                             Unidade_ilpr,
                                {2}
								Preco_ilprf                                
                                {3}																
                                {4}																
                                {5}																
                                {6}
                                {7}
                                {8}
                                {9}
								{10}
                                {11}
                                {12}
                                {13}
                                {14}
                                {15} 
                        FROM ItensListaPrecoReferForn
                        INNER JOIN [ItensListaPrecoReferencia] AS [ItensListaPrecoReferencia] ON [ItensListaPrecoReferForn].[CodIns_ilprf] = [ItensListaPrecoReferencia].[CodIns_ilpr]
                        AND [ItensListaPrecoReferForn].[NumLista_ilprf] = [ItensListaPrecoReferencia].[NumLista_ilpr]
                        INNER JOIN [ListaPrecoReferForn] AS [ListaPrecoReferForn] ON [ItensListaPrecoReferForn].[CodForn_ilprf] = [ListaPrecoReferForn].[CodForn_lprf]
                        AND [ItensListaPrecoReferForn].[NumLista_ilprf] = [ListaPrecoReferForn].[NumLista_lprf]
                        INNER JOIN [Pessoas] AS [Pessoas] ON [ItensListaPrecoReferForn].[CodForn_ilprf] = [Pessoas].[Cod_pes]
                        INNER JOIN [InsumosGeral] AS [InsumosGeral] ON [ItensListaPrecoReferForn].[CodIns_ilprf] = [InsumosGeral].[Cod_ins]
                        LEFT JOIN [insumossgq] AS [insumossgq] ON [ItensListaPrecoReferForn].[CodIns_ilprf] = [insumossgq].[CodInsumo_ins]
                        LEFT JOIN [CategoriasDeInsumo] AS [CategoriasDeInsumo] ON [InsumosGeral].[Categ_ins] = [CategoriasDeInsumo].[Codigo_cger]
                        WHERE [ItensListaPrecoReferForn].[NumLista_ilprf] = {16}
                          AND [ItensListaPrecoReferForn].[CodForn_ilprf] = {17}
                        ORDER BY ItensListaPrecoReferForn.CodIns_ilprf",
                                    IIf(colunas.Contains("CodigoListaUAU"), "NumLista_ilprf,", ""),
                                    IIf(colunas.Contains("CodigoFornecedor"), "CodForn_ilprf,", ""),
                                    IIf(colunas.Contains("Qtde. para acordo"), "Qtde_ilpr,", ""),
                                    IIf(colunas.Contains("ValorTotal"), ",(Qtde_ilpr * Preco_ilprf) AS ValorTotal", ""),
                                    IIf(colunas.Contains("QtdeMinima"), ",QtdeMinima_ilprf", ""),
                                    IIf(colunas.Contains("Multiplo"), ",Multiplo_ilprf", ""),
                                    IIf(colunas.Contains("DiasEntrega"), ",DiasEntrega_ilprf", ""),
                                    IIf(colunas.Contains("Observacao"), ",Observacao_ilprf", ""),
                                    IIf(colunas.Contains("Especificacao"), ",especi_ins", ""),
                                    IIf(colunas.Contains("TipoFrete"), ",TipoFrete_ilprf", ""),
                                    IIf(colunas.Contains("PorcIPI"), ",ItensListaPrecoReferForn.PorcIPI_ilprf", ""),
                                    IIf(colunas.Contains("ValorIPI"), ",ItensListaPrecoReferForn.ValorIPI_ilprf", ""),
                                    IIf(colunas.Contains("PorcICMS"), ",ItensListaPrecoReferForn.PorcICMS_ilprf", ""),
                                    IIf(colunas.Contains("ValorICMS"), ",ItensListaPrecoReferForn.ValorICMS_ilprf", ""),
                                    IIf(colunas.Contains("PorcDifICMS"), ",ItensListaPrecoReferForn.PorcDifICMS_ilprf", ""),
                                    IIf(colunas.Contains("ValorDifICMS"), ",ItensListaPrecoReferForn.ValorDifICMS_ilprf", ""),
                                    codigoLista,
                                    codigoFornecedor))

            ' codigoLista and codigoFornecedor are Integers, so only numbers are written into the
            ' WHERE clause. The row number restarts for each list, and because the WHERE clause
            ' fixes a single list, Identificador runs 1, 2, 3 over the returned rows.
            Return _SqlClient.LoadSqlRecordset(strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
