' Builds the EFD-Reinf R-1000 contributor information event. RetornarEventoPreenchido first
' settles which event record to use. PreencherDicionarioTags and its private helpers then
' register, in the DicionarioEFDReinf instance, how each XML element of the event tree maps to
' properties of the Classes.Contribuinte types and to query methods of GerConsultasEventos.
' Finally the dictionary loads the data into a new Reinf object. Tag structure is added only while
' a tag's TagConcluida flag is unset, and every helper reads the EventoReinf field, so that field
' must be assigned before PreencherDicionarioTags runs.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.EnumDicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Eventos.Modelo
    Public Class Contribuinte
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Record that every tag helper reads for the action, company and registry ids.
        ''' RetornarEventoPreenchido replaces it on each call.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' Obtained from GetInstance rather than constructed here. The TagConcluida checks below
        ''' keep a tag's items from being added to it a second time.
        ''' </summary>
        Private Dicionario As Eventos.Dicionario.DicionarioEFDReinf = Eventos.Dicionario.DicionarioEFDReinf.GetInstance
        ''' <summary>
        ''' Target object handed to every DefineMetodoConsulta call. The query methods are named
        ''' only as strings through NameOf, so renaming one in GerConsultasEventos still compiles
        ''' and only the NameOf reference changes.
        ''' </summary>
        Private gerConsulta As New GerConsultasEventos
        ''' <summary>
        ''' Namespaces for the event: the R-1000 event schema first, then the XML digital signature
        ''' namespace. SchemaEvento lists its schemas in the same order.
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v2_01_02",
                                      "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        ''' <summary>
        ''' Schema texts matching NameSpaceEvento by position: the evtInfoContribuinte schema, then
        ''' the xmldsig core schema.
        ''' </summary>
        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_1000_evtInfoContribuinte_v2_01_02_B,
                                      ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a successful result for any action without inspecting the record. The Try/Catch
        ''' only rethrows.
        ''' </summary>
        Public Overrides Function ValidarEvento(ByVal acao As EnAcaoEvento) As Talledex.UAU.Comp.ResultadoExecucao
            Try
                Return New Talledex.UAU.Comp.ResultadoExecucao With {
                 .Sucesso = True
             }
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the event heading for error messages from the R1000 description. A description D
        ''' yields a newline, "Evento   : D", a newline, and a final newline.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Dim stResult As String = ""
            Try
                stResult &= vbNewLine
                stResult &= String.Format("Evento   : {0}", ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento)) & vbNewLine
                stResult &= vbNewLine

                Return stResult
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns False for R-1000.
        ''' </summary>
        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Places R-1000 in the table event group.
        ''' </summary>
        Public Overrides ReadOnly Property Grupo() As EnGrupoEvento
            Get
                Return EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' The registry key is the company code itself, so key "12" becomes a DadosBaseEvento with
        ''' CodigoEmpresa "12". RetornaChaveRegistro turns that back into "12".
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(ByVal chaveRegistro As String) As Base.DadosBaseEvento
            Return New UAU.Fiscal.EFDREINF.Eventos.Base.DadosBaseEvento With {
             .CodigoEmpresa = chaveRegistro
         }
        End Function
        Public Overrides ReadOnly Property TipoEvento() As Eventos.Base.InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R1000
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaDadosDaChaveRegistro: the key is just CodigoEmpresa.
        ''' </summary>
        Public Overrides Function RetornaChaveRegistro(ByVal dados As Eventos.Base.DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        ''' <summary>
        ''' Every R-1000 produced here is sent as an original submission, whatever the data.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(ByVal dados As Eventos.Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return EnTipoEnvio.Original
        End Function
        ''' <summary>
        ''' Returns the filled Reinf root object. Assign EventoReinf, then register the tags, then
        ''' load the data: the tag helpers read EventoReinf, and CarregarDadosEvento needs the tags
        ''' registered.
        ''' </summary>
        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try

                Dim myEvtInfoEmpregador As New Classes.Contribuinte.Reinf
                ' Sets the companion Specified flag so evtInfoContri counts as present, following
                ' the XmlSerializer convention for optional elements.
                myEvtInfoEmpregador.evtInfoContriSpecified = True

                ' A positive NumEvento_evtr means the data comes from the stored event with that
                ' key. Zero or a negative number uses the passed object as it is.
                If evento.NumEvento_evtr > 0 Then
                    Dim eventoReinfOrigem As EventoREINF = New EventoREINF
                    eventoReinfOrigem.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinf = eventoReinfOrigem.GetInfoData
                    ' The caller's IdRegistro_evtr replaces the stored one, because the Evento and
                    ' softHouse query bindings are given this id.
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    EventoReinf = evento
                End If

                PreencherDicionarioTags()

                ' Starts the load at the root "Evento" tag. The dictionary fills evtInfoContri
                ' from the tags registered just above.
                Dicionario.CarregarDadosEvento("Evento", myEvtInfoEmpregador.evtInfoContri)

                Return myEvtInfoEmpregador
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Registers the root "Evento" tag and then walks down the tree: ideEvento through
        ''' TiposUtil, ideContri through TiposUtil, and infoContri through TagInfoContribuinte.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String = ""
                With Dicionario
                    Tag = "Evento"
                    CodigoTag = "ReinfEvtInfoContri"
                    ' First pass only: declares the three complex children of evtInfoContri plus
                    ' the id attribute. Later calls skip straight to rebinding the query.
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContri.ideEvento), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContri.ideContri), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContri.infoContri), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, "id", "id")
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    ' Runs on every call outside the guard, so the root query gets the current
                    ' record's IdRegistro_evtr.
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.PreencherTagContribuinte), EventoReinf.IdRegistro_evtr)
                    ' Identification tags are filled from the whole record, while the contributor
                    ' tag uses only EmpresaEscr_evtr.
                    TiposUtil.PreencheTagTIdeCadastro(EventoReinf, Dicionario)
                    TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Dicionario)
                    TagInfoContribuinte()
                End With
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' infoContri is a choice element. The record's action decides which concrete type fills
        ''' Item and under which element name.
        ''' </summary>
        Private Sub TagInfoContribuinte()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "infoContri"
                    CodigoTag = "ReinfEvtInfoContriInfoContri"
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        ' For example, Alteracao sets Item to the Alteracao class under element
                        ' "alteracao" and then registers that branch through TagAlteracao. Any
                        ' other action value adds no Item mapping. The branch helpers are called
                        ' only inside this first-pass block.
                        Select Case EventoReinf.AcaoEvento_evtr
                            Case EnAcaoEvento.Inclusao
                                .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContri.Item), String.Empty, EnumDicionario.EnTipoColuna.Choice, False, GetType(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusao), "inclusao")
                                TagInclusao()
                            Case EnAcaoEvento.Alteracao
                                .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContri.Item), String.Empty, EnumDicionario.EnTipoColuna.Choice, False, GetType(Classes.Contribuinte.ReinfEvtInfoContriInfoContriAlteracao), "alteracao")
                                TagAlteracao()
                            Case EnAcaoEvento.Exclusao
                                .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContri.Item), String.Empty, EnumDicionario.EnTipoColuna.Choice, False, GetType(Classes.Contribuinte.ReinfEvtInfoContriInfoContriExclusao), "exclusao")
                                TagExclusao()
                        End Select
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    ' The infoContri query is bound to the company code, Empresa_evtr.
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInformacoesCadastroContribuinte), EventoReinf.Empresa_evtr)
                End With
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' The inclusion branch carries the validity period and registration data. Both child tags
        ''' are registered after this tag's own query binding.
        ''' </summary>
        Private Sub TagInclusao()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "inclusao"
                    CodigoTag = "ReinfEvtInfoContriInfoContriInclusao"
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusao.idePeriodo), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusao.infoCadastro), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInformacoesCadastroContribuinte), EventoReinf.Empresa_evtr)
                End With
                ' idePeriodo must come before infoCadastro only in call order. Each helper is
                ' independent and guards itself with TagConcluida.
                TagTIdePeriodo()
                TagTInfoCadastro()
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Same as inclusion plus novaValidade, whose period-of-validity tag is set up by TiposUtil
        ''' against the same query method.
        ''' </summary>
        Private Sub TagAlteracao()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "alteracao"
                    CodigoTag = "ReinfEvtInfoContriInfoContriAlteracao"
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriAlteracao.idePeriodo), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriAlteracao.infoCadastro), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriAlteracao.novaValidade), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInformacoesCadastroContribuinte), EventoReinf.Empresa_evtr)
                End With
                TagTIdePeriodo()
                TagTInfoCadastro()
                ' Binds novaValidade to ConsultarInformacoesCadastroContribuinte. Here only the
                ' method name is passed, not the company code.
                TiposUtil.PreencheTagTPeriodoValidade(gerConsulta, NameOf(GerConsultasEventos.ConsultarInformacoesCadastroContribuinte))
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Exclusion carries only the period being removed, so no infoCadastro helper is called.
        ''' </summary>
        Private Sub TagExclusao()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "exclusao"
                    CodigoTag = "ReinfEvtInfoContriInfoContriExclusao"
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriExclusao.idePeriodo), String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    ' Unlike the other branches, this binding passes Nothing instead of the
                    ' company code.
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInformacoesCadastroContribuinte), Nothing)
                End With
                TagTIdePeriodo()
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Shared period tag, registered once under code TIdePeriodo for whichever branch reaches
        ''' it first.
        ''' </summary>
        Private Sub TagTIdePeriodo()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "idePeriodo"
                    CodigoTag = "TIdePeriodo"
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        ' The source name differs from the property: iniValid reads
                        ' "iniValidadeREINF". fimValid uses its own name.
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Tipos.TIdePeriodo.iniValid), "iniValidadeREINF", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Tipos.TIdePeriodo.fimValid), "fimValid", , False)
                        ' Both dates are formatted by ReinfUtil.FormataDataPadraoREINF, found by
                        ' type and method name at run time. A rename of that method is not caught
                        ' by the compiler.
                        .AdicionaFormatoItemTag(Tag, CodigoTag, NameOf(Classes.Tipos.TIdePeriodo.iniValid), Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                        .AdicionaFormatoItemTag(Tag, CodigoTag, NameOf(Classes.Tipos.TIdePeriodo.fimValid), Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    ' Query arguments are the company code plus the IndDesoneracaoFolhaCPRB data
                    ' flag, the same pair used by infoCadastro and infoEFR.
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInfoContribuinte), EventoReinf.Empresa_evtr, DadosEvento.IndDesoneracaoFolhaCPRB)
                End With
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Registers infoCadastro under a code that depends on the action. Only inclusion and
        ''' alteration reach here; any other action would leave the code empty.
        ''' </summary>
        Private Sub TagTInfoCadastro()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    CodigoTag = ""
                    Tag = "infoCadastro"
                    Select Case EventoReinf.AcaoEvento_evtr
                        Case EnAcaoEvento.Inclusao
                            CodigoTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastro"
                        Case EnAcaoEvento.Alteracao
                            CodigoTag = "ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro"
                    End Select
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        ' NameOf gives only the simple member name, so the Inclusao class's names
                        ' also serve the Alteracao code. This depends on both classes using
                        ' identical member names.
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.classTrib), "classTrib", , False)
                        ' The three indicator fields are declared UInt32, while classTrib keeps
                        ' the default column type.
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.indEscrituracao), "indEscrituracao", EnumDicionario.EnTipoColuna.UInt32, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.indDesoneracao), "indDesoneracaoFolha", EnumDicionario.EnTipoColuna.UInt32, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.indAcordoIsenMulta), "indAcordoIsenMultaReinf", EnumDicionario.EnTipoColuna.UInt32, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.indSitPJ), "indSitPJ", EnumDicionario.EnTipoColuna.UInt32, False)
                        ' contato and infoEFR are single complex children, while softHouse is a
                        ' list, so it can hold several software house entries.
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.contato), "", EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.softHouse), "", EnumDicionario.EnTipoColuna.Lista, False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastro.infoEFR), "", EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInfoContribuinte), EventoReinf.Empresa_evtr, DadosEvento.IndDesoneracaoFolhaCPRB)
                    ' Child tags are registered after infoCadastro's own binding. Each reuses the
                    ' action switch to pick its code.
                    TagTInfoContribuinteContato()
                    TagTInfoContribuinteSoftHouse()
                    TagTInfoContribuinteInfoEFR()
                End With
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Contact details for the contributor, bound to ConsultarInfoContatos with the company
        ''' code.
        ''' </summary>
        Private Sub TagTInfoContribuinteContato()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "contato"
                    CodigoTag = ""
                    Select Case EventoReinf.AcaoEvento_evtr
                        Case EnAcaoEvento.Inclusao
                            CodigoTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato"
                        Case EnAcaoEvento.Alteracao
                            CodigoTag = "ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroContato"
                    End Select
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        ' Every contact property is read from a source field of the same name with
                        ' the default column type.
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato.nmCtt), "nmCtt", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato.cpfCtt), "cpfCtt", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato.foneFixo), "foneFixo", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato.foneCel), "foneCel", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato.email), "email", , False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInfoContatos), EventoReinf.Empresa_evtr)
                End With
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Identifies the federal entity (ideEFR, cnpjEFR). It uses the same query and arguments as
        ''' infoCadastro and TIdePeriodo.
        ''' </summary>
        Private Sub TagTInfoContribuinteInfoEFR()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "infoEFR"
                    CodigoTag = ""
                    Select Case EventoReinf.AcaoEvento_evtr
                        Case EnAcaoEvento.Inclusao
                            CodigoTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR"
                        Case EnAcaoEvento.Alteracao
                            CodigoTag = "ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroInfoEFR"
                    End Select
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR.ideEFR), "ideEFR", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR.cnpjEFR), "cnpjEFR", , False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarInfoContribuinte), EventoReinf.Empresa_evtr, DadosEvento.IndDesoneracaoFolhaCPRB)
                End With
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Software house entries for the list declared in infoCadastro, keyed by action like the
        ''' other infoCadastro children.
        ''' </summary>
        Private Sub TagTInfoContribuinteSoftHouse()
            Try
                Dim Tag As String = ""
                Dim CodigoTag As String
                With Dicionario
                    Tag = "softHouse"
                    CodigoTag = ""
                    Select Case EventoReinf.AcaoEvento_evtr
                        Case EnAcaoEvento.Inclusao
                            CodigoTag = "ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse"
                        Case EnAcaoEvento.Alteracao
                            CodigoTag = "ReinfEvtInfoContriInfoContriAlteracaoInfoCadastroSoftHouse"
                    End Select
                    If Not .TagConcluida(Tag, CodigoTag) Then
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse.cnpjSoftHouse), "cnpjSoftHouse", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse.nmRazao), "nmRazao", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse.nmCont), "nmCont", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse.telefone), "telefone", , False)
                        .AdicionaDicionario(Tag, CodigoTag, NameOf(Classes.Contribuinte.ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse.email), "email", , False)
                        .TagConcluida(Tag, CodigoTag) = True
                    End If
                    ' The only binding in this group that takes both the company code and the
                    ' registry id, so the IdRegistro_evtr kept in RetornarEventoPreenchido reaches
                    ' this query.
                    .DefineMetodoConsulta(Tag, CodigoTag, gerConsulta, NameOf(GerConsultasEventos.ConsultarSoftwareHouse), EventoReinf.Empresa_evtr, EventoReinf.IdRegistro_evtr)
                End With
            Catch
                Throw
            End Try
        End Sub

    End Class

End Namespace
