' Holds the option enums for prospect queries and operations. It also stores a prospect's interest
' records with their products and neighborhoods, stores and reads its addresses, and checks for
' e-mails already held by other prospects. GravarDadosProspectInteresse either numbers and inserts
' a new interest or alters an existing one, and in both cases writes the child product and
' neighborhood rows keyed by the interest's prospect and interest numbers. GravarEnderecoProspect
' decides between insert and update by first looking the address up with
' ConsultarEnderecoProspectPorChave. PermiteEmailDuplicadoProspect reads the general setting only
' after every address has been compared, so the search runs whatever the setting says.
Imports Talledex.UAU.Repositorio

Partial Public Class GerProspect
    Implements IDisposable

    Public Enum EnumOpcaoConsProsp
        Hierarquia = 0
        CodProspect = 1
        NomeProspect = 2
        CPFProspect = 3
    End Enum
    Public Enum EnumBuscarPor
        NomeProspect = 0
        TelefoneProspect = 1
        CPFProspect = 2
        DtCadastro = 3
        DtUltAcomp = 4   'SCTASK0022232
    End Enum
    ' The codes ExcluirProspect answers with, as the API's model and client number them (the repeat in
    ' GerProspect.vb numbers them otherwise and stands under #If False).
    Public Enum EnumExcluirProspect
        Excluido = 0
        ErrorGrupoRelacionamento = 1
        ErrorPropostaVenda = 2
    End Enum

    Public Enum EnumTipoProspect
        Fisica = 0
        Juridica = 1
    End Enum

    Public Enum EnumCPFCNPJProspect
        Nenhum = 0
        OutroProspect = 1
        OutraPessoa = 2
    End Enum

    ' The codes ValidarTelefoneProspect answers with, as the API's model and client number them (the
    ' shorter repeat in GerProspect.12.vb numbers them otherwise and stands under #If False).
    Public Enum EnumTelefoneProspect
        Nenhum = 0
        OutroProspect = 1
        ProspectAtual = 2
        OutraPessoa = 3
        'Chamado 35196 - notas fiscais com telefone diferente dos cadastrados // 303401
        OutroTelefonePrincipalProspectAtual = 4
    End Enum

    Public Enum EnumTipoTelefoneProspect
        Residencial = 0
        Comercial = 1
        Celular = 2
        Recado = 3
        Fax = 4
        Bip = 5
        Telex = 6
        Outros = 7
        Fone_Fax = 8
    End Enum
    'Chamado 45271
    Public Enum EnumAtInatDivulg
        Ativo = 0
        Inativo = 1
        Todos = 2
    End Enum
    Public Enum EnumTipoDoc
        ''' <summary>
        ''' Numbering starts at 1, so a variable of this type left at its default value 0 matches no
        ''' member.
        ''' </summary>
        Identidade = 1
        RIC = 2
        OC = 3
        CNH = 4
    End Enum
    '[FIM 45271]
    'Chamado 45268 - visão de prospect
    Public Enum EnumVisaoProsp
        EmAndamento = 0
        Encerrado = 1
        Todos = 2
    End Enum

    ' Repeat of EnumOpcaoConsTodosProsp in GerProspect.2.vb, which stays.
#If False Then
    Public Enum EnumOpcaoConsTodosProsp
        Todos = 0
        Restrito = 1
        Somente = 2
        RespNaoResp = 3
        RespNaoRespProsp = 4
    End Enum
#End If
    '[fim 45268]

    'Chamado 50509
    Public Enum EnumTipoEndereco
        ''' <summary>
        ''' Principal's value 0 is the same number the address query in ConsultarEnderecoPorProspect
        ''' uses to pick a person's principal address (Tipo_pend = 0).
        ''' </summary>
        Principal = 0
        Cobranca = 1
        Comercial = 2
    End Enum

    ' Repeat of GerarHistPara in GerProspect.11.vb, which stays beside DefinirResponsavel.
#If False Then
    Public Enum GerarHistPara
        Prospect = 0 ' preenchido pelo cliente
        Conjuge = 1
        Todos = 2
    End Enum
#End If
    ''' <summary>
    ''' Saves one interest of a prospect together with its product and neighborhood lists. A Num_ppi
    ''' of 0 marks a new interest, and any other value marks an existing one to update. Each list is
    ''' read from its first row to EOF on its DefaultView after its filter is cleared, and either
    ''' list may be Nothing.
    ''' </summary>
    Public Sub GravarDadosProspectInteresse(ProsptInteresseInfo As ProspectInteresseInfo, oProspInteresseProd As ProspectInteresseProduto, oProspInterBairro As ProspectInteresseBairro)
        Dim oInfoProdProspectInter As New ProspectInteresseProdutoInfo
        Dim oProspInteresse As New ProspectInteresse
        Dim oInfoProspInteresseProduto As New ProspectInteresseProdutoInfo
        Dim oProspInteresseProduto As New ProspectInteresseProduto
        Dim oInfoProspInteresseBairro As New ProspectInteresseBairroInfo
        Dim oProspInteresseBairroTotal As New ProspectInteresseBairro
        Dim oProspInteresseBairro As New ProspectInteresseBairro

        Try
            If ProsptInteresseInfo.Num_ppi = 0 Then
                'SALVA OS DADOS NA TABELA ProspectInteresse   
                With oProspInteresse
                    ' The next interest number is the highest Num_ppi already stored for this
                    ' prospect plus one, or 1 when it has none: with interests 1, 2 and 5 stored,
                    ' the new one gets 6. The number is written into ProsptInteresseInfo before
                    ' the insert, and the child rows below take it from there.
                    .Aggregate.Num_ppi.Function = Talledex.UAU.DAL.AggregateParameter.Func.Max
                    .Aggregate.Num_ppi.Alias = "MaxProsp"
                    .Where.NumPpt_ppi.Value = ProsptInteresseInfo.NumPpt_ppi
                    .Query.Load("AND")

                    If .IsColumnNull("MaxProsp") Then
                        ProsptInteresseInfo.Num_ppi = 1
                    Else
                        ProsptInteresseInfo.Num_ppi = .DefaultView.Fields("MaxProsp").Value + 1
                    End If
                    oProspInteresse.Insert(ProsptInteresseInfo)
                End With
                'SALVA OS PRODUTOS DE INTERESSE NA TABELA ProspectInteresseProduto
                If oProspInteresseProd IsNot Nothing Then
                    If oProspInteresseProd.RowCount > 0 Then
                        oProspInteresseProd.DefaultView.MoveFirst()
                    End If

                    oProspInteresseProd.DefaultView.Filter = ""
                    Do While Not oProspInteresseProd.DefaultView.EOF
                        oInfoProspInteresseProduto = New ProspectInteresseProdutoInfo
                        ' Each product row is keyed by the interest just numbered and its
                        ' prospect, taking only the product number from the input row.
                        oInfoProspInteresseProduto.NumPpi_pip = ProsptInteresseInfo.Num_ppi
                        oInfoProspInteresseProduto.NumPpt_pip = ProsptInteresseInfo.NumPpt_ppi
                        oInfoProspInteresseProduto.NumProd_pip = oProspInteresseProd.NumProd_pip

                        oProspInteresseProduto.AddNew(oInfoProspInteresseProduto)
                        oProspInteresseProduto.DefaultView.Filter = ""
                        oProspInteresseProd.DefaultView.MoveNext()
                    Loop

                    ' All product rows are gathered into one entity with AddNew and written by a
                    ' single Save after the loop, and only when at least one was added.
                    If oProspInteresseProduto.RowCount > 0 Then
                        oProspInteresseProduto.Save(False)
                        oProspInteresseProduto.DefaultView.Filter = ""
                    End If
                End If
                'Grava Bairros de Interesse
                If Not oProspInterBairro Is Nothing Then
                    With oProspInteresseBairroTotal
                        'salva os dados na tabela ProspectInteresseBairro   
                        .Aggregate.Num_Pib.Function = Talledex.UAU.DAL.AggregateParameter.Func.Max
                        .Aggregate.Num_Pib.Alias = "MaxBairro"
                        .Where.NumPpt_pib.Value = ProsptInteresseInfo.NumPpt_ppi
                        .Where.NumPpi_pib.Value = ProsptInteresseInfo.Num_ppi
                        .Query.Load("AND")

                        If Not .IsColumnNull("MaxBairro") Then
                            Dim intProxBairro As Integer = .DefaultView.Fields("MaxBairro").Value + 1
                        End If
                    End With
                    If oProspInterBairro.RowCount > 0 Then
                        oProspInterBairro.DefaultView.MoveFirst()
                        oProspInterBairro.DefaultView.Filter = ""
                        Do While Not oProspInterBairro.DefaultView.EOF
                            oInfoProspInteresseBairro = New ProspectInteresseBairroInfo
                            oInfoProspInteresseBairro.NumPpi_pib = ProsptInteresseInfo.Num_ppi
                            oInfoProspInteresseBairro.NumPpt_pib = ProsptInteresseInfo.NumPpt_ppi
                            ' Num_Pib is copied from the input row rather than numbered here, so
                            ' the caller supplies each neighborhood's number.
                            oInfoProspInteresseBairro.Num_Pib = oProspInterBairro.Num_Pib
                            oInfoProspInteresseBairro.NumCid_pib = oProspInterBairro.NumCid_pib
                            oInfoProspInteresseBairro.NumBrr_pib = oProspInterBairro.NumBrr_pib
                            ' A neighborhood number of 0 is stored as NULL in NumBrr_pib instead
                            ' of as zero.
                            If oInfoProspInteresseBairro.NumBrr_pib = 0 Then
                                oInfoProspInteresseBairro.SetColumnNull(oInfoProspInteresseBairro.ColumnNames.NumBrr_pib)
                            End If


                            oProspInteresseBairro.AddNew(oInfoProspInteresseBairro)
                            oProspInteresseBairro.DefaultView.Filter = ""
                            oProspInterBairro.DefaultView.MoveNext()
                        Loop
                    End If

                    If (oProspInteresseBairro.RowCount > 0) Then
                        oProspInteresseBairro.Save(False)
                        oProspInteresseBairro.DefaultView.Filter = ""
                    End If
                End If


            Else
                'se já existe deleta antes de gravar, isso resolve qualquer alteração no Produto 
                'atualiza os dados 
                oProspInteresse.Alter(ProsptInteresseInfo)

                ' The stored product rows of this interest are deleted before the input list is
                ' reinserted, so the stored list ends up matching the input. The delete runs even
                ' when oProspInteresseProd is Nothing or empty, which leaves the interest with no
                ' products.
                oProspInteresseProduto.Where.NumPpi_pip.Value = ProsptInteresseInfo.Num_ppi
                oProspInteresseProduto.Where.NumPpt_pip.Value = ProsptInteresseInfo.NumPpt_ppi

                'Deleta todos e Depois inclui de novo
                oProspInteresseProduto.Query.DeleteFromQuery("AND")

                If oProspInteresseProd IsNot Nothing AndAlso oProspInteresseProd.RowCount > 0 Then
                    oProspInteresseProd.DefaultView.Filter = ""
                    oProspInteresseProd.DefaultView.MoveFirst()
                    Do While Not oProspInteresseProd.DefaultView.EOF
                        oInfoProspInteresseProduto = New ProspectInteresseProdutoInfo
                        oInfoProspInteresseProduto.NumPpi_pip = ProsptInteresseInfo.Num_ppi
                        oInfoProspInteresseProduto.NumPpt_pip = ProsptInteresseInfo.NumPpt_ppi
                        oInfoProspInteresseProduto.NumProd_pip = oProspInteresseProd.NumProd_pip

                        oProspInteresseProduto.AddNew(oInfoProspInteresseProduto)
                        oProspInteresseProduto.DefaultView.Filter = ""
                        oProspInteresseProd.DefaultView.MoveNext()
                    Loop
                End If

                If oProspInteresseProduto.RowCount > 0 Then
                    oProspInteresseProduto.Save(False)
                    oProspInteresseProduto.DefaultView.Filter = ""
                End If

                ' As with products, every stored neighborhood of this interest is deleted before
                ' the Nothing check below, so passing Nothing for the list clears them.
                oProspInteresseBairro.Where.NumPpt_pib.Value = ProsptInteresseInfo.NumPpt_ppi
                oProspInteresseBairro.Where.NumPpi_pib.Value = ProsptInteresseInfo.Num_ppi
                oProspInteresseBairro.Query.DeleteFromQuery("AND")

                If Not IsNothing(oProspInterBairro) Then
                    If (oProspInterBairro.RowCount > 0) Then
                        oProspInterBairro.DefaultView.Filter = ""
                        oProspInterBairro.DefaultView.MoveFirst()
                        Do While Not oProspInterBairro.DefaultView.EOF
                            oInfoProspInteresseBairro = New ProspectInteresseBairroInfo
                            oInfoProspInteresseBairro.NumPpi_pib = ProsptInteresseInfo.Num_ppi
                            oInfoProspInteresseBairro.NumPpt_pib = ProsptInteresseInfo.NumPpt_ppi
                            oInfoProspInteresseBairro.Num_Pib = oProspInterBairro.Num_Pib
                            oInfoProspInteresseBairro.NumCid_pib = oProspInterBairro.NumCid_pib
                            oInfoProspInteresseBairro.NumBrr_pib = oProspInterBairro.NumBrr_pib
                            If oInfoProspInteresseBairro.NumBrr_pib = 0 Then
                                oInfoProspInteresseBairro.SetColumnNull(oInfoProspInteresseBairro.ColumnNames.NumBrr_pib)
                            End If

                            oProspInteresseBairro.AddNew(oInfoProspInteresseBairro)
                            oProspInteresseBairro.DefaultView.Filter = ""

                            oProspInterBairro.DefaultView.MoveNext()
                        Loop
                    End If

                    If (oProspInteresseBairro.RowCount > 0) Then
                        oProspInteresseBairro.Save(False)
                        oProspInteresseBairro.DefaultView.Filter = ""
                    End If
                End If
            End If

        Catch ex As Exception
            ' Throw without an argument passes the exception on with its original stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Busca um endereço de prospect específico
    ''' </summary>
    ''' <param name="Num_pend">Código do prospect</param>
    ''' <param name="Tipo_pend">Tipo do endereço</param>
    ''' <returns>Localiza e retorna o endereço do prospect</returns>
    Public Function ConsultarEnderecoProspectPorChave(ByVal Num_pend As Integer, ByVal Tipo_pend As Integer) As Talledex.UAU.Repositorio.ProspectEndereco
        ' The returned entity has one row when an address of that type exists for the prospect and
        ' none otherwise. GravarEnderecoProspect relies on its RowCount to choose between update
        ' and insert.
        Try
            Dim odtsProspEndereco As New Repositorio.ProspectEndereco

            odtsProspEndereco.LoadByPrimaryKey(Num_pend, Tipo_pend)

            Return odtsProspEndereco

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes an address as an update when a row with the same prospect number and type already
    ''' exists, and as an insert otherwise. It returns a message instead of throwing. On failure the
    ''' exception is caught and the fixed failure text comes back. On success it returns the
    ''' Mensagem of a fresh ResultadoExecucao, which nothing here fills.
    ''' </summary>
    Public Function GravarEnderecoProspect(Endereco As Repositorio.ProspectEnderecoInfo) As String
        Dim objResultadoExecucao As New ResultadoExecucao
        Dim odtsProspectiveEndereco As New Repositorio.ProspectEndereco
        Dim mensagem As String

        Try
            If ConsultarEnderecoProspectPorChave(Endereco.NumPpt_pend, Endereco.Tipo_pend).RowCount > 0 Then
                AlterarEnderecoProspect(Endereco)
            Else
                InserirEnderecoProspect(Endereco)
            End If

            objResultadoExecucao.Sucesso = True

            mensagem = objResultadoExecucao.Mensagem
        Catch ex As Exception
            objResultadoExecucao.Sucesso = False
            mensagem = "Falha na gravação dos dados de endereço de prospect."
        End Try

        Return mensagem
    End Function

    ''' <summary>
    ''' Called by GravarEnderecoProspect when its lookup finds no row for the prospect and type.
    ''' </summary>
    Private Sub InserirEnderecoProspect(infoProspEndereco As Repositorio.ProspectEnderecoInfo)
        Dim odtsProspectiveEndereco As New Repositorio.ProspectEndereco
        Try
            odtsProspectiveEndereco.Insert(infoProspEndereco)
        Catch ex As Exception
            Throw
        Finally
            If Not odtsProspectiveEndereco Is Nothing Then
                odtsProspectiveEndereco = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Called by GravarEnderecoProspect when its lookup finds a row for the prospect and type.
    ''' </summary>
    Private Sub AlterarEnderecoProspect(infoProspEndereco As Repositorio.ProspectEnderecoInfo)
        Dim odtsProspectiveEndereco As New Repositorio.ProspectEndereco
        Try
            odtsProspectiveEndereco.Alter(infoProspEndereco)
        Catch ex As Exception
            Throw
        Finally
            If Not odtsProspectiveEndereco Is Nothing Then
                odtsProspectiveEndereco = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the addresses of a prospect. Every NULL column is filled from the principal address
    ''' of the person linked through CodEmp_pend, and NomeEmp_pend from that person's name. With
    ''' carregarVazio the query returns no rows but the same columns, giving an empty entity that
    ''' has the schema to fill.
    ''' </summary>
    Public Function ConsultarEnderecoPorProspect(ByVal NumPpt_pend As Integer, Optional carregarVazio As Boolean = False) As Repositorio.ProspectEndereco
        Try
            Dim odtsProspEndereco As New Repositorio.ProspectEndereco
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT ProspectEndereco.NumPpt_pend, ProspectEndereco.Tipo_pend,")
            ' For a row with Endereco_pend NULL and CodEmp_pend 10, Endereco_pend comes from the
            ' principal address of person 10. With no such person, or no principal address for
            ' them, the joins find nothing and the column stays NULL.
            sql.AppendLine("	ISNULL(ProspectEndereco.Endereco_pend, PesEnderecoComercial.Endereco_pend) AS Endereco_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.Bairro_pend, PesEnderecoComercial.Bairro_pend) AS Bairro_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.Cidade_pend, PesEnderecoComercial.Cidade_pend) AS Cidade_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.UF_pend, PesEnderecoComercial.UF_pend) AS UF_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.CEP_pend, PesEnderecoComercial.CEP_pend) AS CEP_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.NumEnd_pend, PesEnderecoComercial.NumEnd_pend) AS NumEnd_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.ComplEndereco_pend, PesEnderecoComercial.ComplEndereco_pend) AS ComplEndereco_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.ReferEnd_pend, PesEnderecoComercial.ReferEnd_pend) AS ReferEnd_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.Proprio_pend, PesEnderecoComercial.Proprio_pend) AS Proprio_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.NumCid_pend, PesEnderecoComercial.NumCid_pend) AS NumCid_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.NumBrr_pend, PesEnderecoComercial.NumBrr_pend) AS NumBrr_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.NumLogr_pend, PesEnderecoComercial.NumLogr_pend) AS NumLogr_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.CodEmp_pend, PesEnderecoComercial.CodEmp_pend) AS CodEmp_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.NomeEmp_pend, Pessoas.nome_pes) AS NomeEmp_pend,")
            sql.AppendLine("	ISNULL(ProspectEndereco.TipoEndEmp_pend, PesEnderecoComercial.TipoEndEmp_pend) AS TipoEndEmp_pend")
            sql.AppendLine("FROM ProspectEndereco ")
            ' Both joins are LEFT JOINs, so a prospect address without a linked person, or whose
            ' person has no principal address, is still returned.
            sql.AppendLine("LEFT JOIN Pessoas ")
            sql.AppendLine("	ON cod_pes = ProspectEndereco.CodEmp_pend")
            sql.AppendLine("LEFT JOIN PesEndereco AS PesEnderecoComercial")
            sql.AppendLine("    ON PesEnderecoComercial.CodPes_pend = Pessoas.cod_pes")
            sql.AppendLine("    AND PesEnderecoComercial.Tipo_pend = 0 /* Principal */")
            If carregarVazio Then
                sql.AppendLine("WHERE 0=1")
            Else
                ' The number is written into the text as a quoted literal. Since it is an Integer,
                ' the text holds only digits and possibly a sign.
                sql.AppendFormat("WHERE NumPpt_pend = '{0}'", NumPpt_pend)
            End If
            odtsProspEndereco.LoadDefaultView(sql.ToString)

            Return odtsProspEndereco

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the principal, billing and commercial addresses of the prospect one after another.
    ''' An exception in any delete skips the remaining ones and is passed on.
    ''' </summary>
    Public Sub ExcluirEnderecoProspect(intNumProspect As Integer)
        Dim odtsProspectiveEndereco As New Repositorio.ProspectEndereco
        Try
            odtsProspectiveEndereco.Delete(intNumProspect, Repositorio.ProspectEndereco.EnumTipo.Principal)
            odtsProspectiveEndereco.Delete(intNumProspect, Repositorio.ProspectEndereco.EnumTipo.Cobrança)
            odtsProspectiveEndereco.Delete(intNumProspect, Repositorio.ProspectEndereco.EnumTipo.Comercial)
        Catch ex As Exception
            Throw
        Finally
            If Not odtsProspectiveEndereco Is Nothing Then
                odtsProspectiveEndereco = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Checks each address in a semicolon-separated list against the e-mails of stored prospects.
    ''' It returns Sucesso False with a message listing the duplicates when the setting forbids
    ''' them. numProspect is the prospect being edited, whose own record is not counted; a value
    ''' below 0 makes every match count.
    ''' </summary>
    Public Function PermiteEmailDuplicadoProspect(numProspect As Integer, email As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim odtsProstect As New Prospect
        Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim strNumProspect As String = String.Empty
        Dim aListaEmails() As String

        Dim i As Integer
        Dim j As Integer
        Dim aListaEmailProspects() As String
        Dim encontrouProspectDuplicado As Boolean

        Dim strMensagemDuplicado = String.Empty

        Try
            resultadoExecucao.Sucesso = True

            ' With no address there is nothing to compare, so the result is success without the
            ' setting being read.
            If String.IsNullOrEmpty(email) = True Then Return resultadoExecucao

            aListaEmails = Split(email, ";")

            For i = 0 To UBound(aListaEmails)
                aListaEmails(i) = Trim(MetodosGerais.TrocarCaracteresEspeciais(aListaEmails(i)))
                If aListaEmails(i) <> "" Then
                    ' The lookup matches on part of the address, so its rows are narrowed below.
                    ' Each prospect's Email_ppt is split on semicolons, and whole entries are
                    ' compared without regard to case or surrounding spaces.
                    odtsProstect = ConsultarProspectContendoParteDoEmail(aListaEmails(i))
                    'Verifica se existia um ou mais e-mails duplicados.
                    If odtsProstect.RowCount > 0 Then
                        ' The flag starts over for each input address so that one address's
                        ' result does not decide the next.
                        encontrouProspectDuplicado = False
                        While Not odtsProstect.DefaultView.EOF
                            aListaEmailProspects = Split(odtsProstect.Email_ppt, ";")
                            For j = 0 To UBound(aListaEmailProspects)
                                If (Trim(LCase(aListaEmailProspects(j))) = LCase(aListaEmails(i))) Then
                                    ' A match on the prospect numbered numProspect is skipped only
                                    ' when numProspect is 0 or more, so an edit does not report
                                    ' the prospect's own address.
                                    If Not (numProspect > -1 AndAlso odtsProstect.Num_ppt = numProspect) Then
                                        encontrouProspectDuplicado = True
                                        ' When several prospects hold the same address, the
                                        ' message names only the last one read.
                                        strNumProspect = odtsProstect.Num_ppt & " - " & odtsProstect.Nome_ppt
                                    End If
                                End If
                            Next
                            odtsProstect.MoveNext()
                        End While
                        If encontrouProspectDuplicado = True Then
                            ' Each duplicated address adds its own line to the message, so several
                            ' addresses can be reported in one call.
                            strMensagemDuplicado += vbCrLf & "O e-mail [" & aListaEmails(i) & "] já encontra-se cadastrado para o prospect: " & strNumProspect & ". "
                        End If
                    End If
                End If
            Next

            ' Duplicates only block when the general setting WPermiteEmailDuplicado is "Nao",
            ' in any case; with any other value, or "-1" when the setting is absent, Sucesso
            ' stays True and Mensagem is not filled even though duplicates were found.
            If objGerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WPermiteEmailDuplicado", "-1").ToUpper = "NAO" And strMensagemDuplicado <> "" Then
                resultadoExecucao.Mensagem = "O sistema está configurado para não permitir e-mail duplicado. " & strMensagemDuplicado
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
