' Builds the document-assistant list for a sales proposal, where each row holds a party's client
' type, person type and the message text configured for that pair. Messages come either from the
' default texts or, when a contract model number is given, from the texts linked to that company,
' obra and contract model. RetornaVetPesMensProp drives the work: it reads the parties with one
' SQL query, asks the lookup methods for each message and grows the array through ReDimPreserve
' whenever a spouse row is added. The file also covers product message lookups and the loading,
' insertion, update and deletion of ModeloContratoWeb records and of their ObraModeloContratoWeb
' links.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Comp.Utils
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Services.Interfaces.V1
Imports UAU.Dal.Contracts


Partial Public Class GerAssistenteDocumentos

#Region "Métodos"

       ''' <summary>
       ''' Função auxiliar que retorna vetor com Tipo do cliente vendedor / Tipo Pessoa Física/Jurídica / Qtd Docs por configuração para montar o assistente de documentos da proposta
       ''' </summary>
       ''' <param name="empresa"></param>
       ''' <param name="numProposta"></param>
       ''' <param name="obra"></param>
       ''' <param name="numContrato"></param>
       ''' <returns>Array</returns>
       ''' <remarks></remarks>

       Public Function RetornaVetPesMensProp(ByVal empresa As Short, ByVal numProposta As Integer, Optional ByVal obra As String = "", Optional ByVal numContrato As Integer = 0) As String(,)

           ' vetorAux is the result: one row per party with three columns, 0 for the client type
           ' code, 1 for the person type code and 2 for the message text. Each value is stored as
           ' a string.
           Dim vetor(,), vetorAux(,) As String
           Dim dal As New DAL.SqlClientEntity
           Dim rst2 As New Recordset, rst As New Recordset, rstConj As New Recordset
           Dim k As Integer
           ' obj is a second instance of this class, used for the client and spouse lookups. The
           ' Finally block disposes it.
           Dim obj As New Comp.GerAssistenteDocumentos
           Dim strSql As String

           Try

               'Alterado em 16/08/2018 para MT-443
               strSql = "SELECT DISTINCT Tipo_pcli AS Tipo_Cven, tipo_pes " & _
                       " FROM PropostaClientes " & _
                       " INNER JOIN Prospect ON Prospect.Num_ppt = PropostaClientes.NumPptCliente_pcli " & _
                       " INNER JOIN Pessoas ON Pessoas.cod_pes = Prospect.CodPes_ppt " & _
                       " WHERE NumProp_pcli = " & numProposta & " UNION " & _
                       " SELECT 3 AS Tipo_Cven, Tipo_pes " & _
                       " FROM PropostaVenda " & _
                       " INNER JOIN Pessoas ON Pessoas.cod_pes = CodPesVendedor_pven " & _
                       " WHERE NumProp_pven = " & numProposta & " UNION " & _
                       " SELECT 6 AS tipo_Cven, Pessoas.tipo_pes " & _
                       " FROM Pessoas " & _
                       " INNER JOIN UnidadeProprietario " & _
                       "  ON  UnidadeProprietario.CodPes_unp = Pessoas.Cod_pes " & _
                       " INNER JOIN PropostaItens " & _
                       "  ON  PropostaItens.Empresa_pit = UnidadeProprietario.Empresa_unp " & _
                       "  AND PropostaItens.Prod_pit = UnidadeProprietario.Prod_unp " & _
                       "  AND PropostaItens.NumPer_pit = UnidadeProprietario.NumPer_unp " & _
                       " WHERE PropostaItens.Empresa_pit = " & empresa & "  AND PropostaItens.NumProp_pit =  " & numProposta & " UNION " & _
                       "SELECT  7 AS Tipo_Cven, Pessoas.tipo_pes " & _
                       " FROM Pessoas  " & _
                       " INNER JOIN UnidadeDepositario " & _
                       "  ON UnidadeDepositario.CodPes_und = Pessoas.cod_pes " & _
                       " INNER JOIN PropostaItens " & _
                       "  ON  PropostaItens.Empresa_pit = UnidadeDepositario.Empresa_und " & _
                       "  AND PropostaItens.Prod_pit = UnidadeDepositario.Prod_und " & _
                       "  AND PropostaItens.NumPer_pit = UnidadeDepositario.NumPer_und " & _
                       " WHERE PropostaItens.Empresa_pit = " & empresa & "  AND PropostaItens.NumProp_pit =  " & numProposta

               ' The query unions four sources. They are the proposal clients with their own
               ' Tipo_pcli, the seller of PropostaVenda as type 3, the owners of units in the
               ' proposal items as type 6 and the depositaries of those units as type 7. UNION
               ' drops repeated (type, person type) pairs, so each pair yields one base row.
               rst2 = dal.LoadSqlRecordset(strSql, CommandType:=CommandTypeEnum.adCmdText)

               ' The array starts with one row per recordset row and grows by one for each spouse
               ' found. A query with no rows gives an array with zero rows, and the loop below
               ' does not run.
               ReDim vetorAux(rst2.RecordCount - 1, 2)
               ' k is the next free row. Base rows and spouse rows share this counter, so a spouse
               ' row sits right after the party row that produced it.
               k = 0

               Do Until rst2.EOF

                   vetorAux(k, 0) = Val(rst2.Fields("Tipo_Cven").Value)
                   vetorAux(k, 1) = Val(rst2.Fields("tipo_pes").Value)

                   ' numContrato = 0 selects the default message for the type pair. Any other
                   ' value looks up the text linked to empresa, obra and that contract model.
                   If numContrato = 0 Then
                       vetorAux(k, 2) = BuscaDadosMensagemPes(Val(rst2.Fields("Tipo_Cven").Value), rst2.Fields("tipo_pes").Value)
                   Else
                       vetorAux(k, 2) = BuscaDadosMensagemWebPes(empresa, obra, numContrato, Val(rst2.Fields("Tipo_Cven").Value), rst2.Fields("tipo_pes").Value)
                   End If

                   ' se tipo cliente for vendedor, verifica se existe conjuge para incluir na lista
                   If (Val(rst2.Fields("Tipo_Cven").Value) = 0 Or Val(rst2.Fields("Tipo_Cven").Value) = 1 Or Val(rst2.Fields("Tipo_Cven").Value) = 2) And Val(rst2.Fields("tipo_pes").Value) = TipoPes.Fisica Then

                       'MT-443
                       rst = obj.ConsultarClienteProp(numProposta, TipoPes.Fisica, CType(CInt(Val(rst2.Fields("Tipo_Cven").Value)), TipoCliente)).DefaultView

                       ' The loop scans the proposal's individual clients of this client type.
                       ' Only the first client who has a spouse adds a row, because of the Exit Do
                       ' below, so each base row gains at most one spouse row.
                       Do Until rst.EOF

                           ' Se houver conjuge, adiciona a configuracao de mensagem (Tipo Cliente / Pessoa / Qtde Documentos)
                           'MT-443
                           If Not obj.ConsultarConjuge(rst.Fields("Cliente_CVen").Value).DefaultView.EOF Then

                               ' This adds one row at the end, giving a new upper bound of the old
                               ' upper bound plus one, while keeping the existing rows and the
                               ' three columns.
                               ReDimPreserve(vetorAux, vetorAux.GetUpperBound(0) + 1, 2)

                               ' k moves to the new spouse row. The increment after the outer loop
                               ' then moves k past it. For example, with two base rows where the
                               ' first (type 0) has a spouse, the rows end up as 0 for the base
                               ' row, 1 for the spouse (type 4) and 2 for the second base row.
                               k = k + 1
                               ' Choose is 1-based, so the client type is shifted by one. Type 0
                               ' maps to "4", 1 maps to "5" and 2 maps to "10". Only types 0 to 2
                               ' reach this branch. The spouse's person type is always stored as
                               ' "0".
                               vetorAux(k, 0) = Choose(rst2.Fields("Tipo_Cven").Value + 1, "4", "5", "10") ' 4- Conjuge Titular / 5- Conjuge Vendedor2
                               vetorAux(k, 1) = "0"

                               If numContrato = 0 Then
                                   vetorAux(k, 2) = BuscaDadosMensagemPes(Choose(rst2.Fields("Tipo_Cven").Value + 1, 4, 5, 10), 0)
                               Else
                                   vetorAux(k, 2) = BuscaDadosMensagemWebPes(empresa, obra, numContrato, Choose(rst2.Fields("Tipo_Cven").Value + 1, 4, 5, 10), 0)
                               End If

                               ' Stopping at the first spouse found means several married clients
                               ' of one type still produce a single spouse row.
                               Exit Do
                           End If

                           rst.MoveNext()
                       Loop
                   ElseIf (Val(rst2.Fields("Tipo_Cven").Value) = TipoCli.Proprietario Or Val(rst2.Fields("Tipo_Cven").Value) = TipoCli.Depositario) And Val(rst2.Fields("tipo_pes").Value) = TipoPes.Fisica Then
                       ' Owners and depositaries of the proposal's units are read by separate
                       ' lookups. Both are filtered to individuals only.
                       If rst2.Fields("Tipo_Cven").Value = TipoCli.Proprietario Then
                           rst = obj.ConsultarClienteProprietarioProp(empresa, numProposta, 0, 0, TipoPes.Fisica).DefaultView
                       Else
                           rst = obj.ConsultarClienteDepositarioProp(empresa, numProposta, 0, 0, TipoPes.Fisica).DefaultView
                       End If


                       ' This repeats the spouse scan for owners or depositaries, using the
                       ' Cliente_Ven field. Here too only the first spouse found adds a row.
                       Do Until rst.EOF

                           ' Se houver conjuge, adiciona a configuracao de mensagem (Tipo Cliente / Pessoa / Qtde Documentos)
                           If Not obj.ConsultarConjuge(rst.Fields("Cliente_Ven").Value).DefaultView.EOF Then

                               ReDimPreserve(vetorAux, vetorAux.GetUpperBound(0) + 1, 2)

                               k = k + 1
                               ' An owner's spouse gets type "8" and a depositary's spouse gets
                               ' type "9". The message lookup below uses the same codes as
                               ' numbers.
                               vetorAux(k, 0) = IIf(Val(rst2.Fields("Tipo_Cven").Value) = TipoCli.Proprietario, "8", "9") ' 8- Conjuge Proprietario / 9- Conjuge Depositario
                               vetorAux(k, 1) = "0"

                               If numContrato = 0 Then
                                   vetorAux(k, 2) = BuscaDadosMensagemPes(IIf(Val(rst2.Fields("Tipo_Cven").Value) = TipoCli.Proprietario, 8, 9), 0)
                               Else
                                   vetorAux(k, 2) = BuscaDadosMensagemWebPes(empresa, obra, numContrato, IIf(Val(rst2.Fields("Tipo_Cven").Value) = TipoCli.Proprietario, 8, 9), 0)
                               End If

                               Exit Do
                           End If

                           rst.MoveNext()
                       Loop
                   End If

                   rst2.MoveNext()
                   ' This step moves past the base row. If a spouse was added, it moves past that
                   ' row too, since k already points at the spouse row.
                   k = k + 1

               Loop

               ' The array is returned with every row filled, because each ReDimPreserve is paired
               ' with exactly one k increment.
               Return vetorAux

           Catch ex As Exception


               Throw ex
           Finally
               ' obj is disposed whether the build succeeds or throws.
               obj.Dispose()
               obj = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Redefine tamanho de array seguro
       ''' </summary>
       ''' <param name="arr"></param>
       ''' <param name="size1"></param>
       ''' <param name="size2"></param>
       ''' <remarks></remarks>
       Public Sub ReDimPreserve(ByRef arr As String(,), ByVal size1 As Long, ByVal size2 As Long)
           Dim rowIndex As Long
           Dim colIndex As Long
           'loop within current values
           If IsArray(arr) Then
               ' The new array has upper bounds size1 and size2, so its sizes are size1 + 1 and
               ' size2 + 1. If arr is not an array, it is left unchanged.
               Dim newArr(size1, size2) As String
               ' Every existing cell is copied to the same index. The new array must therefore be
               ' at least as large in both dimensions, or the copy goes out of range.
               For rowIndex = LBound(arr, 1) To UBound(arr, 1)
                   For colIndex = LBound(arr, 2) To UBound(arr, 2)
                       newArr(rowIndex, colIndex) = arr(rowIndex, colIndex)
                   Next
               Next
               ' arr is ByRef, so the caller's variable now refers to the larger array.
               arr = newArr
           End If
       End Sub
       ''' <summary>
       ''' Função para buscar mensagem padrão para o tipo de pessoa / tipo cliente
       ''' </summary>
       ''' <param name="codTipoCli"></param>
       ''' <param name="fisJur"></param>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Private Function BuscaDadosMensagemPes(ByVal codTipoCli As Integer, ByVal fisJur As Integer) As String

           Dim strRet As String
           Dim objConfMensPes As New ConfigMensPes

           Try
               ' Only TextoCont_cmp is requested. That is the sole column read below.
               objConfMensPes.Query.AddResultColumn("TextoCont_cmp")

               ' Buscando mensagem padrao, como será o arquivo final aconteça o que acontecer o texto padrão sempre existirá
               objConfMensPes.Where.Padrao_cmp.Value = 1
               objConfMensPes.Where.TipoCli_cmp.Value = codTipoCli
               objConfMensPes.Where.FisJur_cmp.Value = fisJur
               ' Load("AND") combines the three Where values. So a row must be the default text
               ' (Padrao_cmp = 1) and also match the client type and the person type.
               objConfMensPes.Query.Load("AND")

               ' When several rows match, the text comes from the row the entity is positioned on
               ' after loading. When no row matches, a single space is returned instead of
               ' throwing.
               If objConfMensPes.RowCount > 0 Then
                   strRet = objConfMensPes.TextoCont_cmp.ToString
               Else
                   strRet = " "
               End If

               Return strRet

           Catch ex As Exception
               Throw ex
           Finally
               objConfMensPes.Dispose()
               objConfMensPes = Nothing

           End Try

       End Function

       ''' <summary>
       ''' Função para buscar mensagem para as obras cadastradas para composicao automatica
       ''' </summary>
       ''' <param name="empresa"></param>
       ''' <param name="obra"></param>
       ''' <param name="numContrato"></param>
       ''' <param name="codTipoCli"></param>
       ''' <param name="fisJur"></param>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Private Function BuscaDadosMensagemWebPes(ByVal empresa As Short, ByVal obra As String, ByVal numContrato As Integer, ByVal codTipoCli As Integer, ByVal fisJur As Byte) As String

           Dim strRet As String
           Dim objObraModContratoWebMensPes As New ObraModContratoWebMensPes
           Dim objConfMensPes As New ConfigMensPes

           Try
               ' Unlike BuscaDadosMensagemPes, there is no Padrao_cmp filter. The text must
               ' instead be linked to the obra's contract model through ObraModContratoWebMensPes.
               objConfMensPes.Query.AddResultColumn("TextoCont_cmp")

               'join composto
               objConfMensPes.Joins.Add("ObraModContratoWebMensPes", JoinParameter.enumJoinType.InnerJoin)

               ' The join matches on client type and text number. Only texts registered for this
               ' client type in the link table can qualify.
               objConfMensPes.Joins("ObraModContratoWebMensPes").TipoCli_cmp.JoinColumn = "TipoCli_ocmp"
               objConfMensPes.Joins("ObraModContratoWebMensPes").NumTexto_cmp.JoinColumn = "NumTexto_ocmp"

               objObraModContratoWebMensPes.Where.Empresa_ocmp.Value = empresa
               ' The filters on company, obra and contract model are set on the link-table entity.
               ' They are then added as parameters to the ConfigMensPes query, so one combined
               ' query covers both tables.
               objConfMensPes.Query.AddWhereParemeter(objObraModContratoWebMensPes.Where.Empresa_ocmp)

               objObraModContratoWebMensPes.Where.Obra_ocmp.Value = obra
               objConfMensPes.Query.AddWhereParemeter(objObraModContratoWebMensPes.Where.Obra_ocmp)

               objObraModContratoWebMensPes.Where.NumMcw_ocmp.Value = numContrato
               objConfMensPes.Query.AddWhereParemeter(objObraModContratoWebMensPes.Where.NumMcw_ocmp)

               ' The client type and person type filters apply to ConfigMensPes itself. All
               ' filters are combined with AND when the query loads.
               objConfMensPes.Where.TipoCli_cmp.Value = codTipoCli
               objConfMensPes.Where.FisJur_cmp.Value = fisJur
               objConfMensPes.Query.Load("AND")

               ' As in the default lookup, the result is a single space when no linked text
               ' matches.
               If objConfMensPes.RowCount > 0 Then
                   strRet = objConfMensPes.TextoCont_cmp.ToString
               Else
                   strRet = " "
               End If

               Return strRet
           Catch ex As Exception
               Throw

           Finally
               objConfMensPes.Dispose()
               objConfMensPes = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Função para buscar mensagem para produto
       ''' </summary>
       ''' <param name="empresa"></param>
       ''' <param name="produto"></param>
       ''' <param name="numPerson"></param>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Private Function BuscaDadosMensagemProd(ByVal empresa As Short, ByVal produto As Integer, ByVal numPerson As Integer) As String

           Dim strRet As String
           Dim objConfMensProd As New ConfigMensProd

           Try
               ' This is the product counterpart of the person lookup. It reads the default text
               ' (Padrao_cmp = 1) for one company, product and personalization, with TipoDoc_cmp
               ' fixed at 0.
               objConfMensProd.Query.AddResultColumn("TextoCont_cmp")

               objConfMensProd.Where.Empresa_cmp.Value = empresa
               objConfMensProd.Where.Personal_cmp.Value = numPerson
               objConfMensProd.Where.NumProd_cmp.Value = produto
               objConfMensProd.Where.Padrao_cmp.Value = 1
               objConfMensProd.Where.TipoDoc_cmp.Value = 0
               objConfMensProd.Query.Load("AND")

               If objConfMensProd.RowCount > 0 Then
                   strRet = objConfMensProd.TextoCont_cmp.ToString
               Else
                   strRet = " "
               End If

               Return strRet

           Catch ex As Exception
               Throw ex
           Finally
               objConfMensProd.Dispose()
               objConfMensProd = Nothing
           End Try
       End Function

       ''' <summary>
       ''' Função para buscar mensagem para as obras cadastradas para composição automática
       ''' </summary>
       ''' <param name="empresa"></param>
       ''' <param name="obra"></param>
       ''' <param name="numContrato"></param>
       ''' <param name="produto"></param>
       ''' <param name="Personalizacao"></param>
       ''' <returns></returns>
       ''' <remarks></remarks>

       Private Function BuscaDadosMensagemWebProd(ByVal empresa As Short, ByVal obra As String, ByVal numContrato As Integer, ByVal produto As Integer, ByVal Personalizacao As Byte) As String

           Dim strRet As String
           Dim objConfMensProd As New ConfigMensProd
           Dim objObraModContratoWebMensProd As New ObraModContratoWebMensProd

           Try
               ' This is the per-contract product lookup. It reads the text that
               ' ObraModContratoWebMensProd links to an obra and contract model for this product.
               objConfMensProd.Query.AddResultColumn("TextoCont_cmp")

               'join composto
               objConfMensProd.Joins.Add("ObraModContratoWebMensProd", JoinParameter.enumJoinType.InnerJoin)
               ' The join matches on four columns: product, document type, text number and
               ' company. So the link row must match the text on all of them.
               objConfMensProd.Joins("ObraModContratoWebMensProd").NumProd_cmp.JoinColumn = "NumProd_ocmp"
               objConfMensProd.Joins("ObraModContratoWebMensProd").TipoDoc_cmp.JoinColumn = "TipoDoc_ocmp"
               objConfMensProd.Joins("ObraModContratoWebMensProd").NumTexto_cmp.JoinColumn = "NumTexto_ocmp"
               objConfMensProd.Joins("ObraModContratoWebMensProd").Empresa_cmp.JoinColumn = "Empresa_ocmp"

               'definindo condições de filtro para ObraModContratoWebMensProd.
               objObraModContratoWebMensProd.Where.Obra_ocmp.Value = obra
               ' The obra and contract model filters belong to the link table and are added to the
               ' ConfigMensProd query as extra parameters.
               objConfMensProd.Query.AddWhereParemeter(objObraModContratoWebMensProd.Where.Obra_ocmp)

               objObraModContratoWebMensProd.Where.NumMcw_ocmp.Value = numContrato
               objConfMensProd.Query.AddWhereParemeter(objObraModContratoWebMensProd.Where.NumMcw_ocmp)

               'definindo condições de filtro para ConfigMensProd.
               objConfMensProd.Where.Empresa_cmp.Value = empresa
               objConfMensProd.Where.NumProd_cmp.Value = produto
               ' Document type 0 is also fixed here, as in BuscaDadosMensagemProd. Unlike that
               ' lookup, the personalization filter comes from the Personalizacao argument and
               ' there is no default-text filter.
               objConfMensProd.Where.TipoDoc_cmp.Value = 0
               objConfMensProd.Where.Personal_cmp.Value = Personalizacao

               objConfMensProd.Query.Load("AND")

               If objConfMensProd.RowCount > 0 Then
                   strRet = objConfMensProd.TextoCont_cmp.ToString
               Else
                   strRet = " "
               End If

               Return strRet

           Catch ex As Exception
               Throw
           Finally
               objConfMensProd.Dispose()
               objConfMensProd = Nothing
           End Try
       End Function

       'TG5-399 Metodo para consultar os modelos de contrato na tabela ModeloContratoWeb

       Public Function ConsultarModelosContrato() As ModeloContratoWeb

           Dim objModeloContrato As New ModeloContratoWeb

           Try

               ' LoadAll applies no filter, so every ModeloContratoWeb row is loaded into the
               ' returned entity.
               objModeloContrato.LoadAll()
               Return objModeloContrato

           Catch ex As Exception

               Throw

           Finally
               objModeloContrato.Dispose()
               objModeloContrato = Nothing
           End Try

       End Function

       ''' <summary>
       ''' This finds contract models by document name using a LIKE comparison.
       ''' </summary>
       Public Function ConsultarModelosContratoPorNomeDocumentoModeloContrato(ByVal nomeDocumento As String) As ModeloContratoWeb

           Dim objModeloContrato As New ModeloContratoWeb

           Try

               With objModeloContrato
                   .Where.NomeDoc_mcw.Value = nomeDocumento
                   ' With the Like operator, nomeDocumento is used as the pattern as given. Any
                   ' wildcard characters must already be part of the argument.
                   .Where.NomeDoc_mcw.Operator = WhereParameter.Operand.Like

                   .Query.Load("AND")

               End With

               Return objModeloContrato


           Catch ex As Exception

               Throw

           Finally
               objModeloContrato.Dispose()
               objModeloContrato = Nothing
           End Try

       End Function

       Public Function AtualizarModeloContratoWeb(ByVal info As ModeloContratoWebInfo) As ResultadoExecucao

           Dim objModeloContratoWeb As New ModeloContratoWeb
           Dim resultado As New ResultadoExecucao

           Try

               If objModeloContratoWeb Is Nothing Then

                   resultado.Mensagem = "Erro ao atualizar. O objeto está nulo!"
                   resultado.Sucesso = False
                   Return resultado

               End If

               ' Alter writes the fields of info to the existing record. A failure throws to the
               ' caller rather than being reported through resultado.
               objModeloContratoWeb.Alter(info)

               ' Sucesso is set only after Alter returns without an exception. Mensagem stays
               ' unset on success.
               resultado.Sucesso = True

               Return resultado

           Catch ex As Exception

               Throw

           Finally
               objModeloContratoWeb.Dispose()
               objModeloContratoWeb = Nothing
           End Try

       End Function
       'TG5-399 Metodo para gravar um modelo de contrato na tabela ModeloContratoWeb
       Public Sub GravarModeloContrato(ByVal info As ModeloContratoWebInfo)

           Dim objModeloContratoWeb As New ModeloContratoWeb

           Try
               ' The insert happens only when no model with the same NomeDoc_mcw already exists.
               ' Otherwise the method returns without inserting and without any signal to the
               ' caller.
               If ValidaInsercaoModeloContrato(info) Then
                   objModeloContratoWeb.Insert(info)
               End If

           Catch ex As Exception
               Throw
           Finally
               objModeloContratoWeb.Dispose()
               objModeloContratoWeb = Nothing
           End Try

       End Sub

       Private Function ValidaInsercaoModeloContrato(ByVal info As ModeloContratoWebInfo) As Boolean

           Dim objModeloContratoWeb As New ModeloContratoWeb

           Try

               ' The lookup is on NomeDoc_mcw alone. Two models therefore cannot share a document
               ' name through GravarModeloContrato.
               objModeloContratoWeb.Where.NomeDoc_mcw.Value = info.NomeDoc_mcw
               objModeloContratoWeb.Query.Load("AND")

               ' Any matching row, even one, makes the name count as taken.
               If objModeloContratoWeb.RowCount > 0 Then
                   Return False
               End If

               Return True

           Catch ex As Exception

               Throw

           Finally
               objModeloContratoWeb.Dispose()
               objModeloContratoWeb = Nothing
           End Try

       End Function

       'TG5-399 Metodo para excluir um modelo de contrato na tabela ModeloContratoWeb
       Public Sub ExcluirModeloContrato(ByVal idModelo As Integer)

           Dim objModeloContratoWeb As New ModeloContratoWeb

           Try

               ' This deletes only the ModeloContratoWeb record with this id. Its
               ' ObraModeloContratoWeb links are removed separately by
               ' ExcluirVinculosModeloContrato.
               objModeloContratoWeb.Delete(idModelo)

           Catch ex As Exception
               Throw
           Finally
               objModeloContratoWeb.Dispose()
               objModeloContratoWeb = Nothing
           End Try

       End Sub

       ''' <summary>
       ''' This removes every obra link of one contract model.
       ''' </summary>
       Public Sub ExcluirVinculosModeloContrato(ByVal idModelo As Integer)

           Dim objObraModeloContratoWeb As New ObraModeloContratoWeb

           Try

               ' DeleteFromQuery deletes every ObraModeloContratoWeb row that matches the Where
               ' values, here all links with this model number.
               objObraModeloContratoWeb.Where.NumMcw_omcw.Value = idModelo
               objObraModeloContratoWeb.Query.DeleteFromQuery("AND")


           Catch ex As Exception
               Throw
           Finally
               objObraModeloContratoWeb.Dispose()
               objObraModeloContratoWeb = Nothing
           End Try

       End Sub

       ''' <summary>
       ''' This removes every contract model link of one obra.
       ''' </summary>
       Public Sub ExcluirVinculosModeloContrato(ByVal empresa As Short, ByVal obra As String)

           Dim objObraModeloContratoWeb As New ObraModeloContratoWeb

           Try

               ' Both filters combine with AND, so only links for this company and this obra are
               ' deleted, whatever model they point to.
               objObraModeloContratoWeb.Where.Empresa_omcw.Value = empresa
               objObraModeloContratoWeb.Where.Obra_omcw.Value = obra
               objObraModeloContratoWeb.Query.DeleteFromQuery("AND")


           Catch ex As Exception
               Throw
           Finally
               objObraModeloContratoWeb.Dispose()
               objObraModeloContratoWeb = Nothing
           End Try

       End Sub

#End Region

   End Class
