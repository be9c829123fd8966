' Builds the Reinf payments event for the evtPgtosDivs namespace by describing its XML as a tree
' of tags in the dictionary returned by DicionarioEFDReinf.GetInstance, then letting that
' dictionary fill the tree from query results. RetornarEventoPreenchido puts either the stored
' record or the caller's record into EventoReinfAtual. It then calls PreencherDicionarioTags,
' which registers the root and, through nested Tag methods, every group under the beneficiary,
' each with its fields, their source columns and a query method bound by name. The Consultar
' functions are those queries: each builds a one-row SELECT of literal values and runs it through
' Empresas.LoadSqlRecordset as an ADODB Recordset. Only after the whole tree is registered does
' CarregarDadosEvento load EvReinf.Evento, which is the value returned.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PagamentosDiversos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports System.Data.SqlClient
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports System.Text
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo
Imports UAUADODB

Namespace EFDREINF.Eventos.Modelo
    Partial Public Class PagamentosDiversos
        Inherits EventoEFDReinf

        ''' <summary>
        ''' This holds the event being filled. RetornarEventoPreenchido sets it before the tag map
        ''' is built.
        ''' </summary>
        Private EventoReinfAtual As New EventoREINFInfo
        ''' <summary>
        ''' The dictionary is taken from GetInstance rather than created here; TagConcluida flags
        ''' checked on it keep entries from being added twice.
        ''' </summary>
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance()
        ''' <summary>
        ''' This is the query target for the contributor and address tags; every other tag binds its
        ''' query to Me.
        ''' </summary>
        Private gerConsulta As New GerConsultasEventos
        ''' <summary>
        ''' NameSpaceEvento and SchemaEvento each build a new two-element array on every read, with
        ''' the event entry at index 0 and the xmldsig entry at index 1, so changing a returned
        ''' array does not affect later reads.
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                ' The event namespace comes first, and the XML signature namespace second.
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtPgtosDivs/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        ''' <summary>
        ''' The schema contents are read from ArquivosSchema_2_1_2 fields on every read. Like
        ''' NameSpaceEvento, the array lists the event item before the signature item.
        ''' </summary>
        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_2020_evtPrestadorServicos_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' No checking happens here. For any acao, including a value outside the enum, the result
        ''' is a new ResultadoExecucao from its parameterless constructor, so callers see whatever
        ''' that default reports. The Try only rethrows, so an exception from the constructor
        ''' reaches the caller unchanged.
        ''' </summary>
        Public Overrides Function ValidarEvento(ByVal acao As EnAcaoEvento) As ResultadoExecucao
            Try
                Return New ResultadoExecucao
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The description is looked up by TipoEvento.CodigoEvento, so the header always names the
        ''' event that TipoEvento returns. If GetDescricao throws, the Catch rethrows it and no
        ''' partial header is returned.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            ' The text starts empty, so the returned header begins with the first CR LF appended
            ' below and with nothing else.
            Dim msgErro As String = ""
            Try
                msgErro += vbCrLf
                ' The header is wrapped in blank lines: CR LF, then the Evento line ending in CR
                ' LF, then CR LF.
                msgErro &= "Evento   : " & ReinfUtil.Eventos.GetDescricao(Me.TipoEvento.CodigoEvento) & vbCrLf
                msgErro += vbCrLf
                Return msgErro
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The answer is False on every call; it depends on no state or event data.
        ''' </summary>
        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The group is the same constant for every instance, whatever event data has been loaded.
        ''' </summary>
        Public Overrides ReadOnly Property Grupo() As EnGrupoEvento
            Get
                Return EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Tranforma uma chave formada na chave de registro em uma instancia de DadosBaseEvento contendo
        '''  as informaçẽos utilizadas para montar a chave.
        ''' </summary>
        ''' <param name="chaveRegistro">Chave do registro</param>
        ''' <returns>DadosBaseEvento.</returns>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As DadosBaseEvento

            ' The key is the company code alone, the inverse of RetornaChaveRegistro: company 12
            ' gives key "12", and "12" gives back 12. CInt throws on an empty or non-numeric key
            ' and on values outside the Integer range.
            Return New DadosBaseEvento() With {.CodigoEmpresa = CInt(chaveRegistro)}

        End Function

        ''' <summary>
        ''' RetornaCabecalhoMsgErro reads CodigoEvento from this value, so the error header text
        ''' follows whatever ReinfUtil.Eventos.R2070 holds.
        ''' </summary>
        Public Overrides ReadOnly Property TipoEvento() As InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R2070
            End Get
        End Property

        ''' <summary>
        ''' dados is read without a check, so passing Nothing raises a NullReferenceException before
        ''' any key is built.
        ''' </summary>
        Public Overrides Function RetornaChaveRegistro(ByVal dados As DadosBaseEvento) As String

            ' The company code is converted to String on return. RetornaDadosDaChaveRegistro reads
            ' it back with CInt, so the key must stay a plain whole number.
            Return dados.CodigoEmpresa

        End Function
        ''' <summary>
        ''' dados is never read, so Nothing is accepted and the answer does not change with the
        ''' data.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(ByVal dados As DadosBaseEvento) As EnTipoEnvio

            ' Every record is sent as an original submission, whatever data is passed.
            Return EnTipoEnvio.Original

        End Function

        ''' <summary>
        ''' Fills the event in three steps whose order matters. First it chooses the record for
        ''' EventoReinfAtual, then it registers the whole tag tree with its queries, and last the
        ''' dictionary loads EvReinf.Evento. The caller's evento only decides which record is used;
        ''' the result is EvReinf after loading. Any exception from the load by key, from tag
        ''' registration or from the dictionary is rethrown as it is.
        ''' </summary>
        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                ' EventoReinfAtual must be set before PreencherDicionarioTags runs, because that
                ' method passes it to TiposUtil.PreencheTagTIdeCadastro.
                Dim reinfEvtServContrataT As New ReinfEvtPgtosDivs

                ' A stored event (NumEvento_evtr above 0) is reloaded by its key so its saved
                ' fields are used, but IdRegistro_evtr still comes from the caller's object. With
                ' zero or less, the caller's object is used as it is.
                If evento.NumEvento_evtr > 0 Then
                    ' For example, with NumEvento_evtr = 7 a new EventoREINF loads record 7 by
                    ' primary key, and GetInfoData turns it into the EventoREINFInfo kept in
                    ' EventoReinfAtual. With NumEvento_evtr = 0 this branch is skipped.
                    Dim DadosEvento As New EventoREINF
                    DadosEvento.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinfAtual = DadosEvento.GetInfoData
                    EventoReinfAtual.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    ' The tag methods then read the values exactly as the caller passed them,
                    ' including a NumEvento_evtr of zero or below.
                    EventoReinfAtual = evento
                End If

                'Monta Dicionario
                PreencherDicionarioTags()

                ' The event is loaded into EvReinf.Evento only after every tag and query has been
                ' registered. That object is the value returned.
                Dicionario.CarregarDadosEvento("Evento", EvReinf.Evento)

                Return EvReinf
            Catch
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Registers the tag tree top-down. Each Tag method adds its entries, binds its query, then
        ''' calls the methods for its child groups, so a parent is always registered before its
        ''' children.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            ' Throw with no argument rethrows the original exception with its stack trace; the Try
            ' blocks in this class add no handling of their own.
            Try

                Dim strSessao As String = ""
                Dim strTag As String = ""

                With Dicionario
                    ' The session Evento is the same name later given to CarregarDadosEvento in
                    ' RetornarEventoPreenchido, which ties this root tag to the load step.
                    strSessao = "Evento"
                    ' Every tag registered by the Tag methods reached from here starts with this
                    ' root name, for example ReinfEvtPgtosDivsIdeBenef for the beneficiary group.
                    strTag = "ReinfEvtPgtosDivs"

                    ' Entries are added only while TagConcluida is False, and the flag is set
                    ' right after, so a second call never adds the same entries twice.
                    ' DefineMetodoConsulta sits outside the guard and runs on every call, so the
                    ' query binding is set again each time. Every Tag method below follows this
                    ' same pattern.
                    If Not .TagConcluida(strSessao, strTag) Then

                        ' Each entry gives the tag name and then the column name. The root's four
                        ' entries use the same text for both, so ideEvento is read from a column
                        ' named ideEvento, and likewise for the other three.
                        .AdicionaDicionario(strSessao, strTag, "ideEvento", "ideEvento", EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "ideContri", "ideContri", EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "ideBenef", "ideBenef", EnumDicionario.EnTipoColuna.TipoComplexo)
                        ' id is the only Texto entry at the root; the other three are TipoComplexo
                        ' groups, each filled by its own tag registration.
                        .AdicionaDicionario(strSessao, strTag, "id", "id", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The contributor query takes the parent company code. TiposUtil then fills
                    ' the identification and contributor tags from EventoReinfAtual and that same
                    ' code.
                    .DefineMetodoConsulta(strSessao, strTag, gerConsulta, "ConsultarInformacoesCadastroContribuinte", DadosEvento.CodigoEmpresaMatriz)

                    ' PreencheTagTIdeCadastro receives EventoReinfAtual as it stands at this
                    ' point. When called through RetornarEventoPreenchido, the field has just been
                    ' set. When PreencherDicionarioTags is called on its own, the field holds
                    ' either the empty EventoREINFInfo it was created with or the event from the
                    ' last fill.
                    TiposUtil.PreencheTagTIdeCadastro(EventoReinfAtual, Dicionario)
                    ' The contributor tags get the same CodigoEmpresaMatriz value as the query
                    ' bound just above, so both read the parent company rather than the event's
                    ' own company.
                    TiposUtil.PreencheTagTContribuinte(DadosEvento.CodigoEmpresaMatriz, Dicionario)

                    'Identificação do Beneficiário
                    TagIdentificacaoBeneficio()

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Registers the beneficiary group and then its three children: residence abroad, illness
        ''' and payment.
        ''' </summary>
        Private Sub TagIdentificacaoBeneficio()
            Try

                ' The session name repeats the ideBenef entry added at the root, and the tag name
                ' is the parent path with IdeBenef appended. Every method reached from here names
                ' its group the same way: the session after the parent's entry and the tag after
                ' the full path, for example infoPgto and ReinfEvtPgtosDivsIdeBenefInfoPgto.
                Dim strSessao As String = "ideBenef"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenef"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' codPgto, nrInscBenef and nmRazaoBenef are Texto and tpInscBenef is
                        ' SByte. All four read columns with the same names as their tags.
                        .AdicionaDicionario(strSessao, strTag, "codPgto", "codPgto", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "tpInscBenef", "tpInscBenef", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nrInscBenef", "nrInscBenef", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "nmRazaoBenef", "nmRazaoBenef", EnumDicionario.EnTipoColuna.Texto)
                        ' These child groups are registered with no column; their fields come from
                        ' the child tags set up by the calls after the binding below.
                        .AdicionaDicionario(strSessao, strTag, "infoResidExt", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "infoMolestia", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "infoPgto", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' This query also backs the infoPgto, pgtoResidBR and infoResidExt groups, so
                    ' a change to its columns reaches all four. The name is bound as a string, so
                    ' renaming the function needs this text changed too.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoBeneficio")

                    ' The three children are registered in the same order as their entries above:
                    ' residence abroad, illness, then payment.
                    TaginfoResidenteExterior()
                    TaginfoMolestia()
                    TaginfoPagamento()
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' infoPgto holds only the establishment group, so its fields come from
        ''' TagIdentificacaoEstabelecimento.
        ''' </summary>
        Private Sub TaginfoPagamento()
            Try

                ' Session infoPgto repeats the entry added in TagIdentificacaoBeneficio, and the
                ' tag appends InfoPgto to the beneficiary path.
                Dim strSessao As String = "infoPgto"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgto"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        .AdicionaDicionario(strSessao, strTag, "ideEstab", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoBeneficio")

                    ' The child method is called after the binding on every run, even when this
                    ' group's entries already exist. This means the child's own query binding is
                    ' set again each time as well.
                    TagIdentificacaoEstabelecimento()
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' tpInsc and nrInsc come from ConsultarIdeEstabelecimento. The two residence groups below
        ''' are filled by their own queries.
        ''' </summary>
        Private Sub TagIdentificacaoEstabelecimento()
            Try

                Dim strSessao As String = "ideEstab"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' tpInsc is SByte and nrInsc is Texto. pgtoResidBR and pgtoResidExt are
                        ' TipoComplexo entries whose column names repeat their tag names.
                        .AdicionaDicionario(strSessao, strTag, "tpInsc", "tpInsc", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nrInsc", "nrInsc", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "pgtoResidBR", "pgtoResidBR", EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "pgtoResidExt", "pgtoResidExt", EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' This is the only tag bound to ConsultarIdeEstabelecimento, so changing that
                    ' query's two aliases affects only tpInsc and nrInsc here.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdeEstabelecimento")

                    ' The Brazil-resident group is registered before the foreign-resident one,
                    ' matching the order of their entries above.
                    TagPgtoResidenteBR()

                    TagPgtoResidenteExt()
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Foreign-resident payments use dtPagto, the same name for both tag and column.
        ''' </summary>
        Private Sub TagPgtoResidenteExt()
            Try

                Dim strSessao As String = "pgtoResidExt"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' All five fields read aliases of the same name from
                        ' ConsultarPgtoResidenteExt: the date, two text codes and two amounts.
                        .AdicionaDicionario(strSessao, strTag, "dtPagto", "dtPagto", EnumDicionario.EnTipoColuna.Data)
                        .AdicionaDicionario(strSessao, strTag, "tpRendimento", "tpRendimento", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "formaTributacao", "formaTributacao", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrPgto", "vlrPgto", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrRet", "vlrRet", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' No child method follows, so this group ends its branch of the tree.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarPgtoResidenteExt")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The PF and PJ payment groups carry no column here; each is filled by its own query.
        ''' </summary>
        Private Sub TagPgtoResidenteBR()
            Try
                Dim strSessao As String = "pgtoResidBR"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' Both entries are Lista and name columns that repeat their tag names. The
                        ' fields under them come from the two child methods called below.
                        .AdicionaDicionario(strSessao, strTag, "pgtoPF", "pgtoPF", EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "pgtoPJ", "pgtoPJ", EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The group reuses the beneficiary query. The rows under pgtoPF and pgtoPJ are
                    ' bound separately to ConsultarPgtoResidenteBRPF and
                    ' ConsultarPgtoResidenteBRPJ by the child methods, so a change to either of
                    ' those reaches only its own branch.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoBeneficio")

                    ' PF is registered before PJ, in the order of the entries above.
                    TagPgtoPessoaFisica()
                    TagPgtoPessoaJuridica()


                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Registers the PJ payment fields and then the court-case group under this PJ path.
        ''' </summary>
        Private Sub TagPgtoPessoaJuridica()
            Try
                Dim strSessao As String = "pgtoPJ"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The tag is dtPagto but the column read is dtPgto, which is the alias
                        ' ConsultarPgtoResidenteBRPJ returns. The PF group uses dtPgto for both,
                        ' and the foreign group uses dtPagto for both. Renaming either the alias
                        ' or this column name breaks only this link.
                        .AdicionaDicionario(strSessao, strTag, "dtPagto", "dtPgto", EnumDicionario.EnTipoColuna.Data)
                        ' vlrRendTributavel and vlrRet are Decimo, and ConsultarPgtoResidenteBRPJ
                        ' returns both as DECIMAL(14,12).
                        .AdicionaDicionario(strSessao, strTag, "vlrRendTributavel", "vlrRendTributavel", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrRet", "vlrRet", EnumDicionario.EnTipoColuna.Decimo)
                        ' infoProcJud is a Lista without a column; TagInfoCompProcessoJudicialPJ
                        ' registers its fields under this PJ path.
                        .AdicionaDicionario(strSessao, strTag, "infoProcJud", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarPgtoResidenteBRPJ")

                    TagInfoCompProcessoJudicialPJ()
                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagInfoCompProcessoJudicialPJ()
            Try
                ' The session name infoProcJud is also used by TagInfoCompProcessoJudicialPF, and
                ' only strTag tells the two apart. Keep the PF and PJ tag names distinct.
                Dim strSessao As String = "infoProcJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' These five entries have the same names, columns and types as in
                        ' TagInfoCompProcessoJudicialPF; only the tag path and the bound query
                        ' differ.
                        .AdicionaDicionario(strSessao, strTag, "nrProcJud", "nrProcJud", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "codSusp", "codSusp", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "indOrigemRecursos", "indOrigemRecursos", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "despProcJud", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "origemRecursos", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' ConsultarInfoCompProcessoJudicialPJ builds the same SQL as the PF query, so
                    ' the two groups read equal values until one of the queries is changed.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoCompProcessoJudicialPJ")

                    ' Expense detail is registered before origin of funds, matching the order of
                    ' the despProcJud and origemRecursos entries above.
                    TagDetalhamentoDespProcJudicialPJ()
                    TagOrigemRecursosPJ()

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagOrigemRecursosPJ()
            Try
                ' origemRecursos is shared with the PF group, and only strTag tells them apart.
                Dim strSessao As String = "origemRecursos"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The single field reads the cnpjOrigemRecursos alias of
                        ' ConsultarOrigemRecursosPJ.
                        .AdicionaDicionario(strSessao, strTag, "cnpjOrigemRecursos", "cnpjOrigemRecursos", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarOrigemRecursosPJ")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDetalhamentoDespProcJudicialPJ()
            Try

                ' despProcJud is used as a session name three times (PJ, PF and RRA), so the
                ' strTag path is the only thing that separates them.
                Dim strSessao As String = "despProcJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The two amounts are Decimo. ideAdvogado is a Lista without a column and
                        ' is filled by TagIdentificacaoAdvogadoPJ.
                        .AdicionaDicionario(strSessao, strTag, "vlrDespCustas", "vlrDespCustas", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrDespAdvogados", "vlrDespAdvogados", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "ideAdvogado", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDetalhamentoDespProcJudicialPJ")

                    ' The PJ branch uses its own lawyer method with a fixed tag path. The PF
                    ' branches instead pass their path to TagIdentificacaoAdvogadoPF.
                    TagIdentificacaoAdvogadoPJ()
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Registers the PF payment fields and then seven child groups, each by its own method, all
        ''' called from here.
        ''' </summary>
        Private Sub TagPgtoPessoaFisica()
            Try
                Dim strSessao As String = "pgtoPF"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        .AdicionaDicionario(strSessao, strTag, "dtPgto", "dtPgto", EnumDicionario.EnTipoColuna.Data)
                        ' indSuspExig and indDecTerceiro are Texto, matching the 'N' string
                        ' literals that ConsultarPgtoResidenteBRPF returns for them.
                        .AdicionaDicionario(strSessao, strTag, "indSuspExig", "indSuspExig", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "indDecTerceiro", "indDecTerceiro", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrRendTributavel", "vlrRendTributavel", EnumDicionario.EnTipoColuna.Decimo)
                        ' The query also returns vlrRet, but this group registers no entry for it,
                        ' so that column is not read here.
                        .AdicionaDicionario(strSessao, strTag, "vlrIRRF", "vlrIRRF", EnumDicionario.EnTipoColuna.Decimo)
                        ' Of the seven group entries that follow, compJud and depJudicial are
                        ' TipoComplexo and the other five are Lista. None of them names a column.
                        .AdicionaDicionario(strSessao, strTag, "detDeducao", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "rendIsento", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "detCompet", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "compJud", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "infoRRA", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "infoProcJud", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "depJudicial", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' Seven child groups follow, in the same order as their entries above.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarPgtoResidenteBRPF")

                    TagDetalhamentoDeducoes()
                    TagRendimentosIsentos()
                    TagDetalhamentoCompetencias()
                    TagCompensacaoJudicial()
                    TagInformacoesRRA()
                    TagInfoCompProcessoJudicialPF()
                    TagDepositoJudicial()
                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDepositoJudicial()
            Try
                Dim strSessao As String = "depJudicial"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' One amount, read from the vlrDepJudicial alias of
                        ' ConsultarDepositoJudicial; no child method follows.
                        .AdicionaDicionario(strSessao, strTag, "vlrDepJudicial", "vlrDepJudicial", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDepositoJudicial")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagInfoCompProcessoJudicialPF()
            Try
                Dim strSessao As String = "infoProcJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The entries match the PJ judicial-process group one for one, so a field
                        ' added to one group must be added to the other by hand.
                        .AdicionaDicionario(strSessao, strTag, "nrProcJud", "nrProcJud", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "codSusp", "codSusp", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "indOrigemRecursos", "indOrigemRecursos", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "despProcJud", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "origemRecursos", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' This group is bound to the PF query, not the PJ one, although both return
                    ' the same three columns with the same values.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoCompProcessoJudicialPF")

                    ' The expense-detail child comes before the origin-of-funds child, as in the
                    ' PJ branch.
                    TagDetalhamentoDespProcJudicialPF()

                    TagOrigemRecursosPF()

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagOrigemRecursosPF()
            Try
                Dim strSessao As String = "origemRecursos"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The single field reads the cnpjOrigemRecursos alias of
                        ' ConsultarOrigemRecursosPF, which builds the same SQL as the PJ query.
                        .AdicionaDicionario(strSessao, strTag, "cnpjOrigemRecursos", "cnpjOrigemRecursos", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarOrigemRecursosPF")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDetalhamentoDespProcJudicialPF()
            Try

                Dim strSessao As String = "despProcJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The amounts and lawyer list are the same as in the PJ expense group, but
                        ' here they are bound to the PF expense query.
                        .AdicionaDicionario(strSessao, strTag, "vlrDespCustas", "vlrDespCustas", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrDespAdvogados", "vlrDespAdvogados", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "ideAdvogado", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDetalhamentoDespProcJudicialPF")

                    ' The argument is this method's tag path with IdeAdvogado appended, which
                    ' keeps these lawyer entries apart from those under the RRA branch.
                    TagIdentificacaoAdvogadoPF("ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado")
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' tpProcRRA is an enum tag, and ConsultarInformacoesRRA returns it as a number.
        ''' </summary>
        Private Sub TagInformacoesRRA()
            Try
                ' Session infoRRA repeats the entry added by TagPgtoPessoaFisica, and the tag
                ' appends InfoRRA to the PF path.
                Dim strSessao As String = "infoRRA"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        .AdicionaDicionario(strSessao, strTag, "tpProcRRA", "tpProcRRA", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nrProcRRA", "nrProcRRA", EnumDicionario.EnTipoColuna.Texto)
                        ' codSusp here is read from ConsultarInformacoesRRA, not from the
                        ' judicial-process queries, which also return a codSusp column.
                        .AdicionaDicionario(strSessao, strTag, "codSusp", "codSusp", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "natRRA", "natRRA", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "qtdMesesRRA", "qtdMesesRRA", EnumDicionario.EnTipoColuna.Texto)
                        ' despProcJud is TipoComplexo without a column;
                        ' TagDetalhamentoProcJudicial fills it under the RRA path.
                        .AdicionaDicionario(strSessao, strTag, "despProcJud", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInformacoesRRA")

                    TagDetalhamentoProcJudicial()

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDetalhamentoProcJudicial()
            Try

                Dim strSessao As String = "despProcJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The two amounts read aliases of
                        ' ConsultarDetalhamentoDespProcJudicialRRA. Of the three expense groups in
                        ' this class, this is the only one whose ideAdvogado Lista names a column,
                        ' ideAdvogado.
                        .AdicionaDicionario(strSessao, strTag, "vlrDespCustas", "vlrDespCustas", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrDespAdvogados", "vlrDespAdvogados", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "ideAdvogado", "ideAdvogado", EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The RRA expense query is separate from the PF and PJ ones, even though all
                    ' three return the same two columns and values.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDetalhamentoDespProcJudicialRRA")

                    ' TagIdentificacaoAdvogadoPF is also called from
                    ' TagDetalhamentoDespProcJudicialPF, with the PF judicial-process path. Both
                    ' bind the same ConsultarIdentificacaoAdvogadoPF query, so any change there
                    ' shows up under both.
                    TagIdentificacaoAdvogadoPF("ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Registers ideAdvogado under strTag, the class path of the PF group that holds it (RRA
        ''' or judicial process).
        ''' </summary>
        Private Sub TagIdentificacaoAdvogadoPF(ByVal strTag As String)
            Try
                ' Only strTag changes between calls. TagConcluida is checked with session and tag
                ' together, so registering one path does not stop the other from being registered,
                ' and each path gets its three entries once.
                Dim strSessao As String = "ideAdvogado"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' tpInscAdvogado is SByte, nrInscAdvogado is Texto and vlrAdvogado is
                        ' Decimo. ConsultarIdentificacaoAdvogadoPF returns an integer, a string
                        ' and a DECIMAL(14,12) for them.
                        .AdicionaDicionario(strSessao, strTag, "tpInscAdvogado", "tpInscAdvogado", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nrInscAdvogado", "nrInscAdvogado", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrAdvogado", "vlrAdvogado", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoAdvogadoPF")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagIdentificacaoAdvogadoPJ()
            Try
                ' ideAdvogado is shared with TagIdentificacaoAdvogadoPF, and only the PJ path in
                ' strTag tells them apart.
                Dim strSessao As String = "ideAdvogado"
                ' This fixed path is the PJ expense tag with IdeAdvogado appended, built the same
                ' way the PF callers build theirs.
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado"


                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        .AdicionaDicionario(strSessao, strTag, "tpInscAdvogado", "tpInscAdvogado", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nrInscAdvogado", "nrInscAdvogado", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrAdvogado", "vlrAdvogado", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The PJ lawyer query returns the same columns and values as the PF one, but
                    ' it is bound only here.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoAdvogadoPJ")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagCompensacaoJudicial()
            Try
                Dim strSessao As String = "compJud"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' Both amounts read DECIMAL(14,12) aliases of the same names from
                        ' ConsultarCompensacaoJudicial; no child follows.
                        .AdicionaDicionario(strSessao, strTag, "vlrCompAnoCalend", "vlrCompAnoCalend", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "vlrCompAnoAnt", "vlrCompAnoAnt", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarCompensacaoJudicial")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDetalhamentoCompetencias()
            Try
                Dim strSessao As String = "detCompet"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' indPerReferencia and perRefPagto are Texto and read string literals;
                        ' vlrRendTributavel is Decimo.
                        .AdicionaDicionario(strSessao, strTag, "indPerReferencia", "indPerReferencia", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "perRefPagto", "perRefPagto", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrRendTributavel", "vlrRendTributavel", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDetalhamentoCompetencias")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagRendimentosIsentos()
            Try
                Dim strSessao As String = "rendIsento"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' tpIsencao and descRendimento are Texto and vlrIsento is Decimo, each
                        ' read from the alias of the same name.
                        .AdicionaDicionario(strSessao, strTag, "tpIsencao", "tpIsencao", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrIsento", "vlrIsento", EnumDicionario.EnTipoColuna.Decimo)
                        .AdicionaDicionario(strSessao, strTag, "descRendimento", "descRendimento", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarRendimentosIsentos")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagDetalhamentoDeducoes()
            Try
                Dim strSessao As String = "detDeducao"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' indTpDeducao is Texto and vlrDeducao is Decimo, each read from the alias
                        ' of the same name in ConsultarDetalhamentoDeducoes.
                        .AdicionaDicionario(strSessao, strTag, "indTpDeducao", "indTpDeducao", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "vlrDeducao", "vlrDeducao", EnumDicionario.EnTipoColuna.Decimo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDetalhamentoDeducoes")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' infoMolestia carries only the report date, read from ConsultarDtLaudo.
        ''' </summary>
        Private Sub TaginfoMolestia()
            Try
                Dim strSessao As String = "infoMolestia"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoMolestia"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' dtLaudo is registered with the Data type and reads the alias of the same
                        ' name.
                        .AdicionaDicionario(strSessao, strTag, "dtLaudo", "dtLaudo", EnumDicionario.EnTipoColuna.Data)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarDtLaudo")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Both children of the residence-abroad group have no column; their fields come from
        ''' TagInfoEndereco and TagInfoFiscal.
        ''' </summary>
        Private Sub TaginfoResidenteExterior()
            Try
                Dim strSessao As String = "infoResidExt"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoResidExt"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' Both entries are TipoComplexo without a column. Address comes before tax
                        ' data, the same order as the child calls below.
                        .AdicionaDicionario(strSessao, strTag, "infoEnder", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "infoFiscal", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The residence-abroad group reuses the beneficiary query. Its address child
                    ' is bound to gerConsulta and its tax child to ConsultarInfoFiscal.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarIdentificacaoBeneficio")

                    TagInfoEndereco()
                    TagInfoFiscal()

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagInfoEndereco()
            Try

                Dim strSessao As String = "infoEnder"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then

                        ' paisResid is the only field in this group whose column keeps the tag's
                        ' own name.
                        .AdicionaDicionario(strSessao, strTag, "paisResid", "paisResid", EnumDicionario.EnTipoColuna.Texto)
                        ' The address tags read the *_pend columns returned by
                        ' gerConsulta.ConsultarEndereco, not columns from this class. For example,
                        ' dscLograd reads Endereco_pend and codPostal reads CEP_pend.
                        .AdicionaDicionario(strSessao, strTag, "dscLograd", "Endereco_pend", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "nrLograd", "NumLogr_pend", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "complem", "ComplEndereco_pend", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "bairro", "Bairro_pend", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "cidade", "Cidade_pend", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "codPostal", "CEP_pend", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' This query is bound to gerConsulta rather than Me, like the contributor
                    ' query in PreencherDicionarioTags.
                    .DefineMetodoConsulta(strSessao, strTag, gerConsulta, "ConsultarEndereco")
                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' indNIF is an enum tag, and ConsultarInfoFiscal returns it as the number 1.
        ''' </summary>
        Private Sub TagInfoFiscal()
            Try
                Dim strSessao As String = "infoFiscal"
                Dim strTag As String = "ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal"

                With Dicionario
                    If Not .TagConcluida(strSessao, strTag) Then
                        ' nifBenef and relFontePagad are Texto and read the string aliases
                        ' returned by ConsultarInfoFiscal.
                        .AdicionaDicionario(strSessao, strTag, "indNIF", "indNIF", EnumDicionario.EnTipoColuna.SByte)
                        .AdicionaDicionario(strSessao, strTag, "nifBenef", "nifBenef", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "relFontePagad", "relFontePagad", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoFiscal")
                End With
            Catch
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Registers the validity period under session idePeriodo and tag TIdePeriodo, a name
        ''' outside the ReinfEvtPgtosDivs path, and binds it to ConsultarInfoContribuinte on Me.
        ''' </summary>
        Private Sub TagTIdePeriodo()
            Try
                Dim strSessao As String = ""
                Dim strTag As String = ""
                With Dicionario
                    strSessao = "idePeriodo"
                    strTag = "TIdePeriodo"

                    If Not .TagConcluida(strSessao, strTag) Then

                        ' iniValid reads the column iniValideReinf, while fimValid reads a column
                        ' of its own name.
                        .AdicionaDicionario(strSessao, strTag, "iniValid", "iniValideReinf", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "fimValid", "fimValid", EnumDicionario.EnTipoColuna.Texto)
                        ' The formatter is named as a string on ReinfUtil, so renaming
                        ' FormataDataPadraoESocial breaks both validity fields.
                        .AdicionaFormatoItemTag(strSessao, strTag, "iniValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoESocial")
                        .AdicionaFormatoItemTag(strSessao, strTag, "fimValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoESocial")

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The binding is made on every call, even after the two entries and their
                    ' formats have already been added.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoContribuinte")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Registers the contributor registration group under the ReinfEvtInfoContri path. It adds
        ''' five fields and three groups without a column, then calls the three child methods that
        ''' fill those groups.
        ''' </summary>
        Private Sub TagTInfoContribuinte()
            Try
                Dim strSessao As String = ""
                Dim strTag As String = ""

                With Dicionario
                    strTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastro"
                    strSessao = "infoCadastro"

                    If Not .TagConcluida(strSessao, strTag) Then
                        .AdicionaDicionario(strSessao, strTag, "classTrib", "classTrib", EnumDicionario.EnTipoColuna.Texto)
                        ' The indicator fields indEscrituracao, indDesoneracao, indAcordoIsenMulta
                        ' and indSitPJ use the UInt32 type, while classTrib stays Texto.
                        .AdicionaDicionario(strSessao, strTag, "indEscrituracao", "indEscrituracao", EnumDicionario.EnTipoColuna.UInt32)
                        .AdicionaDicionario(strSessao, strTag, "indDesoneracao", "indDesoneracao", EnumDicionario.EnTipoColuna.UInt32)
                        ' The tag indAcordoIsenMulta reads the column indAcordoIsenMultaReinf.
                        .AdicionaDicionario(strSessao, strTag, "indAcordoIsenMulta", "indAcordoIsenMultaReinf", EnumDicionario.EnTipoColuna.UInt32)
                        .AdicionaDicionario(strSessao, strTag, "indSitPJ", "indSitPJ", EnumDicionario.EnTipoColuna.UInt32)
                        ' contato, softHouse and infoEFR are groups with no column of their own;
                        ' their fields come from the three Tag calls after the binding below.
                        .AdicionaDicionario(strSessao, strTag, "contato", "", EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(strSessao, strTag, "softHouse", "", EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(strSessao, strTag, "infoEFR", "", EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoContribuinte")
                    ' The children run in the order of their entries: contact, software house,
                    ' then the EFR group.
                    TagTInfoContribuinteContato()
                    TagTInfoContribuinteSoftHouse()
                    TagTInfoContribuinteInfoEFR()

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagTInfoContribuinteContato()
            Try
                Dim strSessao As String = ""
                Dim strTag As String = ""

                With Dicionario
                    strSessao = "contato"
                    strTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato"

                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The five contact fields are all Texto, each read from a column of the
                        ' same name.
                        .AdicionaDicionario(strSessao, strTag, "nmCtt", "nmCtt", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "cpfCtt", "cpfCtt", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "foneFixo", "foneFixo", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "foneCel", "foneCel", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "email", "email", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoContribuinte")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagTInfoContribuinteInfoEFR()
            Try
                Dim strSessao As String = ""
                Dim strTag As String = ""

                With Dicionario
                    strSessao = "contato"
                    strTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR"

                    If Not .TagConcluida(strSessao, strTag) Then
                        ' ideEFR and cnpjEFR are Texto, each read from a column of the same name.
                        .AdicionaDicionario(strSessao, strTag, "ideEFR", "ideEFR", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "cnpjEFR", "cnpjEFR", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    ' The EFR fields are bound to the same query as the contributor group and its
                    ' contact.
                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarInfoContribuinte")

                End With

            Catch
                Throw
            End Try
        End Sub

        Private Sub TagTInfoContribuinteSoftHouse()
            Try
                Dim strSessao As String = ""
                Dim strTag As String = ""

                With Dicionario
                    strSessao = "softwareHouse"
                    strTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse"

                    If Not .TagConcluida(strSessao, strTag) Then
                        ' The five text fields each read a column of the same name and are bound
                        ' to ConsultarSoftwareHouse below.
                        .AdicionaDicionario(strSessao, strTag, "cnpjSoftHouse", "cnpjSoftHouse", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "nmRazao", "nmRazao", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "nmCont", "nmCont", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "telefone", "telefone", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(strSessao, strTag, "email", "email", EnumDicionario.EnTipoColuna.Texto)

                        .TagConcluida(strSessao, strTag) = True
                    End If

                    .DefineMetodoConsulta(strSessao, strTag, Me, "ConsultarSoftwareHouse")

                End With

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A SELECT with no FROM always yields exactly one row of fixed values. Each alias must
        ''' match a column name registered in TagIdentificacaoBeneficio; for example, nmRazaoBenef
        ''' reads nmRazaoBenef.
        ''' </summary>
        Function ConsultarIdentificacaoBeneficio() As Recordset
            Try

                ' Empresas is used only to run the SQL. A new instance is created on each call and
                ' nothing from it is kept.
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                ' Every line except the last ends with a comma, so adding a column means putting a
                ' comma on the line before it.
                sql.AppendLine("SELECT	'00000' AS codPgto, ")
                sql.AppendLine("    '1' AS tpInscBenef, ")
                sql.AppendLine("    '00000000' AS nrInscBenef, ")
                sql.AppendLine("    '000000000000000' AS nmRazaoBenef ")
                ' The text runs as a plain command with no parameters, and nothing from the event
                ' is concatenated into it.
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one row for TagInfoFiscal: indNIF as a bare integer, and nifBenef and
        ''' relFontePagad as string literals.
        ''' </summary>
        Function ConsultarInfoFiscal() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	1 AS indNIF, ")
                sql.AppendLine("    '00000000000000000000' AS nifBenef, ")
                sql.AppendLine("    '000' AS relFontePagad ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        Function ConsultarDtLaudo() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                ' The date comes back as year-month-day text, and TaginfoMolestia registers
                ' dtLaudo as a date tag.
                sql.AppendLine("SELECT	'2017-08-31' AS dtLaudo ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' pgtoPF reads dtPgto, indSuspExig, indDecTerceiro, vlrRendTributavel and vlrIRRF from
        ''' this single row.
        ''' </summary>
        Function ConsultarPgtoResidenteBRPF() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'2017-08-31' AS dtPgto, ")
                sql.AppendLine("	'N' AS indSuspExig, ")
                sql.AppendLine("	'N' AS indDecTerceiro, ")
                ' DECIMAL(14,12) keeps 12 digits after the point, which leaves room for only 2
                ' before it, so values must stay below 100. For example, 2.5587 comes back as
                ' 2.558700000000, while 123.4 overflows the cast and makes the query fail.
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRendTributavel, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrIRRF, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRet ")
                ' All three amounts share one literal, so vlrRendTributavel, vlrIRRF and vlrRet
                ' read the same value.
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        Function ConsultarPgtoResidenteBRPJ() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                ' This query returns the same columns as ConsultarPgtoResidenteBRPF.
                ' TagPgtoPessoaJuridica reads dtPgto, vlrRendTributavel and vlrRet from it.
                sql.AppendLine("SELECT	'2017-08-31' AS dtPgto, ")
                sql.AppendLine("	'N' AS indSuspExig, ")
                sql.AppendLine("	'N' AS indDecTerceiro, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRendTributavel, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrIRRF, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRet ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for TagDetalhamentoDeducoes, with indTpDeducao as the string '1' and
        ''' vlrDeducao as DECIMAL(14,12).
        ''' </summary>
        Function ConsultarDetalhamentoDeducoes() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'1' AS indTpDeducao, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDeducao ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for TagRendimentosIsentos with the aliases tpIsencao, vlrIsento and
        ''' descRendimento.
        ''' </summary>
        Function ConsultarRendimentosIsentos() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'1' AS tpIsencao, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrIsento, ")
                sql.AppendLine("	'00000' AS descRendimento ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for TagDetalhamentoCompetencias: both reference fields are strings and
        ''' the amount is DECIMAL(14,12).
        ''' </summary>
        Function ConsultarDetalhamentoCompetencias() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'1' AS indPerReferencia, ")
                sql.AppendLine("	'1' AS perRefPagto, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRendTributavel ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row with the two compensation amounts read by TagCompensacaoJudicial.
        ''' </summary>
        Function ConsultarCompensacaoJudicial() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST(2.5587 AS DECIMAL(14,12)) AS vlrCompAnoCalend, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrCompAnoAnt ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for TagInformacoesRRA, mixing integer, BIGINT and string columns. Each
        ''' alias matches an entry registered there.
        ''' </summary>
        Function ConsultarInformacoesRRA() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT 1 AS tpProcRRA, ")
                sql.AppendLine("	'00000' AS nrProcRRA, ")
                ' The literal has 15 digits, which is above the INT maximum of 2,147,483,647, so
                ' it needs BIGINT.
                sql.AppendLine("	CAST( 123456789101115 AS BIGINT) AS codSusp, ")
                sql.AppendLine("	'0000000000' AS natRRA, ")
                ' A whole number this small is already an INT literal, so this cast only makes the
                ' column type explicit.
                sql.AppendLine("	CAST( 12 AS INT) AS qtdMesesRRA ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the PF expense amounts. The PJ and RRA versions below build the same SQL, so the
        ''' three stay equal only as long as each is edited the same way.
        ''' </summary>
        Function ConsultarDetalhamentoDespProcJudicialPF() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespCustas, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespAdvogados ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        Function ConsultarDetalhamentoDespProcJudicialPJ() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespCustas, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespAdvogados ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        Function ConsultarDetalhamentoDespProcJudicialRRA() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespCustas, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDespAdvogados ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for the PF lawyer entries: tpInscAdvogado as an integer, nrInscAdvogado
        ''' as a string and vlrAdvogado as DECIMAL(14,12).
        ''' </summary>
        Function ConsultarIdentificacaoAdvogadoPF() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	1 AS tpInscAdvogado, ")
                sql.AppendLine("	'00000000000000' AS nrInscAdvogado, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrAdvogado ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the same SQL as the PF lawyer query and is bound only to the PJ lawyer tag.
        ''' </summary>
        Function ConsultarIdentificacaoAdvogadoPJ() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	1 AS tpInscAdvogado, ")
                sql.AppendLine("	'00000000000000' AS nrInscAdvogado, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrAdvogado ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The alias is cast to INT, so cnpjOrigemRecursos comes back as a number; the PJ query
        ''' builds the same SQL.
        ''' </summary>
        Function ConsultarOrigemRecursosPF() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST( 1 AS INT) AS cnpjOrigemRecursos ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        Function ConsultarOrigemRecursosPJ() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST( 1 AS INT) AS cnpjOrigemRecursos ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns one row with vlrDepJudicial as DECIMAL(14,12), read by TagDepositoJudicial.
        ''' </summary>
        Function ConsultarDepositoJudicial() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	CAST(2.5587 AS DECIMAL(14,12)) AS vlrDepJudicial ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for TagPgtoResidenteExt. The date alias is dtPagto, the name that group
        ''' reads, unlike the dtPgto alias of the Brazil-resident queries; renaming it to dtPgto
        ''' would leave that group's date entry with no matching column.
        ''' </summary>
        Function ConsultarPgtoResidenteExt() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'2017-08-31' AS dtPagto, ")
                sql.AppendLine("    CAST( 111 AS INT) AS tpRendimento, ")
                sql.AppendLine("	'00' AS formaTributacao, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrPgto, ")
                sql.AppendLine("	CAST(2.5587 AS DECIMAL(14,12)) AS vlrRet ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row for the PF judicial-process group: a string process number and two
        ''' BIGINT codes.
        ''' </summary>
        Function ConsultarInfoCompProcessoJudicialPF() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'000000000000000000000' AS nrProcJud, ")
                ' Both 14-digit literals exceed the INT range, which is why they are cast to
                ' BIGINT.
                sql.AppendLine("    CAST( 11111111111111 AS BIGINT) AS codSusp, ")
                sql.AppendLine("	CAST( 11111111111111 AS BIGINT) AS indOrigemRecursos ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the same SQL as the PF version and is bound only to the PJ judicial-process tag.
        ''' </summary>
        Function ConsultarInfoCompProcessoJudicialPJ() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT	'000000000000000000000' AS nrProcJud, ")
                sql.AppendLine("    CAST( 11111111111111 AS BIGINT) AS codSusp, ")
                sql.AppendLine("	CAST( 11111111111111 AS BIGINT) AS indOrigemRecursos ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' tpInsc comes back as INT, and TagIdentificacaoEstabelecimento registers it as an enum
        ''' tag.
        ''' </summary>
        Function ConsultarIdeEstabelecimento() As Recordset
            Try
                Dim CategoriaBO As New Empresas
                Dim sql As New StringBuilder
                ' nrInsc comes back as a string, read by the Texto entry of the same name.
                sql.AppendLine("SELECT	CAST( 2 AS INT) AS tpInsc, ")
                sql.AppendLine("    '00000000000000' AS nrInsc ")
                Return CategoriaBO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch
                Throw
            End Try
        End Function

    End Class
End Namespace
