' Imports a batch of prospects sent as XML into the database, and builds such batches from ADO
' recordsets. ImportarProspects runs three checks in order: schema validation, deserialization
' into a LoteProspect, and content checks against stored tables. It stops at the first check that
' returns text and hands that text back to the caller. Only when all three pass does it begin the
' thread's transaction, insert each prospect with its addresses, phones, physical-person data,
' documents and history comment, then link dependents in a second pass through a map from file
' numbers to new keys, and commit. A shared StringBuilder and a RetornoLote collect every error in
' plain and serializable form, and OrigemChamada picks which one is returned, while
' CarregarProspectNoLote and ConverterLoteProspectParaXML go the other way, from recordsets to a
' lot and from a lot to XML.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Web
Imports Talledex.UAU.Comp.Importacao.Prospect.Prospect
Imports System.Text
Imports UAUADODB

Namespace Prospects.ImportacaoProspect
    ''' <summary>
    ''' ComClass exposes the class to COM clients. The public entry points are ImportarProspects,
    ''' CarregarProspectNoLote, ConverterLoteProspectParaXML and PreencheProspectInfo; the private
    ''' functions are helpers on the import path.
    ''' </summary>
    <ComClass()>
    Public Class GerProspectImpDados

#Region "ENUM"
        ''' <summary>
        ''' Chooses the reply format wherever errors or results are returned: Internet gets a
        ''' RetornoLote serialized to XML, and any other value, VB6 here, gets the plain text lines
        ''' collected in LogErros.
        ''' </summary>
        Public Enum OrigemChamada
            VB6
            Internet
        End Enum
#End Region

#Region "Métodos"
        ''' <summary>
        ''' Importa os prospects informados no documento XML
        ''' </summary>
        ''' <param name="DocumentoXML">Arquivo com os dados dos prospects</param>
        Public Function ImportarProspects(ByVal DocumentoXML As String, ByVal QuemChamou As OrigemChamada, ByVal UsuarioLogado As String) As String
            ' Taken before the Try so the Catch can roll back through the same manager; the
            ' transaction itself is only begun once every check has passed.
            Dim MinhaTRN As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
            Try
                Dim MeuSerializador As New XML.XMLSerializador
                Dim LogErros As New StringBuilder
                ' Collects the same messages as LogErros in list form for Internet replies;
                ' Sucesso stays False here, and a success reply is built as a fresh RetornoLote at
                ' the end instead.
                Dim errosXML As New RetornoLote
                Dim msg As String
                Dim ListaProspect As New LoteProspect

                errosXML.ListaErros = New List(Of String)
                errosXML.Sucesso = False


                'Funçao que faz a validação do arquivo XML
                Dim ErroValidacao As String = Me.ValidarArquivoXmlProspect(DocumentoXML, LogErros, errosXML, QuemChamou)
                ' Each of the three checks returns an empty string when it finds nothing, and
                ' otherwise the finished reply already in the caller's format, so it is returned
                ' unchanged and nothing is written to the database.
                If Not String.IsNullOrEmpty(ErroValidacao) Then 'Se o nome do arquivo for branco, Possui erros
                    Return ErroValidacao 'Retorna o HTML com os erros do arquivo
                End If

                'Faz a leitura dos Prospects do documento
                Dim ErrosDeserializacao As String = Me.DeserializarArquivoXmlProspect(DocumentoXML, LogErros, ListaProspect)
                ' Deserialization runs only after the schema passed; on failure the reply is plain
                ' exception text even for Internet callers, because DeserializarArquivoXmlProspect
                ' returns the log text and never serializes.
                If Not String.IsNullOrEmpty(ErrosDeserializacao) Then
                    Return ErrosDeserializacao
                End If

                'Faz a validação do conteúdo dos prospects (Ex: Validação de cpf, etc...)
                Dim ErrosIntegridade As String = Me.ValidarIntegridadeXmlProspect(LogErros, ListaProspect, errosXML, QuemChamou)
                ' The content checks need the deserialized ListaProspect and report every problem
                ' in the whole lot at once rather than stopping at the first bad prospect.
                If Not String.IsNullOrEmpty(ErrosIntegridade) Then
                    Return ErrosIntegridade
                End If

                ' Writing starts only with an empty log, so a batch is saved entirely or not at
                ' all: one rejected prospect keeps every other prospect of the file out as well.
                If LogErros.ToString = String.Empty Then
                    'Começa a gravação dos prospects
                    Dim ListaTmpProspects As New Dictionary(Of Integer, Integer)
                    Dim MeuProspFis As New ProspectFis
                    Dim MeuProspTel As New ProspectTel
                    Dim MeuProspDoc As New ProspectDoc
                    Dim GerProspect As New GerProspect
                    Dim MeuProspectInfo As New ProspectInfo
                    Dim MeuProspectPesFis As New ProspectFisInfo
                    Dim MeuProspectTel As New ProspectTelInfo
                    Dim MeuProspectDoc As New ProspectDocInfo
                    Dim MeuProspectDep As New ProspectDependenteInfo
                    Dim ComentarioProspect As String

                    'Começa a troca de Transactions
                    MinhaTRN.BeginTransaction()

                    ' ListaTmpProspects maps each Num_ppt written in the file to the key the
                    ' database gives the new prospect; dependents refer to prospects by file
                    ' number, so this map is what the second loop resolves them through. For
                    ' example, file prospects 1 and 2 stored as 870 and 871 give the pairs 1 to
                    ' 870 and 2 to 871.
                    For Each MeuProspect As ProspectImp In ListaProspect.ProspectImp
                        ' The file's Num_ppt is only a label within the lot; it must convert to
                        ' Integer, and a non-numeric value throws, sending the import to the Catch
                        ' and rolling everything back.
                        Dim LocalNumProsTemp As Integer = CType(MeuProspect.Prospect.Num_ppt, Integer)

                        ' A fresh ProspectInfo per prospect keeps optional fields set for an
                        ' earlier prospect, such as CPF or e-mail, from carrying over to the next
                        ' one.
                        MeuProspectInfo = New ProspectInfo
                        With MeuProspectInfo
                            ' preencher com os dados do prospect principal
                            .SetColumnNull("Num_ppt")
                            .Nome_ppt = MeuProspect.Prospect.Nome_ppt
                            ' Tipo_ppt is a TPesFisJur value from the schema stored as its byte;
                            ' the Item0 test further down decides whether physical-person data and
                            ' documents are written at all.
                            .Tipo_ppt = CType(MeuProspect.Prospect.Tipo_ppt, Byte)

                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.CPF_ppt) Then
                                .CPF_ppt = MeuProspect.Prospect.CPF_ppt
                            End If

                            ' Dates are copied only when IsDate accepts the text, so an unreadable
                            ' date leaves the column unset instead of failing the batch.
                            If IsDate(MeuProspect.Prospect.DataNasc_ppt) Then
                                .DataNasc_ppt = CType(MeuProspect.Prospect.DataNasc_ppt, Date)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.Email_ppt) Then
                                ' Text fields go through TrocarCaracteresEspeciais before storage;
                                ' the e-mail duplicate check in ValidarIntegridadeXmlProspect
                                ' applies the same call before its database lookup, so both
                                ' compare the stored form.
                                .Email_ppt = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.Prospect.Email_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.Contato_ppt) Then
                                .Contato_ppt = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.Prospect.Contato_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.CodDvg_ppt) Then
                                ' CodDvg_ppt and NumLca_ppt become Short; validation has already
                                ' looked them up, but a value outside the Short range would still
                                ' throw here and roll the batch back.
                                .CodDvg_ppt = CType(MeuProspect.Prospect.CodDvg_ppt, Short)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.NumLca_ppt) Then
                                .NumLca_ppt = CType(MeuProspect.Prospect.NumLca_ppt, Short)
                            End If
                            ' NumCcm_ppt is converted to Integer for every prospect; text that
                            ' does not convert throws, and the Catch rolls back the batch.
                            .NumCcm_ppt = CType(MeuProspect.Prospect.NumCcm_ppt, Integer)


                            ' Registration date and user come from the run, not the file, so every
                            ' prospect imported in one call carries today's date and the caller's
                            ' user name.
                            .DataCad_ppt = Date.Today
                            .UsrCad_ppt = UsuarioLogado
                        End With

                        'Grava o prospect 
                        GerProspect.InserirProspect(MeuProspectInfo)

                        ' Dictionary.Add throws on a repeated key, so two prospects with the same
                        ' Num_ppt in one file end the import through the Catch with nothing
                        ' committed.
                        ListaTmpProspects.Add(LocalNumProsTemp, MeuProspectInfo.Num_ppt)

                        'Grava as informações de endereço do prospect
                        GravaProspectEndereco(MeuProspectInfo.Num_ppt, MeuProspect, Enumeradores.TipoEnderecoPessoa.Principal)

                        'Grava os telefones do prospect
                        For Each MeuProspectTelTemp As ProspectTelImpInfo In MeuProspect.Telefones
                            ' Every phone in the file is written, whatever the prospect type;
                            ' validation has ensured at least one exists. A new ProspectTelInfo
                            ' per phone keeps an extension set on one phone from carrying over to
                            ' the next.
                            MeuProspectTel = New ProspectTelInfo
                            With MeuProspectTel
                                ' Phones are keyed by the new database number; the file's own
                                ' NumProsp_ptl is not used here.
                                .NumProsp_ptl = MeuProspectInfo.Num_ppt
                                .Fone_ptl = MeuProspectTelTemp.Fone_ptl
                                .DDD_ptl = MeuProspectTelTemp.DDD_ptl
                                If Not String.IsNullOrEmpty(MeuProspectTelTemp.Ramal_ptl) Then
                                    .Ramal_ptl = MetodosGerais.TrocarCaracteresEspeciais(MeuProspectTelTemp.Ramal_ptl)
                                End If
                                .Tipo_ptl = CType(MeuProspectTelTemp.Tipo_ptl, Byte)
                                .Principal_ptl = MeuProspectTelTemp.Principal_ptl
                            End With
                            MeuProspTel.Insert(MeuProspectTel)
                        Next

                        ' preencher os dados do prospect fisico
                        If MeuProspect.Prospect.Tipo_ppt = TPesFisJur.Item0 Then

                            ' PessoasFisica is Nothing when no physical-person block was supplied,
                            ' as CarregarProspectNoLote does for a missing row; the Else branch
                            ' below still writes a physical-person row for the prospect.
                            If Not (MeuProspect.PessoasFisica Is Nothing) Then
                                MeuProspectPesFis = New ProspectFisInfo
                                With MeuProspectPesFis
                                    .NumPpt_ppf = MeuProspectInfo.Num_ppt
                                    ' The three coded fields are copied only when their Specified
                                    ' flag is set, which is how the serializer marks an optional
                                    ' value-type element as present in the XML.
                                    If MeuProspect.PessoasFisica.Sexo_ppfSpecified Then .Sexo_ppf = CType(MeuProspect.PessoasFisica.Sexo_ppf, Byte)
                                    If MeuProspect.PessoasFisica.EstCiv_ppfSpecified Then .EstCiv_ppf = CType(MeuProspect.PessoasFisica.EstCiv_ppf, Byte)
                                    If MeuProspect.PessoasFisica.RegCasamento_ppfSpecified Then .RegCasamento_ppf = CType(MeuProspect.PessoasFisica.RegCasamento_ppf, Byte)

                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.NumPro_ppf) Then
                                        .NumPro_ppf = CType(MeuProspect.PessoasFisica.NumPro_ppf, Integer)
                                    End If

                                    ' Income and currency are written together or nulled together;
                                    ' validation rejected any Renda_ppf without a known Moeda_ppf,
                                    ' so Moeda_ppf is filled whenever this branch runs.
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.Renda_ppf) Then
                                        .Renda_ppf = CDbl(MeuProspect.PessoasFisica.Renda_ppf)
                                        .Moeda_ppf = MeuProspect.PessoasFisica.Moeda_ppf
                                    Else
                                        ' SetColumnNull stores explicit nulls rather than leaving
                                        ' default values in the two columns.
                                        .SetColumnNull("Renda_ppf")
                                        .SetColumnNull("Moeda_ppf")
                                    End If

                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.Mae_ppf) Then
                                        .Mae_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.Mae_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.Pai_ppf) Then
                                        .Pai_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.Pai_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.Cargo_ppf) Then
                                        .Cargo_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.Cargo_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.CodigoNacao_ppf) Then
                                        ' Nation codes reach this line only after validation found
                                        ' them in the nation table.
                                        .CodigoNacao_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.CodigoNacao_ppf)
                                    End If

                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal1_ppf) Then
                                        .RefPessoal1_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal1_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal1DDD_ppf) Then
                                        .RefPessoal1DDD_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal1DDD_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal1Fone_ppf) Then
                                        .RefPessoal1Fone_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal1Fone_ppf)
                                    End If

                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal2_ppf) Then
                                        .RefPessoal2_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal2_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal2DDD_ppf) Then
                                        .RefPessoal2DDD_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal2DDD_ppf)
                                    End If
                                    If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.RefPessoal2Fone_ppf) Then
                                        .RefPessoal2Fone_ppf = MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.RefPessoal2Fone_ppf)
                                    End If

                                    ' UniaoEstavel_ppf follows the same Specified rule as the
                                    ' coded fields above.
                                    If MeuProspect.PessoasFisica.UniaoEstavel_ppfSpecified Then
                                        .UniaoEstavel_ppf = MeuProspect.PessoasFisica.UniaoEstavel_ppf
                                    End If


                                End With

                                ' TrataPreenchimentoProspFis runs on the filled object just before
                                ' the insert; the commercial address is then written from the same
                                ' PessoasFisica block.
                                GerProspect.TrataPreenchimentoProspFis(MeuProspectPesFis)
                                MeuProspFis.Insert(MeuProspectPesFis)

                                'Grava as informações de endereço do prospect
                                GravaProspectEndereco(MeuProspectInfo.Num_ppt, MeuProspect, Enumeradores.TipoEnderecoPessoa.Comercial)

                            Else
                                'Qdo o prospect nao tem dados pessoa fisica, eh criado so com o numero do prospect
                                GerProspect.TrataPreenchimentoProspFis(MeuProspectPesFis)
                                ' This branch keeps one physical-person row for every Item0
                                ' prospect even without data, setting only the prospect number
                                ' after TrataPreenchimentoProspFis and inserting.
                                MeuProspectPesFis.NumPpt_ppf = MeuProspectInfo.Num_ppt
                                MeuProspFis.Insert(MeuProspectPesFis)
                            End If

                            ' preencher os dados do prospect docs
                            For Each MeuProspectDocTemp As ProspectDocImpInfo In MeuProspect.Documentos
                                ' Documents are written only inside the Item0 branch; documents
                                ' listed for prospects of other types are passed over.
                                MeuProspectDoc = New ProspectDocInfo
                                With MeuProspectDoc
                                    .NumPpt_ppd = MeuProspectInfo.Num_ppt
                                    .Tipo_ppd = CType(MeuProspectDocTemp.Tipo_ppd, Byte)
                                    .Registro_ppd = MeuProspectDocTemp.Registro_ppd
                                    If Not String.IsNullOrEmpty(MeuProspectDocTemp.OrgaoEmissor_ppd) Then
                                        .OrgaoEmissor_ppd = MetodosGerais.TrocarCaracteresEspeciais(MeuProspectDocTemp.OrgaoEmissor_ppd)
                                    End If
                                    ' Nation and UF are stored only as a pair: with just one of
                                    ' them both stay unset, whereas validation looks the pair up
                                    ' when either one is present.
                                    If Not String.IsNullOrEmpty(MeuProspectDocTemp.CodNacao_ppd) And Not String.IsNullOrEmpty(MeuProspectDocTemp.UfDoc_ppd) Then
                                        .CodNacao_ppd = MeuProspectDocTemp.CodNacao_ppd
                                        .UfDoc_ppd = MeuProspectDocTemp.UfDoc_ppd
                                    End If
                                    If IsDate(MeuProspectDocTemp.DataDoc_ppd) Then
                                        .DataDoc_ppd = CType(MeuProspectDocTemp.DataDoc_ppd, Date)
                                    End If
                                    If IsDate(MeuProspectDocTemp.DataValidade_ppd) Then
                                        .DataValidade_ppd = CType(MeuProspectDocTemp.DataValidade_ppd, Date)
                                    End If
                                    ' Documents record an alteration date and user rather than a
                                    ' registration pair.
                                    .DataAlt_ppd = Date.Today
                                    .UsrAlt_ppd = UsuarioLogado
                                End With
                                MeuProspDoc.Insert(MeuProspectDoc)
                            Next ''Documentos
                        End If 'Tipo == Fisica

                        ' monta histórico referente ao prospect
                        Dim MeuGerAnexo As New GerAnexo
                        ' Adds an internal comment to the prospect's history, keyed by the
                        ' uppercased text PROSPECT plus the new number, for example PROSPECT 870;
                        ' AtualizarVinculos is then called with the same key, TipoAnexo.Comentario
                        ' and the string "0".
                        ComentarioProspect = "Dados do prospect [ " + MeuProspectInfo.Nome_ppt + " ] inseridos via importação de dados."
                        MeuGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " + CStr(MeuProspectInfo.Num_ppt)), ComentarioProspect, Date.Now, UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                        MeuGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " + CStr(MeuProspectInfo.Num_ppt)), CType(0, String), True)

                    Next ' para cada prospect

                    ' Dependents are linked in a second pass, after every prospect of the lot
                    ' exists, because a dependent may point to a prospect listed later in the
                    ' file.
                    For Each MeuProspect As ProspectImp In ListaProspect.ProspectImp
                        For Each MeuDependenteTemp As DependenteImpInfo In MeuProspect.Dependentes
                            ' The owner's file number must be in the map, and Item throws for a
                            ' number not in this lot, which rolls the batch back. With the map 1
                            ' to 870 and 2 to 871, owner 1 with dependent 2 gives NumPpt_Pdep 870
                            ' and NumPptDep_Pdep 871.
                            Dim NumProsTemporario As Integer = ListaTmpProspects.Item(CType(MeuDependenteTemp.NumPpt_Pdep, Integer))
                            ' The dependent side, unlike the owner, is optional: a dependent
                            ' number not imported in this lot is skipped with no message.
                            If ListaTmpProspects.ContainsKey(CType(MeuDependenteTemp.NumPptDep_Pdep, Integer)) Then

                                Dim temp = ListaTmpProspects.Item(CType(MeuDependenteTemp.NumPptDep_Pdep, Integer))

                                ' Continue For moves on to the next dependent of this prospect.
                                ' When either side has Tipo_ppt = 1, this dependent is not saved,
                                ' but the ones listed after it for the same prospect still are.
                                If (GerProspect.ConsultarProspectPorChave(NumProsTemporario).Tipo_ppt = 1) Or (GerProspect.ConsultarProspectPorChave(CType(temp, Integer)).Tipo_ppt = 1) Then
                                    Continue For
                                End If

                                MeuProspectDep = New ProspectDependenteInfo
                                With MeuProspectDep
                                    .NumPpt_Pdep = NumProsTemporario
                                    .NumPptDep_Pdep = CType(temp, Integer)
                                    ' NumGPar_Pdep was checked against the kinship table during
                                    ' validation and is stored as a byte.
                                    .NumGPar_Pdep = CType(MeuDependenteTemp.NumGPar_Pdep, Byte)

                                    ' The marriage date is stored only when it parses, since
                                    ' CarregarProspectNoLote copies it without a date test.
                                    If IsDate(MeuDependenteTemp.DataCasam_Pdep) Then
                                        .DataCasam_Pdep = CType(MeuDependenteTemp.DataCasam_Pdep, Date)
                                    End If

                                    .Cartorio_Pdep = MeuDependenteTemp.Cartorio_Pdep
                                    .DataCad_Pdep = Date.Today
                                    .UsrCad_Pdep = UsuarioLogado
                                End With


                                GerProspect.GravarDependenteProspect(MeuProspectDep, False, UsuarioLogado)
                            End If
                        Next
                    Next
                    ' Commit happens only after both passes; any exception from an insert, lookup
                    ' or conversion lands in the Catch and rolls back every prospect of the batch.
                    MinhaTRN.CommitTransaction()
                End If

                'Cria uma variavel para armazena o XML na memoria
                If QuemChamou = OrigemChamada.Internet Then
                    ' Registers the schema namespace with an empty prefix before serializing, as
                    ' every serialized reply and lot in this class does.
                    MeuSerializador.NameSpaceSerializarAdd("http://www.erp.example", "")
                    If LogErros.ToString = String.Empty Then
                        Dim xmlret As New RetornoLote(True)

                        xmlret.Sucesso = True

                        msg = MeuSerializador.Serializar(xmlret)
                    Else
                        msg = MeuSerializador.Serializar(errosXML)
                    End If

                    Return msg
                Else
                    Return LogErros.ToString
                End If
            Catch ex As Exception
                ' Rolling back and then returning the message means this method does not raise to
                ' its caller; an Internet caller then receives plain text rather than a serialized
                ' RetornoLote, and a VB6 caller must treat any non-empty reply as failure.
                MinhaTRN.RollbackTransaction()
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Valida o conteúdo dos prospects informados no lote
        ''' </summary>
        Private Function ValidarIntegridadeXmlProspect(ByRef LogErros As StringBuilder, ByRef ListaProspect As LoteProspect, ByRef errosXML As RetornoLote, ByVal QuemChamou As OrigemChamada) As String
            ' Checks each prospect against stored tables and against the rest of the lot,
            ' appending every message to both LogErros and errosXML.ListaErros so either reply
            ' format carries the full list. It only reads, so it runs before the transaction
            ' begins. It returns String.Empty when the log is still empty after all prospects,
            ' otherwise the reply in the caller's format.
            Try
                Dim msg As String
                Dim resultadoVal As New ResultadoExecucao

                'para cada prospect informado
                For Each MeuProspect As ProspectImp In ListaProspect.ProspectImp
                    ' GerPessoas and GerProspect are created for each prospect; nothing is kept
                    ' between iterations except the two error collections.
                    Dim GerPessoas As New GerPessoas
                    Dim GerProspect As New GerProspect

                    'Encapsula para facilitar a rotina de validação
                    With MeuProspect.Prospect
                        ' antes de alterar o telefone do prospect, vamos
                        '   validar os seguintes campos:
                        '     Num_ppt - Se nao existe, registra erro
                        '     Tipo_ppt - Validado pelo Schema
                        '     CPF_ppt - Se invalido, vamos analisar se pertence
                        '               a uma pessoa fisica ou juridica, verificando
                        '               se existe outro Cpf para o prospect atual

                        '     Nome_ppt - Validado pelo Schema
                        '     Ender_ppt - Validado pelo Schema
                        '     Setor_ppt - Validado pelo Schema
                        '     Cidade_ppt - Validado pelo Schema
                        '     Email_ppt - Validação Manual - Se ja existe. Registrar erro

                        'faz a verificação do XML com o que está no banco de dados
                        If Not String.IsNullOrEmpty(.CPF_ppt) Then
                            ' The second argument is 0 (a CPF) for TPesFisJur.Item0 and 1 (a CNPJ) for
                            ' any other type.
                            If GerProspect.ValidaCPF_CNPJ(.CPF_ppt, IIf(.Tipo_ppt = TPesFisJur.Item0, 0, 1)) = False Then
                                ' A failed format check does not skip the duplicate search below,
                                ' so one CPF/CNPJ value can produce two messages.
                                LogErros.AppendLine("CPF/CNPJ referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " (" + .CPF_ppt + ") ] inválido.")
                                errosXML.ListaErros.Add("CPF/CNPJ referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " (" + .CPF_ppt + ") ] inválido.")
                            End If

                            'Faz a validação do cpf (Busca outros prospects com o mesmo cpf - retornando o codigo do prospect)
                            ' e exibe erro no XML
                            Dim resVerCpfProsp As GerProspect.EnumCPFCNPJProspect
                            ' Looks for the same CPF/CNPJ among stored prospects and other
                            ' registered people; only the OutroProspect and OutraPessoa results
                            ' add a message, and any other result passes.
                            resVerCpfProsp = GerProspect.ValidarCPFCNPJProspect(0, .CPF_ppt, -1)

                            Select Case resVerCpfProsp
                                Case resVerCpfProsp.OutroProspect
                                    LogErros.AppendLine("O CPF/CNPJ: " + .CPF_ppt + " referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] já está cadastrado no sistema.")
                                    errosXML.ListaErros.Add("O CPF/CNPJ: " + .CPF_ppt + " referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] já está cadastrado no sistema.")
                                Case resVerCpfProsp.OutraPessoa
                                    LogErros.AppendLine("Já existe um cliente com o CPF/CNPJ: " + .CPF_ppt + " informado no prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + "].")
                                    errosXML.ListaErros.Add("Já existe um cliente com o CPF/CNPJ: " + .CPF_ppt + " informado no prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + "].")
                            End Select
                        End If
                        '    - Identificou um prospect 
                        '    - Identificou uma pessoa que nao eh prospect
                        '    - Nao encontrou ninguem com este cpf
                    End With

                    'PessoasFisicas
                    With MeuProspect.PessoasFisica
                        Dim errMsg As String
                        Dim GerIndices As GerIndices
                        'Renda_ppf - Se nao existe indice para o valor informado

                        If Not String.IsNullOrEmpty(.Renda_ppf) Then
                            GerIndices = New GerIndices
                            ' The currency message is built once and used for two cases: Renda_ppf
                            ' given with no Moeda_ppf, and Moeda_ppf not found among the stored
                            ' indexes. This rule is what lets the import write income and currency
                            ' together.
                            errMsg = "Campo Moeda [" + .Moeda_ppf + "] informado na coluna/elemento Moeda_ppf referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrada no sistema."
                            If Not String.IsNullOrEmpty(.Moeda_ppf) Then
                                ' A RowCount of zero on the returned entity means no matching row;
                                ' every existence check in this method uses the same test.
                                If CType(GerIndices.ConsultarIndicesPelaChave(.Moeda_ppf), DAL.BusinessEntity).RowCount = 0 Then
                                    LogErros.AppendLine(errMsg)
                                    errosXML.ListaErros.Add(errMsg)
                                End If
                            Else
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If

                        'NumPro_ppf - Se nao existir o codigo da profissao informada
                        If Not String.IsNullOrEmpty(.NumPro_ppf) Then
                            errMsg = "Campo profissão [" + .NumPro_ppf + "] informado na coluna/elemento NumPro_ppfreferente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrada no sistema."
                            ' NumPro_ppf must convert to Integer before the lookup; a non-numeric
                            ' value throws, is rethrown below and ends the import through its
                            ' Catch.
                            If CType(GerPessoas.ConsultarProfissaoChave(CType(.NumPro_ppf, Integer)), DAL.BusinessEntity).RowCount = 0 Then
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If


                        'Nação
                        If Not String.IsNullOrEmpty(.CodigoNacao_ppf) Then
                            Dim GerLocalidade As New GerLocalidade
                            errMsg = "Campo Nação [" + .CodigoNacao_ppf + "] informado na coluna/elemento CodigoNacao_ppf referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrada no sistema."
                            ' This checks only the physical-person nation; a document's nation is
                            ' checked together with its UF further down.
                            If CType(GerLocalidade.ConsultarNacaoPorChave(.CodigoNacao_ppf), DAL.BusinessEntity).RowCount = 0 Then
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If

                    End With

                    With MeuProspect.Prospect
                        Dim errMsg As String
                        'NumCcm_ppt - Se não existir o canal de comunicação inserido no XML
                        If Not String.IsNullOrEmpty(.NumCcm_ppt) Then
                            ' Channel, divulgation vehicle and service location are each checked
                            ' only when given, matching the import, which leaves those columns
                            ' unset when they are empty, apart from NumCcm_ppt, which it converts
                            ' in every case.
                            If CType(GerProspect.ConsultarCanalDeComunicacaoPorChave(.NumCcm_ppt), DAL.BusinessEntity).RowCount = 0 Then
                                errMsg = "Canal de comunicação [" + .NumCcm_ppt + "] informado na coluna/elemento NumCcm_ppt referente ao prospect [ " + .Num_ppt + " - " + .Nome_ppt + " ] não cadastrado no sistema."
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If

                        'CodDvg_ppt - Se não existir o veiculo de divulgação 
                        If Not String.IsNullOrEmpty(.CodDvg_ppt) Then
                            If CType(GerProspect.ConsultarVeiculoDeDivulgacaoPorChave(.CodDvg_ppt), DAL.BusinessEntity).RowCount = 0 Then
                                errMsg = "Veículo de divulgação [" + .CodDvg_ppt + "] informado na coluna/elemento CodDvg_ppt referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrado no sistema."
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If


                        'NumLca_ppt - Se não existir o numero do local de atendimento
                        If Not String.IsNullOrEmpty(.NumLca_ppt) Then
                            Dim GerLocalAtendimento As New GerLocalAtendimento
                            ' The service location is found through
                            ' ConsultarLocalAtendimentoPorChave with the ordering and the constant
                            ' 2 passed as shown, the file value going as the key.
                            If CType(GerLocalAtendimento.ConsultarLocalAtendimentoPorChave(GerLocalAtendimento.EnumOrderLocalAtendimento.Descricao, 2, .NumLca_ppt), DAL.BusinessEntity).RowCount = 0 Then
                                errMsg = "Local de atendimento [" + .NumLca_ppt + "] informado na coluna/elemento NumLca_ppt referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrado no sistema."
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If
                    End With

                    'Email 
                    'Email_ppt - Se ja existe outro cadastro com o email
                    If Not String.IsNullOrEmpty(MeuProspect.Prospect.Email_ppt) Then
                        Dim errMsg As String = ""
                        ' The in-lot check and the database check run independently; their
                        ' messages are joined under one heading so the prospect gets a single
                        ' entry in each error collection.
                        resultadoVal = PermiteEmailDuplicadoListaProspect(MeuProspect.Prospect.Email_ppt, ListaProspect)
                        If resultadoVal.Sucesso = False Then
                            ' The line break separates the in-lot message from a database message
                            ' that may follow it.
                            errMsg = resultadoVal.Mensagem & vbNewLine
                        End If

                        ' The first argument is passed as 0, and the e-mail goes in the converted
                        ' form that ImportarProspects stores.
                        resultadoVal = GerProspect.PermiteEmailDuplicadoProspect(0, MetodosGerais.TrocarCaracteresEspeciais(MeuProspect.Prospect.Email_ppt))

                        If resultadoVal.Sucesso = False Then
                            errMsg += resultadoVal.Mensagem
                        End If

                        If errMsg.Trim <> "" Then
                            errMsg = "Campo e-mail referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] possui restrição." & vbNewLine & errMsg
                            LogErros.AppendLine(errMsg)
                            errosXML.ListaErros.Add(errMsg)
                        End If
                    End If

                    ' Telefones - Verificar se existe pelo menos um telefone.                    
                    If MeuProspect.Telefones.Count = 0 Then
                        Dim errMsg As String
                        errMsg = "O prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não possui telefone, é obrigatório informar pelo menos um telefone."
                        LogErros.AppendLine(errMsg)
                        errosXML.ListaErros.Add(errMsg)
                    End If

                    'Document
                    For Each docProspTemp As ProspectDocImpInfo In MeuProspect.Documentos
                        ' The nation and UF pair is looked up when either part is present; a
                        ' document with neither is not checked.
                        If Not String.IsNullOrEmpty(docProspTemp.CodNacao_ppd) Or Not String.IsNullOrEmpty(docProspTemp.UfDoc_ppd) Then
                            Dim GerLocalidade As New GerLocalidade
                            If CType(GerLocalidade.ConsultarCadastroUFPorChave(docProspTemp.CodNacao_ppd, docProspTemp.UfDoc_ppd), DAL.BusinessEntity).RowCount = 0 Then
                                Dim errMsg As String = "Código da nação ou UF do documento referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrado no sistema."
                                LogErros.AppendLine(errMsg)
                                errosXML.ListaErros.Add(errMsg)
                            End If
                        End If
                    Next


                    ' Dependentes
                    For Each DependetesTemp As DependenteImpInfo In MeuProspect.Dependentes
                        ' Every dependent's kinship code is looked up, with no emptiness test
                        ' before the call.
                        If CType(GerProspect.ConsultarGrauParentescoPorChave(DependetesTemp.NumGPar_Pdep), DAL.BusinessEntity).RowCount = 0 Then
                            Dim errMsg As String = "Cadastro do grau de parentesco [" + DependetesTemp.NumGPar_Pdep + "] informado na coluna/elemento NumGPar_Pdep referente ao prospect [ " + MeuProspect.Prospect.Num_ppt + " - " + MeuProspect.Prospect.Nome_ppt + " ] não cadastrado no sistema."
                            LogErros.AppendLine(errMsg)
                            errosXML.ListaErros.Add(errMsg)
                        End If
                    Next

                Next

                ' Any message added by any prospect makes the method return the reply; an empty
                ' log returns String.Empty, which tells ImportarProspects to go on to writing.
                If Not String.IsNullOrEmpty(LogErros.ToString()) Then
                    'Cria uma variavel para armazena o XML na memoria
                    Dim MeuSerializador As New XML.XMLSerializador
                    If QuemChamou = OrigemChamada.Internet Then
                        MeuSerializador.NameSpaceSerializarAdd("http://www.erp.example", "")
                        msg = MeuSerializador.Serializar(errosXML)
                        Return msg
                    Else
                        Return LogErros.ToString()
                    End If
                End If
                Return String.Empty
            Catch ex As Exception
                ' Lookup failures are rethrown as they are and reach the Catch of
                ' ImportarProspects, which returns their message text.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Rotina a ser utilizada para fazer a leitura do arquivo XML na variavel ListaLog, e guardar todos os erros de validacao encontrados
        ''' </summary>
        ''' <param name="DocumentoXML">Stream com o arquivo XML a ser lido</param>
        ''' <param name="LogErros">Lista com os erros de validação citados acima. Se a lista estiver vazia, significa que não foi encontrado nenhum erro</param>
        Private Function DeserializarArquivoXmlProspect(ByRef DocumentoXML As String, ByRef LogErros As StringBuilder, ByRef ListaProspect As LoteProspect) As String
            ' Reads the XML into ListaProspect through XMLSerializador. On failure it appends the
            ' outer message and then each inner message, one per line, and returns that text; on
            ' success it returns String.Empty and the filled lot stays with the caller through the
            ' ByRef argument.
            Try
                Dim msg As String
                Dim MeuSerializador As New XML.XMLSerializador
                ' Erros is only read after a False return, so XMLSerializador.Deserializar is
                ' relied on to supply the failure in it.
                Dim Erros As New Exception

                If MeuSerializador.Deserializar(DocumentoXML, ListaProspect, Erros) = False Then
                    Dim MinhaExcessao As Exception = Erros.InnerException

                    LogErros.AppendLine(Erros.Message)

                    ' Walks the whole InnerException chain: an error with two nested causes gives
                    ' three lines, outermost first.
                    While MinhaExcessao IsNot Nothing
                        LogErros.AppendLine(MinhaExcessao.Message)
                        MinhaExcessao = MinhaExcessao.InnerException
                    End While
                    ' The returned text is the whole log, which holds only these lines because
                    ' schema validation appends nothing when it passes.
                    msg = LogErros.ToString()
                    Return msg
                End If
                Return String.Empty

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rotina a ser utilizada para validar o XML recebido como parametro
        ''' </summary>
        ''' <param name="DocumentoXML">Stream com o arquivo XML a ser lido</param>
        ''' <param name="LogErros">Lista com os erros de validação citados acima. Se a lista estiver vazia, significa que não foi encontrado nenhum erro</param>
        Private Function ValidarArquivoXmlProspect(ByRef DocumentoXML As String, ByRef LogErros As StringBuilder, ByRef errosXML As RetornoLote, ByVal QuemChamou As OrigemChamada) As String
            ' Validates the raw text against the embedded ProspectXSD for the schema namespace
            ' before anything deserializes it. Every validator message goes to LogErros and
            ' errosXML.ListaErros, and the reply is returned in the caller's format; an empty
            ' string means the document matched the schema.
            Try
                Dim MeuValidador As New XML.XMLValidador
                Dim MeuSerializador As New XML.XMLSerializador
                Dim msg As String
                Dim SchemaXSD As String = Talledex.UAU.Comp.Importacao.Prospect.Prospect.ProspectXSD

                If MeuValidador.ValidarXML(DocumentoXML, New String() {SchemaXSD}, New String() {"http://www.erp.example"}) = False Then
                    ' ErrosValidacaoCount bounds the loop, so every message the validator
                    ' collected is reported, not only the first.
                    For i As Integer = 0 To MeuValidador.ErrosValidacaoCount - 1
                        LogErros.AppendLine(MeuValidador.Erros(i))
                        errosXML.ListaErros.Add(MeuValidador.Erros(i).ToString)
                    Next

                    If QuemChamou = OrigemChamada.Internet Then
                        MeuSerializador.NameSpaceSerializarAdd("http://www.erp.example", "")
                        msg = MeuSerializador.Serializar(errosXML)
                        Return msg
                    Else
                        Return LogErros.ToString()
                    End If
                End If
                Return String.Empty

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Converte o lote de prospects para XML.
        ''' </summary>
        ''' <param name="Lote">Lote com os prospects</param>
        Public Function ConverterLoteProspectParaXML(ByVal Lote As LoteProspect) As String
            ' Serializes a lot with the same namespace registration used for the replies, so a lot
            ' filled by CarregarProspectNoLote can be turned into text that ImportarProspects
            ' accepts as input.
            Try
                Dim MeuSerializador As New XML.XMLSerializador
                Dim msg As String

                MeuSerializador.NameSpaceSerializarAdd("http://www.erp.example", "")
                msg = MeuSerializador.Serializar(Lote)

                Return msg

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Rotina a ser utilizada para carregar o xml a partir de tabelas ADO.
        ''' </summary>
        ''' <param name="rsDependentes">Recordset com os dependentes do prospect</param>
        ''' <param name="rsTelefones">Recordset com os telefones do prospect</param>
        ''' <param name="rsDocumento">Recordset com os documentos do prospect</param>
        ''' <param name="rsProspectFis">Recordset com os dados da pessoa Fisica do prospect</param>
        ''' <param name="rsProspect">Recordset com os dados do prospect</param>
        Public Function CarregarProspectNoLote(ByVal Lote As LoteProspect, ByVal rsProspect As Recordset, ByVal rsProspectFis As Recordset, ByVal rsDocumento As Recordset, ByVal rsTelefones As Recordset, ByVal rsDependentes As Recordset) As LoteProspect
            ' Builds one ProspectImp from the current row of rsProspect and every remaining row of
            ' the three child recordsets, appends it to Lote and returns that same Lote.
            ' rsProspect is read but not moved, while rsDocumento, rsTelefones and rsDependentes
            ' are advanced to EOF, so the caller passes child recordsets limited to this prospect
            ' and moves rsProspect itself between calls.
            Try

                Dim MeuProspect As New ProspectImp
                Dim MeuDocumento As ProspectDocImpInfo
                Dim MeuTelefone As ProspectTelImpInfo
                Dim MeuDependente As DependenteImpInfo

                With MeuProspect.Prospect
                    ' Each value is copied only when its text is non-empty; a null field converts
                    ' to an empty string, so it leaves the element unset.
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Num_ppt").Value.ToString) Then
                        .Num_ppt = CType(rsProspect.Fields("Num_ppt").Value, String)
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Nome_ppt").Value.ToString) Then
                        ' Free-text fields go through TrocarCaracteresEspeciais on the way into
                        ' the lot, and ImportarProspects applies the same call again when storing
                        ' most of them.
                        .Nome_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Nome_ppt").Value, String))
                    End If
                    ' Coded fields are copied only when their text occurs in the list of allowed
                    ' codes, so a Tipo_ppt of 1 is copied and a 2 leaves the element unset.
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Tipo_ppt").Value.ToString) And "0,1".Contains(rsProspect.Fields("Tipo_ppt").Value.ToString) Then
                        .Tipo_ppt = CType(rsProspect.Fields("Tipo_ppt").Value, TPesFisJur)
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("CPF_ppt").Value.ToString) Then
                        ' Dots and hyphens are removed, so 111.222.333-44 becomes 11122233344; any
                        ' other characters are kept.
                        .CPF_ppt = rsProspect.Fields("CPF_ppt").Value.ToString.Replace(".", "").Replace("-", "")
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Ender_ppt").Value.ToString) Then
                        .Ender_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Ender_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Setor_ppt").Value.ToString) Then
                        .Setor_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Setor_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Cidade_ppt").Value.ToString) Then
                        .Cidade_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Cidade_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("UF_ppt").Value.ToString) Then
                        .UF_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("UF_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("CEP_ppt").Value.ToString) Then
                        .CEP_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("CEP_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Email_ppt").Value.ToString) Then
                        .Email_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Email_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("NumEnd_ppt").Value.ToString) Then
                        .NumEnd_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("NumEnd_ppt").Value, String))
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("Contato_ppt").Value.ToString) Then
                        .Contato_ppt = TrocarCaracteresEspeciais(CType(rsProspect.Fields("Contato_ppt").Value, String))
                    End If
                    If IsDate(rsProspect.Fields("DataNasc_ppt").Value.ToString) Then
                        ' The date is kept as text once IsDate accepts it; the import tests it
                        ' with IsDate again and converts it there.
                        .DataNasc_ppt = CType(rsProspect.Fields("DataNasc_ppt").Value, String)
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("CodDvg_ppt").Value.ToString) Then
                        .CodDvg_ppt = CType(rsProspect.Fields("CodDvg_ppt").Value, String)
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("NumLca_ppt").Value.ToString) Then
                        .NumLca_ppt = CType(rsProspect.Fields("NumLca_ppt").Value, String)
                    End If
                    If Not String.IsNullOrEmpty(rsProspect.Fields("NumCcm_ppt").Value.ToString) Then
                        .NumCcm_ppt = CType(rsProspect.Fields("NumCcm_ppt").Value, String)
                    End If
                End With

                ' Without a physical-person row PessoasFisica is set to Nothing, which is the case
                ' ImportarProspects tests before writing that block.
                If Not rsProspectFis.EOF Then
                    With MeuProspect.PessoasFisica
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("NumPpt_ppf").Value.ToString) Then
                            .NumPpt_ppf = CType(rsProspectFis.Fields("NumPpt_ppf").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Mae_ppf").Value.ToString) Then
                            .Mae_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("Mae_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Pai_ppf").Value.ToString) Then
                            .Pai_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("Pai_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("NumPro_ppf").Value.ToString) Then
                            .NumPro_ppf = CType(rsProspectFis.Fields("NumPro_ppf").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Renda_ppf").Value.ToString) Then
                            .Renda_ppf = CType(rsProspectFis.Fields("Renda_ppf").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Moeda_ppf").Value.ToString) Then
                            .Moeda_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("Moeda_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("NomeEmp_ppf").Value.ToString) Then
                            .NomeEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("NomeEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("EnderEmp_ppf").Value.ToString) Then
                            .EnderEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("EnderEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("ReferEndEmp_ppf").Value.ToString) Then
                            .ReferEndEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("ReferEndEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Cargo_ppf").Value.ToString) Then
                            .Cargo_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("Cargo_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("CodigoNacao_ppf").Value.ToString) Then
                            .CodigoNacao_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("CodigoNacao_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal1_ppf").Value.ToString) Then
                            .RefPessoal1_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal1_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal1DDD_ppf").Value.ToString) Then
                            .RefPessoal1DDD_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal1DDD_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal1Fone_ppf").Value.ToString) Then
                            .RefPessoal1Fone_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal1Fone_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal2_ppf").Value.ToString) Then
                            .RefPessoal2_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal2_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal2DDD_ppf").Value.ToString) Then
                            .RefPessoal2DDD_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal2DDD_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RefPessoal2Fone_ppf").Value.ToString) Then
                            .RefPessoal2Fone_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("RefPessoal2Fone_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("SetorEmp_ppf").Value.ToString) Then
                            .SetorEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("SetorEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("CidadeEmp_ppf").Value.ToString) Then
                            .CidadeEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("CidadeEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("UfEmp_ppf").Value.ToString) Then
                            .UfEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("UfEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("CepEmp_ppf").Value.ToString) Then
                            .CepEmp_ppf = TrocarCaracteresEspeciais(CType(rsProspectFis.Fields("CepEmp_ppf").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("UniaoEstavel_ppf").Value.ToString) Then
                            .UniaoEstavel_ppf = CType(rsProspectFis.Fields("UniaoEstavel_ppf").Value, Boolean)
                            ' Setting the Specified flag together with the value is what makes the
                            ' serializer emit the element and what ImportarProspects checks before
                            ' copying it; the sex, marital-status and marriage-regime fields below
                            ' follow the same pattern.
                            .UniaoEstavel_ppfSpecified = True
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("Sexo_ppf").Value.ToString) And "0,1".Contains(rsProspectFis.Fields("Sexo_ppf").Value.ToString) Then
                            .Sexo_ppf = CType(rsProspectFis.Fields("Sexo_ppf").Value, TSexo)
                            .Sexo_ppfSpecified = True
                        End If
                        ' Marital status accepts codes 0 through 6; a 7 leaves both value and flag
                        ' unset.
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("EstCiv_ppf").Value.ToString) And "0,1,2,3,4,5,6".Contains(rsProspectFis.Fields("EstCiv_ppf").Value.ToString) Then
                            .EstCiv_ppf = CType(rsProspectFis.Fields("EstCiv_ppf").Value, TEstadoCivil)
                            .EstCiv_ppfSpecified = True
                        End If
                        ' Marriage regime accepts codes 0 through 2.
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("RegCasamento_ppf").Value.ToString) And "0,1,2".Contains(rsProspectFis.Fields("RegCasamento_ppf").Value.ToString) Then
                            .RegCasamento_ppf = CType(rsProspectFis.Fields("RegCasamento_ppf").Value, LoteProspectProspectImpPessoasFisicaRegCasamento_ppf)
                            .RegCasamento_ppfSpecified = True
                        End If
                        If Not String.IsNullOrEmpty(rsProspectFis.Fields("TipoEndEmp_ppf").Value.ToString) And "0,1".Contains(rsProspectFis.Fields("TipoEndEmp_ppf").Value.ToString) Then
                            ' The company address type is set without a Specified flag, and
                            ' GravaProspectEndereco converts it to a byte for every commercial
                            ' address.
                            .TipoEndEmp_ppf = CType(rsProspectFis.Fields("TipoEndEmp_ppf").Value, LoteProspectProspectImpPessoasFisicaTipoEndEmp_ppf)
                        End If
                    End With

                Else
                    MeuProspect.PessoasFisica = Nothing
                End If

                ' documentos
                While Not rsDocumento.EOF
                    MeuDocumento = New ProspectDocImpInfo
                    With MeuDocumento
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("NumPpt_ppd").Value.ToString) Then
                            .NumPpt_ppd = CType(rsDocumento.Fields("NumPpt_ppd").Value, String)
                        End If
                        ' Document types 1 through 4 are accepted; a 0 or a 5 leaves Tipo_ppd at
                        ' its default.
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("Tipo_ppd").Value.ToString) And "1,2,3,4".Contains(rsDocumento.Fields("Tipo_ppd").Value.ToString) Then
                            .Tipo_ppd = CType(rsDocumento.Fields("Tipo_ppd").Value, SByte)
                        End If
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("Registro_ppd").Value.ToString) Then
                            .Registro_ppd = TrocarCaracteresEspeciais(CType(rsDocumento.Fields("Registro_ppd").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("OrgaoEmissor_ppd").Value.ToString) Then
                            .OrgaoEmissor_ppd = TrocarCaracteresEspeciais(CType(rsDocumento.Fields("OrgaoEmissor_ppd").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("CodNacao_ppd").Value.ToString) Then
                            .CodNacao_ppd = TrocarCaracteresEspeciais(CType(rsDocumento.Fields("CodNacao_ppd").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsDocumento.Fields("UfDoc_ppd").Value.ToString) Then
                            .UfDoc_ppd = TrocarCaracteresEspeciais(CType(rsDocumento.Fields("UfDoc_ppd").Value, String))
                        End If
                        If IsDate(rsDocumento.Fields("DataDoc_ppd").Value.ToString) Then
                            .DataDoc_ppd = CType(rsDocumento.Fields("DataDoc_ppd").Value, String)
                        End If
                        If IsDate(rsDocumento.Fields("DataValidade_ppd").Value.ToString) Then
                            .DataValidade_ppd = CType(rsDocumento.Fields("DataValidade_ppd").Value, String)
                        End If
                    End With
                    MeuProspect.Documentos.Add(MeuDocumento)
                    ' MoveNext ends each pass; the loop leaves the recordset at EOF, so passing
                    ' the same recordset to another call adds nothing.
                    rsDocumento.MoveNext()
                End While

                ' telefones
                While Not rsTelefones.EOF
                    MeuTelefone = New ProspectTelImpInfo
                    With MeuTelefone
                        If Not String.IsNullOrEmpty(rsTelefones.Fields("NumProsp_ptl").Value.ToString) Then
                            .NumProsp_ptl = CType(rsTelefones.Fields("NumProsp_ptl").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsTelefones.Fields("DDD_ptl").Value.ToString) Then
                            .DDD_ptl = TrocarCaracteresEspeciais(CType(rsTelefones.Fields("DDD_ptl").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsTelefones.Fields("Fone_ptl").Value.ToString) Then
                            .Fone_ptl = TrocarCaracteresEspeciais(CType(rsTelefones.Fields("Fone_ptl").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsTelefones.Fields("Ramal_ptl").Value.ToString) Then
                            .Ramal_ptl = TrocarCaracteresEspeciais(CType(rsTelefones.Fields("Ramal_ptl").Value, String))
                        End If
                        ' Phone types 0 through 8 are accepted; a 9 leaves Tipo_ptl at its
                        ' default.
                        If Not String.IsNullOrEmpty(rsTelefones.Fields("Tipo_ptl").Value.ToString) And "0,1,2,3,4,5,6,7,8".Contains(rsTelefones.Fields("Tipo_ptl").Value.ToString) Then
                            .Tipo_ptl = CType(rsTelefones.Fields("Tipo_ptl").Value, SByte)
                        End If
                    End With
                    MeuProspect.Telefones.Add(MeuTelefone)
                    rsTelefones.MoveNext()
                End While

                ' Dependent rows keep both prospect numbers as text; ImportarProspects later
                ' resolves them through its table of file numbers, so the owner must be in the
                ' same lot and a dependent outside it is not linked.
                While Not rsDependentes.EOF
                    MeuDependente = New DependenteImpInfo
                    With MeuDependente
                        If Not String.IsNullOrEmpty(rsDependentes.Fields("NumPpt_Pdep").Value.ToString) Then
                            .NumPpt_Pdep = CType(rsDependentes.Fields("NumPpt_Pdep").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsDependentes.Fields("NumPptDep_Pdep").Value.ToString) Then
                            .NumPptDep_Pdep = CType(rsDependentes.Fields("NumPptDep_Pdep").Value, String)
                        End If
                        ' The marriage date is copied whenever it is non-empty, without the IsDate
                        ' test used for the other dates.
                        If Not String.IsNullOrEmpty(rsDependentes.Fields("DataCasam_Pdep").Value.ToString) Then
                            .DataCasam_Pdep = CType(rsDependentes.Fields("DataCasam_Pdep").Value, String)
                        End If
                        If Not String.IsNullOrEmpty(rsDependentes.Fields("Cartorio_Pdep").Value.ToString) Then
                            .Cartorio_Pdep = TrocarCaracteresEspeciais(CType(rsDependentes.Fields("Cartorio_Pdep").Value, String))
                        End If
                        If Not String.IsNullOrEmpty(rsDependentes.Fields("NumGPar_Pdep").Value.ToString) Then
                            .NumGPar_Pdep = CType(rsDependentes.Fields("NumGPar_Pdep").Value, String)
                        End If
                    End With

                    MeuProspect.Dependentes.Add(MeuDependente)
                    rsDependentes.MoveNext()
                End While

                ' The same Lote instance is changed and returned, so repeated calls build up a lot
                ' with several prospects.
                Lote.ProspectImp.Add(MeuProspect)
                Return Lote

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rotina a ser utilizada para gravar o endereço do Prospect
        ''' </summary>
        ''' <param name="tipoEndereco">Tipo de enderço informado pelo usuário</param>
        ''' <param name="MeuProspect">typo MeuProspect</param>
        ''' <param name="codProspect">Código do prospect</param>
        Private Function GravaProspectEndereco(ByVal codProspect As Integer, ByVal MeuProspect As ProspectImp, ByVal tipoEndereco As Enumeradores.TipoEnderecoPessoa) As Integer
            ' Writes one address row for a new prospect: the main address comes from the
            ' prospect's own fields and the commercial one from its PessoasFisica block. Tipo_pend
            ' holds the enum as a byte, PreencheProspectInfo then fills in the street, district
            ' and city codes, and GravarEnderecoProspect saves the row.
            Try
                Dim MeuEndereco As New ProspectEnderecoInfo
                Dim GerProspect As New GerProspect

                With MeuEndereco
                    .NumPpt_pend = codProspect
                    .Tipo_pend = CType(tipoEndereco, Byte)

                    'Com o tipo de endereço selecionado, verifico como devo popular as outras variáveis
                    Select Case tipoEndereco
                        'Endereço Principal
                        Case Enumeradores.TipoEnderecoPessoa.Principal
                            ' Only non-empty parts are copied, so a prospect with no address data
                            ' still reaches GravarEnderecoProspect with just its key and address
                            ' type.
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.Ender_ppt) Then
                                .Endereco_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.Ender_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.Setor_ppt) Then
                                .Bairro_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.Setor_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.Cidade_ppt) Then
                                .Cidade_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.Cidade_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.UF_ppt) Then
                                .UF_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.UF_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.CEP_ppt) Then
                                .CEP_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.CEP_ppt)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.Prospect.NumEnd_ppt) Then
                                .NumEnd_pend = TrocarCaracteresEspeciais(MeuProspect.Prospect.NumEnd_ppt)
                            End If

                        ' This case reads PessoasFisica without a Nothing test; ImportarProspects
                        ' uses it only inside its branch where PessoasFisica is present.
                        Case Enumeradores.TipoEnderecoPessoa.Comercial
                            'Endereço Comercial
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.NomeEmp_ppf) Then
                                .NomeEmp_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.NomeEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.EnderEmp_ppf) Then
                                .Endereco_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.EnderEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.SetorEmp_ppf) Then
                                .Bairro_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.SetorEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.CidadeEmp_ppf) Then
                                .Cidade_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.CidadeEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.UfEmp_ppf) Then
                                .UF_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.UfEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.CepEmp_ppf) Then
                                .CEP_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.CepEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.ReferEndEmp_ppf) Then
                                .ReferEnd_pend = TrocarCaracteresEspeciais(MeuProspect.PessoasFisica.ReferEndEmp_ppf)
                            End If
                            If Not String.IsNullOrEmpty(MeuProspect.PessoasFisica.CodEmp_ppf) Then
                                ' CodEmp_ppf is parsed with Integer.Parse, so non-numeric text
                                ' throws and ends the import through its Catch.
                                .CodEmp_pend = Integer.Parse(MeuProspect.PessoasFisica.CodEmp_ppf)
                            End If
                            .TipoEndEmp_pend = CType(MeuProspect.PessoasFisica.TipoEndEmp_ppf, Byte)

                    End Select

                    ' The code lookup must run after Endereco_pend and CEP_pend are set, since
                    ' those two values are its search keys.
                    MeuEndereco = PreencheProspectInfo(MeuEndereco)
                    GerProspect.GravarEnderecoProspect(MeuEndereco)

                End With

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Preenche os códigos de logradouro, bairro e cidade do endereço do prospect
        ''' </summary>
        Public Function PreencheProspectInfo(ByVal prospectEnderecoInfo As ProspectEnderecoInfo) As ProspectEnderecoInfo
            ' Searches stored addresses by street text and CEP and copies the first row's street,
            ' district and city numbers into the given object, which is also the return value.
            ' With no match those numbers are left as they were and the object is returned as it
            ' came.
            Try
                Dim MeuGerPessoas As New GerPessoas
                Dim dadosEndereco As Recordset

                'Estou passando um comando false, para não ser feita a paginação que traria os dados na quantidade de linhas do grid
                dadosEndereco = MeuGerPessoas.ConsultarEnderecoPorLogradouroEndereco(prospectEnderecoInfo.Endereco_pend, prospectEnderecoInfo.CEP_pend, False)

                'Seta os valores do recordset nas variáveis do prospectEnderecoInfo
                If Not dadosEndereco.EOF Then
                    prospectEnderecoInfo.NumLogr_pend = CType(dadosEndereco.Fields("NumLogr_logBrr").Value, Integer)

                    'Alimentando com o bairro principal do logradouro
                    prospectEnderecoInfo.NumBrr_pend = CType(dadosEndereco.Fields("NumBrr_logBrr").Value, Integer)
                    prospectEnderecoInfo.NumCid_pend = CType(dadosEndereco.Fields("NumCid_brr").Value, Integer)
                End If

                Return prospectEnderecoInfo
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Consiste se o e-mail informado está duplicado para outro prospect
        ''' </summary>
        ''' <param name="email">Email, a ser consistido.</param>
        ''' <param name="ListaProspect">Informar o objeto valido, com dados preenchidos, para servir como consulta ao banco.</param>
        ''' <returns>Indicador de existência de email duplicados (outros prospects).</returns>
        Private Function PermiteEmailDuplicadoListaProspect(ByVal email As String, ByVal ListaProspect As LoteProspect) As ResultadoExecucao
            ' Reports whether any address in the given e-mail field appears in more than one
            ' prospect of the lot. It checks only when the general setting WPermiteEmailDuplicado
            ' reads NAO, case aside; otherwise, and for an empty e-mail, it returns Sucesso True
            ' with no message.
            Dim resultadoExec As New ResultadoExecucao
            Dim conf As New GerConfiguracoesUAU

            Dim msgErro = String.Empty
            Dim emails As String()

            Try
                resultadoExec.Sucesso = True

                ' se o email não é informado, não procede a consulta.
                If String.IsNullOrEmpty(email) = True Then
                    Return resultadoExec
                End If

                ' verificar se o sistema é configurado para permitir e-mails duplicados.
                If conf.ConsultarConfigGerais("ConfGeral", "WPermiteEmailDuplicado", "SIM").ToUpper = "NAO" Then
                    ' continuar a checagem por e-mails duplicados apenas se o sistema é configurado
                    '   para não permiti-los.

                    ' verificar se o proprio arquivo informa emails duplicados.
                    ' A ideia é consultar a lista de objetos de prospect ao invés de consultar
                    '   no banco de dados, já que estes objetos em memória podem ser manipulados e isso não é 
                    '   refletido no resultado de uma consulta ao BD.

                    If (ListaProspect.ProspectImp.Count > 0) Then
                        ' The field may hold several addresses separated by semicolons; each
                        ' non-blank piece is tested on its own.
                        emails = Split(email, ";")
                        For i As Integer = 0 To UBound(emails)
                            If emails(i).Trim <> "" Then
                                ' Para cada prospect existente na Lista de email do lote atual, testar se atende
                                '   ao email do prospect.
                                If ListaProspect.ProspectImp.Where(Function(pes) UCase(";" + pes.Prospect.Email_ppt + ";").Contains(UCase(";" + emails(i) + ";"))).Count > 1 Then
                                    ' Each shared address adds its own line, and since every
                                    ' prospect using it runs this check, each of them reports the
                                    ' duplicate.
                                    msgErro += vbNewLine & "O e-mail [" & emails(i) & "] foi informado no arquivo para mais de um prospect. "
                                    resultadoExec.Sucesso = False
                                End If
                            End If
                        Next
                    End If

                    If msgErro <> "" Then
                        ' The heading naming the setting is added only when at least one address
                        ' was shared, and Sucesso is already False in that case.
                        resultadoExec.Mensagem = "O sistema está configurado para não permitir e-mail duplicado. " & msgErro

                    End If

                End If

                Return resultadoExec

            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
