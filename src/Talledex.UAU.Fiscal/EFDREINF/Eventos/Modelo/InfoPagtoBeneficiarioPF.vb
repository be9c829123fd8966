' Builds the R-4010 EFD-Reinf event for payments to individual beneficiaries by describing its XML
' tree to the tag dictionary and binding each group of tags to a query that supplies its rows.
' RetornarEventoPreenchido first settles which event record to use, then calls
' PreencherDicionarioTags, which walks the tree from the root down through ideEvento, ideContri
' and ideEstab to the innermost payment, deduction, lawsuit and health-plan groups, and finally
' asks the dictionary to load everything into a new Reinf object. Each builder registers its items
' only once, behind a TagConcluida flag, but rebinds its query on every call, so the arguments
' taken from the current event stay current. The Consultar functions at the end are the query
' targets named by string: four of them read DadosEvento's note table, and the rest return one row
' of NULLs.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace EFDREINF.Eventos.Modelo
    ''' <summary>
    ''' Supplies the event's identity to the EventoEFDReinf base (R4010 type, namespaces, schemas,
    ''' group and registration-key handling), and its builders describe the evtRetPF tree from the
    ''' root group down to the leaves. Builders are private Subs named after their path in the tree,
    ''' so a group's parents can be read from the method name.
    ''' </summary>
    Public Class InfoPagtoBeneficiarioPF : Inherits EventoEFDReinf

        ''' <summary>
        ''' Event record that the dictionary bindings read their arguments from: IdRegistro_evtr,
        ''' EmpresaEscr_evtr and the environment, emission, period, send-type and receipt fields.
        ''' RetornarEventoPreenchido replaces it before any builder runs, so the fresh instance
        ''' created here is only what the class starts with.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' Every private builder registers into this field, and the two public builders receive it
        ''' by reference. The TagConcluida flags belong to this dictionary, so once a group's items
        ''' are recorded there, later builds of the same group through the same dictionary skip
        ''' registration and only redo the query binding.
        ''' </summary>
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance
        Private gerConsulta As New GerConsultasEventos

        ''' <summary>
        ''' Two namespaces in a fixed order: the R-4010 event schema first, then the XML
        ''' digital-signature namespace. SchemaEvento lists its schemas in the same order, event
        ''' first and signature second.
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        ''' <summary>
        ''' Schema texts come from the ArquivosSchema_2_1_2 resources, so they pair with the
        ''' v2_01_02 namespace returned above. Changing one without the other leaves the namespace
        ''' and the schema for a different layout.
        ''' </summary>
        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_4010_evt4010PagtoBeneficiarioPF_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a new ResultadoExecucao without looking at acao. The Catch only rethrows with a
        ''' bare Throw, which keeps the original stack trace; every method in this class follows
        ''' that pattern.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Return New ResultadoExecucao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The function name doubles as the result variable and is built up piece by piece. For an
        ''' event whose description is D, the text is a line break, then "Evento   : D" and a line
        ''' break, then one more line break, giving an empty line before and after the header.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Try
                RetornaCabecalhoMsgErro = ""
                RetornaCabecalhoMsgErro &= vbCrLf
                RetornaCabecalhoMsgErro &= "Evento   : " & Utils.ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbCrLf
                RetornaCabecalhoMsgErro &= vbCrLf
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returning False tells the base class that this event is not a one-of-a-kind record for
        ''' the taxpayer, so more than one instance can exist.
        ''' </summary>
        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Reports the event under the Tabela group of EnGrupoEvento rather than deriving the group
        ''' from the data.
        ''' </summary>
        Public Overrides ReadOnly Property Grupo() As Enumeradores.EnGrupoEvento
            Get
                Return Enumeradores.EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaChaveRegistro below. The registration key is the company code and
        ''' nothing else, so the DadosBaseEvento rebuilt from a key carries only CodigoEmpresa, with
        ''' every other field left at its default.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Return New Base.DadosBaseEvento With {.CodigoEmpresa = chaveRegistro}
        End Function

        ''' <summary>
        ''' Ties this class to ReinfUtil.Eventos.R4010. Its CodigoEvento is what
        ''' RetornaCabecalhoMsgErro looks up to describe the event.
        ''' </summary>
        Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R4010
            End Get
        End Property

        ''' <summary>
        ''' The key is just the company code. As a result, two records of the same company get the
        ''' same key, whatever their other data.
        ''' </summary>
        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        ''' <summary>
        ''' The send type is fixed to Original whatever dados holds. Any retification indicator in
        ''' the XML comes from the ideEvento query instead.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return Enumeradores.EnTipoEnvio.Original
        End Function

        ''' <summary>
        ''' Returns a new Classes.PagtoBeneficiarioPF.Reinf whose evtRetPF part is filled by the
        ''' dictionary. It does this in a fixed order: it settles EventoReinf, then registers and
        ''' binds every tag, then loads. Loading before the bindings exist would leave the groups
        ''' without their queries.
        ''' </summary>
        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim _Evento = New Classes.PagtoBeneficiarioPF.Reinf

                ' A positive NumEvento_evtr means the event is already stored, so its data is read
                ' back from the EventoREINF repository by primary key. Zero or a negative number
                ' means the caller's object is used as given.
                If evento.NumEvento_evtr > 0 Then

                    Dim repEvento As New EventoREINF
                    repEvento.LoadByPrimaryKey(evento.NumEvento_evtr)

                    ' The stored record is taken from the repository, but the caller's
                    ' IdRegistro_evtr is written over it. As a result, the root binding in
                    ' PreencherDicionarioTags uses the registration id passed in, not the one
                    ' saved with the event.
                    EventoReinf = repEvento.GetInfoData
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    EventoReinf = evento
                End If

                ' Must run after EventoReinf is assigned, because the bindings capture its values
                ' (registration id, company, period and so on) at the moment they are made.
                Me.PreencherDicionarioTags()

                ' The "Evento" tag is the root registered by PreencherDicionarioTags. Loading it
                ' into evtRetPF fills the object tree under that root, following the child groups
                ' the builders registered.
                Dicionario.CarregarDadosEvento("Evento", _Evento.evtRetPF)

                Return _Evento
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Registers the root "Evento" group for the ReinfEvtRetPF object, binds its query, and
        ''' then calls the three top-level builders. Those builders in turn call their own children,
        ''' so one call here describes and binds the whole tree.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Dim gerConsultas As New GerConsultasEventos

            Try

                With Dicionario
                    tag = "Evento"
                    objeto = "ReinfEvtRetPF"

                    ' This one-argument check keys the flag by tag name alone. A second call
                    ' therefore finds "Evento" complete and goes straight to the binding.
                    If Not .TagConcluida(tag) Then
                        ' Entries of type TipoComplexo name a child group rather than a value;
                        ' each child is registered by the calls after the query binding.
                        .AdicionaDicionario(tag, objeto, "ideEvento", "ideEvento", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        .AdicionaDicionario(tag, objeto, "ideContri", "ideContri", EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(tag, objeto, "ideEstab", "ideEstab", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        ' The event id is the only plain-text item at the root. Every other root
                        ' entry is a child group filled by its own builder.
                        .AdicionaDicionario(tag, objeto, "id", "id", EnumDicionario.EnTipoColuna.Texto, False)

                        ' The flag is set only after all root items are added. If an
                        ' AdicionaDicionario call throws, the flag stays unset and the next build
                        ' registers the items again.
                        .TagConcluida(tag) = True
                    End If

                    ' Bound outside the guard so that each build passes the current event's
                    ' IdRegistro_evtr to GerConsultasEventos.PreencherTagContribuinte. The method
                    ' is named by a string, so the compiler cannot check the name or its
                    ' parameters.
                    .DefineMetodoConsulta(tag, objeto, gerConsultas, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)

                    ' Children are built in the same order as the three complex entries above:
                    ' ideEvento, ideContri, ideEstab. The first two are public and take the
                    ' dictionary by reference. The third uses the field.
                    Me.PreencheTagEvtRetPFIdeEvento(EventoReinf, Dicionario)
                    Me.PreencheTagEvtRetPFIdeContri(EventoReinf.EmpresaEscr_evtr, Dicionario)
                    Me.TagInfEvtRetPFIdeEstab()
                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Public builder for ideEvento. Unlike the private builders, its completion check and flag
        ''' pass the object name as well as the tag. Its query arguments all come from the evento
        ''' parameter rather than from the field.
        ''' </summary>
        Sub PreencheTagEvtRetPFIdeEvento(evento As EventoREINFInfo, ByRef dicionario As DicionarioEFDReinf)
            Try
                Dim tag As String = "ideEvento"
                Dim objeto As String = "ReinfEvtRetPFIdeEvento"
                Dim gerConsultas As New GerConsultasEventos
                With dicionario
                    ' Registers the retification indicator, receipt number, assessment period,
                    ' environment, emission process and process version. The types given (Inteiro
                    ' or Texto) decide how each value is written.
                    If Not .TagConcluida(tag, objeto) Then
                        .AdicionaDicionario(tag, objeto, "indRetif", "indRetif", EnumDicionario.EnTipoColuna.Inteiro, False)

                        .AdicionaDicionario(tag, objeto, "nrRecibo", "nrRecibo", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "perApur", "perApur", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "tpAmb", "tpAmb", EnumDicionario.EnTipoColuna.Inteiro, False)

                        .AdicionaDicionario(tag, objeto, "procEmi", "procEmi", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "verProc", "verProc", EnumDicionario.EnTipoColuna.Texto, False)

                        ' perApur goes through ReinfUtil.FormataDataPadraoREINF, so the period is
                        ' written in the REINF date format rather than as the raw value the query
                        ' returns.
                        .AdicionaFormatoItemTag(tag, objeto, "perApur", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                        .TagConcluida(tag, objeto) = True
                    End If

                    ' Six event fields are passed through to
                    ' GerConsultasEventos.ConsultarInfoEventoRecibo, in this order: environment
                    ' type, emission process, process version, start date, send type and delivery
                    ' receipt. They must stay in the order of that method's parameters.
                    .DefineMetodoConsulta(tag, objeto, gerConsultas, _
                                          "ConsultarInfoEventoRecibo", _
                                          evento.TipoAmbiente_evtr, _
                                          evento.ProcEmissao_evtr, _
                                          evento.VerProcEmissao_evtr, _
                                          evento.DataInicio_evtr, _
                                          evento.TipoEnvio_evtr, _
                                          evento.ReciboEntrega_evtr)

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Public builder for ideContri. The company code, EmpresaEscr_evtr from the event, drives
        ''' the taxpayer registration query. It then builds the infoComplContri child.
        ''' </summary>
        Sub PreencheTagEvtRetPFIdeContri(codigoEmpresa As Integer, ByRef dicionario As DicionarioEFDReinf)
            Try
                Dim tag As String = "ideContri"
                Dim objeto As String = "ReinfEvtRetPFIdeContri"
                Dim gerConsultas As New GerConsultasEventos

                With dicionario
                    If Not .TagConcluida(tag, objeto) Then
                        ' Here the tag names differ from the source columns: tpInsc is read from
                        ' TipoInsc_emp and nrInsc from CGC_emp, as returned by
                        ' ConsultarInformacoesCadastroContribuinte. Renaming those columns in the
                        ' query would break the mapping.
                        .AdicionaDicionario(tag, objeto, "tpInsc", "TipoInsc_emp", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInsc", "CGC_emp", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "infoComplContri", "infoComplContri", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        ' nrInsc is passed through ReinfUtil.RetornarBaseCNPJ before it is
                        ' written, so the raw CGC_emp value is not written as is.
                        .AdicionaFormatoItemTag(tag, objeto, "nrInsc", Nothing, GetType(ReinfUtil), "RetornarBaseCNPJ")
                        .TagConcluida(tag, objeto) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, gerConsultas, "ConsultarInformacoesCadastroContribuinte", codigoEmpresa)

                    ' infoComplContri is registered after the parent's binding, the same
                    ' parent-then-child order that every builder below follows.
                    Me.TagInfEvtRetPFIdeContriInfoComplContri()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The complementary taxpayer group holds only natJur. Its binding targets Me, so the value
        ''' comes from ConsultarNatJur in this class, not from GerConsultasEventos.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeContriInfoComplContri()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty
            Try
                tag = "infoComplContri"
                objeto = "ReinfEvtRetPFIdeContriInfoComplContri"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "natJur", "natJur", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarNatJur")
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds ideEstab. Its query returns one row per establishment number, and its ideBenef
        ''' child is registered right after the binding.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstab()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideEstab"
                objeto = "ReinfEvtRetPFIdeEstab"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpInscEstab", "tpInscEstab", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInscEstab", "nrInscEstab", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "ideBenef", "ideBenef", EnumDicionario.EnTipoColuna.TipoComplexo, False)


                        .TagConcluida(tag) = True
                    End If

                    ' No extra arguments are bound. ConsultarIdeEstab takes its filter from
                    ' DadosEvento, which therefore has to be set before the dictionary runs the
                    ' query.
                    .DefineMetodoConsulta(tag, objeto, Me,
                                          "ConsultarIdeEstab")

                    Call TagInfEvtRetPFIdeEstabIdeBenef()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds ideBenef. It registers the beneficiary's CPF, name and ideEvtAdic as text, plus
        ''' three Objeto entries for dependants, payments and health plans. Each of those three
        ''' entries is backed by a builder called at the end of this method.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenef()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideBenef"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenef"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "cpfBenef", "cpfBenef", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "nmBenef", "nmBenef", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "ideEvtAdic", "ideEvtAdic", EnumDicionario.EnTipoColuna.Texto, False)

                        ' These Objeto entries carry an empty source column. Their content comes
                        ' from the child groups registered by the three Call statements below, not
                        ' from a column of ConsultarBenef.
                        .AdicionaDicionario(tag, objeto, "ideDep", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)
                        .AdicionaDicionario(tag, objeto, "idePgto", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)
                        .AdicionaDicionario(tag, objeto, "ideOpSaude", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarBenef")

                    ' Children are built in the order their entries were added: ideDep, idePgto,
                    ' ideOpSaude.
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdeDep()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgto()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaude()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the dependants group: cpfDep, relDep (integer) and descrDep. ConsultarDependentes
        ''' returns a single row of NULLs for these columns.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdeDep()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideDep"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdeDep"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "cpfDep", "cpfDep", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "relDep", "relDep", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "descrDep", "descrDep", EnumDicionario.EnTipoColuna.Texto, False)


                        .TagConcluida(tag) = True
                    End If

                    ' Binds ConsultarDependentes on this class with no arguments.
                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarDependentes")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the idePgto group, keyed by nature of income. ConsultarNatureza returns one row
        ''' per distinct NatRend for the establishment and beneficiary, and the infoPgto child is
        ''' bound to the natRend of its parent row.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgto()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "idePgto"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgto"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "natRend", "natRend", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "observ", "observ", EnumDicionario.EnTipoColuna.Texto, False)

                        ' infoPgto has no source column. Its rows come from ConsultarPagamentoNat
                        ' through the infoPgto builder.
                        .AdicionaDicionario(tag, objeto, "infoPgto", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)


                        .TagConcluida(tag) = True
                    End If

                    ' Queried as ConsultarNatureza, whose column is spelled NatRend while the
                    ' registered item is natRend.
                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarNatureza")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoPgto, the payment detail under each nature of income. It registers dates,
        ''' amounts, the SCP fields, three Objeto children and three complex children, then calls
        ''' six child builders.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoPgto"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        ' dtFG and dtEscrCont are the only items here typed Data.
                        ' ConsultarPagamentoNat returns dtFG as a CONVERT style 102 string, and
                        ' dtEscrCont as NULL.
                        .AdicionaDicionario(tag, objeto, "dtFG", "dtFG", EnumDicionario.EnTipoColuna.Data, False)
                        .AdicionaDicionario(tag, objeto, "compFP", "compFP", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "indDecTerc", "indDecTerc", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrRendBruto", "vlrRendBruto", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrRendTrib", "vlrRendTrib", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "vlrIR", "vlrIR", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "indRRA", "indRRA", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "indFciScp", "indFciScp", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInscFciScp", "nrInscFciScp", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "percSCP", "percSCP", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "indJud", "indJud", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "paisResidExt", "paisResidExt", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "dtEscrCont", "dtEscrCont", EnumDicionario.EnTipoColuna.Data, False)
                        .AdicionaDicionario(tag, objeto, "observ", "observ", EnumDicionario.EnTipoColuna.Texto, False)

                        ' The detDed, rendIsento and infoProcRet entries carry no column and are
                        ' filled by their own builders. The three TipoComplexo entries after them
                        ' name child groups in the same way.
                        .AdicionaDicionario(tag, objeto, "detDed", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)
                        .AdicionaDicionario(tag, objeto, "rendIsento", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)
                        .AdicionaDicionario(tag, objeto, "infoProcRet", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .AdicionaDicionario(tag, objeto, "infoRRA", "infoRRA", EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(tag, objeto, "infoProcJud", "infoProcJud", EnumDicionario.EnTipoColuna.TipoComplexo, False)
                        .AdicionaDicionario(tag, objeto, "infoPgtoExt", "infoPgtoExt", EnumDicionario.EnTipoColuna.TipoComplexo, False)


                        .TagConcluida(tag) = True
                    End If

                    ' These four formatters sit outside the TagConcluida guard, so they are added
                    ' on every build, while the formatters in ideEvento and ideContri are added
                    ' once. The three amounts use FormatarValorPadraoREINF and percSCP uses
                    ' FormatarPorcPadraoREINF.
                    .AdicionaFormatoItemTag(tag, objeto, "vlrRendBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, objeto, "vlrRendTrib", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, objeto, "vlrIR", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, objeto, "percSCP", Nothing, GetType(ReinfUtil), "FormatarPorcPadraoREINF")

                    ' The three trailing strings name the parent tag idePgto, its object and its
                    ' natRend item. ConsultarPagamentoNat takes one parameter, natureza, which
                    ' filters NatRend, so each payment list is tied to the nature of income of its
                    ' enclosing idePgto entry.
                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarPagamentoNat", "idePgto", "ReinfEvtRetPFIdeEstabIdeBenefIdePgto", "natRend")

                    ' The six children are built in the order their entries were added above:
                    ' detDed, rendIsento, infoProcRet, infoRRA, infoProcJud, infoPgtoExt.
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt()


                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the deductions group. The deduction type is an integer, the amounts are text, and
        ''' benefPen is a child group. ConsultarDeducao supplies one row of NULLs.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "detDed"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "indTpDeducao", "indTpDeducao", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "vlrDeducao", "vlrDeducao", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "infoEntid", "infoEntid", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "nrInscPrevComp", "nrInscPrevComp", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrPatrocFunp", "vlrPatrocFunp", EnumDicionario.EnTipoColuna.Texto, False)
                        ' benefPen is declared as a complex child and built right after this
                        ' group's binding.
                        .AdicionaDicionario(tag, objeto, "benefPen", "benefPen", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarDeducao")
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds benefPen under detDed. Its check and flag use the tag name alone, while the other
        ''' benefPen group, under dedSusp, keys its check by tag and object together.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "benefPen"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "cpfDep", "cpfDep", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrDepen", "vlrDepen", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag) = True
                    End If

                    ' Bound to ConsultarDeducaoBenfPensaoAlim, which returns cpfDep and vlrDepen,
                    ' the two items registered above.
                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarDeducaoBenfPensaoAlim")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the exempt-income group: the exemption type as an integer, the value and
        ''' description as text, and dtLaudo as a Data item. ConsultarRendIsentos returns one row of
        ''' NULLs.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "rendIsento"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpIsencao", "tpIsencao", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "vlrIsento", "vlrIsento", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "descRendimento", "descRendimento", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "dtLaudo", "dtLaudo", EnumDicionario.EnTipoColuna.Data, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarRendIsentos")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoProcRet: the process type and number, the suspension code and five value
        ''' items, plus the dedSusp child. ConsultarProcRet returns NULL for all eight columns.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoProcRet"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpProcRet", "tpProcRet", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrProcRet", "nrProcRet", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "codSusp", "codSusp", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrNRetido", "vlrNRetido", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrDepJud", "vlrDepJud", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrCmpAnoCal", "vlrCmpAnoCal", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrCmpAnoAnt", "vlrCmpAnoAnt", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrRendSusp", "vlrRendSusp", EnumDicionario.EnTipoColuna.Texto, False)
                        ' dedSusp has no source column and is filled by the dedSusp builder called
                        ' after the binding.
                        .AdicionaDicionario(tag, objeto, "dedSusp", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarProcRet")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSusp()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds dedSusp: the deduction type, the suspended deduction value, and a benefPen Objeto
        ''' entry backed by the builder called at the end.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSusp()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "dedSusp"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSusp"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "indTpDeducao", "indTpDeducao", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "vlrDedSusp", "vlrDedSusp", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "benefPen", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarProcRetDepSusp")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSuspBenefPen()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the benefPen group under dedSusp. The tag name "benefPen" is also used under
        ''' detDed, so this group differs from that one in its object name and in vlrDepenSusp.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSuspBenefPen()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "benefPen"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSuspBenefPen"

                With Me.Dicionario
                    ' The check and the flag both name the object as well as the tag, so they
                    ' refer to this object's registration rather than to the tag name alone that
                    ' the detDed benefPen builder checks.
                    If Not Dicionario.TagConcluida(tag, objeto) Then
                        .AdicionaDicionario(tag, objeto, "cpfDep", "cpfDep", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrDepenSusp", "vlrDepenSusp", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag, objeto) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarProcRetDepSuspBenfPen")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoRRA: the process type and number, the resource origin indicator, the
        ''' description, the month count, the CNPJ of the origin of funds, and the despProcJud child
        ''' group. ConsultarRRA returns NULL for its six columns.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoRRA"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpProcRRA", "tpProcRRA", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrProcRRA", "nrProcRRA", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "indOrigRec", "indOrigRec", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "descRRA", "descRRA", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "qtdMesesRRA", "qtdMesesRRA", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "cnpjOrigRecurso", "cnpjOrigRecurso", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "despProcJud", "despProcJud", EnumDicionario.EnTipoColuna.TipoComplexo, False)


                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarRRA")
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds despProcJud under infoRRA, with the costs and lawyers' fees values and an ideAdv
        ''' Objeto entry. Its check uses the tag alone, while the despProcJud under infoProcJud
        ''' checks tag and object.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "despProcJud"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "vlrDespCustas", "vlrDespCustas", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrDespAdvogados", "vlrDespAdvogados", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "ideAdv", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarRRADespProcJud")
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds ideAdv under infoRRA's despProcJud: the lawyer's registration type, number and
        ''' value, fed by ConsultarRRADespProcJudAdv. The same three items appear again under
        ''' infoProcJud with a different object name.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideAdv"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpInscAdv", "tpInscAdv", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInscAdv", "nrInscAdv", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrAdv", "vlrAdv", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarRRADespProcJudAdv")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Builds infoProcJud: the process number, the origin indicator, the origin CNPJ, desc, and
        ''' a despProcJud child. desc comes from ConsultarInfoProcJud, where the alias is quoted.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoProcJud"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "nrProc", "nrProc", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "indOrigRec", "indOrigRec", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "cnpjOrigRecurso", "cnpjOrigRecurso", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "desc", "desc", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "despProcJud", "despProcJud", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarInfoProcJud")
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds despProcJud under infoProcJud. The tag name matches the group under infoRRA, so
        ''' this one is told apart by its object name and by its query, ConsultarDespProcJud.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "despProcJud"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud"

                With Me.Dicionario
                    ' The check and the flag are keyed by tag and object. The infoRRA builder for
                    ' the same tag name checks the tag alone.
                    If Not Dicionario.TagConcluida(tag, objeto) Then
                        .AdicionaDicionario(tag, objeto, "vlrDespCustas", "vlrDespCustas", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrDespAdvogados", "vlrDespAdvogados", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "ideAdv", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)


                        .TagConcluida(tag, objeto) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarDespProcJud")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds ideAdv under infoProcJud's despProcJud, with check and flag keyed by tag and
        ''' object. It is bound to ConsultarDespProcJudAdv rather than the RRA variant.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideAdv"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag, objeto) Then
                        .AdicionaDicionario(tag, objeto, "tpInscAdv", "tpInscAdv", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInscAdv", "nrInscAdv", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrAdv", "vlrAdv", EnumDicionario.EnTipoColuna.Texto, False)


                        .TagConcluida(tag, objeto) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarDespProcJudAdv")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoPgtoExt: the NIF indicator, the foreign tax id and the form of taxation, plus
        ''' the endExt address child. ConsultarInfoPagExt returns NULL for the three columns.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoPgtoExt"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "indNIF", "indNIF", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nifBenef", "nifBenef", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "frmTribut", "frmTribut", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "endExt", "endExt", EnumDicionario.EnTipoColuna.TipoComplexo, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarInfoPagExt")
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the foreign address group with eight text items, from street to telephone. Each
        ''' item has the same name as its ConsultarEnderecoExt column, so a name change has to be
        ''' made in both places.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "endExt"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "dscLograd", "dscLograd", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "nrLograd", "nrLograd", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "complem", "complem", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "bairro", "bairro", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "cidade", "cidade", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "estado", "estado", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "codPostal", "codPostal", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "telef", "telef", EnumDicionario.EnTipoColuna.Texto, False)


                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarEnderecoExt")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds ideOpSaude for health-plan operators. It registers the registration number, the
        ''' ANS registration and the value, plus the infoReemb and infoDependPl Objeto entries, then
        ''' builds those two children in that order.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaude()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "ideOpSaude"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaude"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "nrInsc", "nrInsc", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "regANS", "regANS", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrSaude", "vlrSaude", EnumDicionario.EnTipoColuna.Texto, False)

                        .AdicionaDicionario(tag, objeto, "infoReemb", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)
                        .AdicionaDicionario(tag, objeto, "infoDependPl", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarOpSaude")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb()
                    Call TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoReemb: the registration type and number, the reimbursement value and the
        ''' prior-year reimbursement. It has the same four items as infoReembDep but a different
        ''' object and query.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoReemb"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoReemb"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpInsc", "tpInsc", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInsc", "nrInsc", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrReemb", "vlrReemb", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrReembAnt", "vlrReembAnt", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarOpSaudeInfoReemb")
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoDependPl: the dependant's CPF, the health value, and an infoReembDep Objeto
        ''' entry filled by the builder called after the binding.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoDependPl"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPl"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "cpfDep", "cpfDep", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrSaude", "vlrSaude", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "infoReembDep", String.Empty, EnumDicionario.EnTipoColuna.Objeto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarOpSaudeInfoDependPl")

                    Call TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds infoReembDep, the reimbursements for a dependant in the plan, bound to
        ''' ConsultarOpSaudeInfoReembDep.
        ''' </summary>
        Private Sub TagInfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep()
            Dim tag As String = String.Empty
            Dim objeto As String = String.Empty

            Try
                tag = "infoReembDep"
                objeto = "ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaudeInfoDependPlInfoReembDep"

                With Me.Dicionario
                    If Not Dicionario.TagConcluida(tag) Then
                        .AdicionaDicionario(tag, objeto, "tpInsc", "tpInsc", EnumDicionario.EnTipoColuna.Inteiro, False)
                        .AdicionaDicionario(tag, objeto, "nrInsc", "nrInsc", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrReemb", "vlrReemb", EnumDicionario.EnTipoColuna.Texto, False)
                        .AdicionaDicionario(tag, objeto, "vlrReembAnt", "vlrReembAnt", EnumDicionario.EnTipoColuna.Texto, False)

                        .TagConcluida(tag) = True
                    End If

                    .DefineMetodoConsulta(tag, objeto, Me, "ConsultarOpSaudeInfoReembDep")

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub
#Region "Consultas"

        ''' <summary>
        ''' Every Consultar method creates an Empresas repository only to run raw SQL through
        ''' LoadSqlRecordset as adCmdText, with no parameters object. The dictionary bindings above
        ''' call these methods by name, so their names and signatures must match those strings.
        ''' </summary>
        Public Function ConsultarNatJur() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                ' A SELECT with no FROM returns exactly one row, so infoComplContri always gets
                ' one row whose natJur is NULL.
                SQL.AppendLine("SELECT  NULL AS natJur")
                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the establishment's registration type and number from the note table named by
        ''' DadosEvento.tabelaNotasFiscais, filtered on DadosEvento.nInscEstabelecimento.
        ''' </summary>
        Public Function ConsultarIdeEstab() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT	tpInscEstab, ")
                SQL.AppendLine("        nrInscEstab ")
                ' The table name is put into the SQL as it stands, while the values in the WHERE
                ' clause are quoted string literals.
                SQL.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
                ' Single quotes inside the value are doubled so that it stays one SQL literal. For
                ' example, 12'3 becomes '12''3'.
                SQL.AppendLine($"WHERE nrInscEstab = '{Replace(CStr(DadosEvento.nInscEstabelecimento), "'", "''")}'")
                ' Many notes share the same establishment, so the grouping collapses them into one
                ' row per distinct tpInscEstab and nrInscEstab pair instead of one row per note.
                SQL.AppendLine("GROUP BY tpInscEstab, nrInscEstab")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the beneficiary for the current establishment, with cpfBenef taken from the
        ''' Beneficiario column and ideEvtAdic fixed to NULL.
        ''' </summary>
        Public Function ConsultarBenef() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT Beneficiario AS cpfBenef, ")
                SQL.AppendLine("	   CASE Beneficiario WHEN NULL THEN NomeBeneficiario ELSE NULL END AS nmBenef, ")
                SQL.AppendLine("	   NULL AS ideEvtAdic ")
                SQL.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
                SQL.AppendLine($"WHERE nrInscEstab = '{Replace(CStr(DadosEvento.nInscEstabelecimento), "'", "''")}' ")
                ' The beneficiary filter uses DadosEvento.CnpjPrestadorTomador, escaped in the
                ' same way as the establishment number.
                SQL.AppendLine($"AND Beneficiario = '{Replace(CStr(DadosEvento.CnpjPrestadorTomador), "'", "''")}' ")
                ' Grouping by Beneficiario and NomeBeneficiario gives one row per distinct name
                ' recorded for that beneficiary, not one per note.
                SQL.AppendLine("GROUP BY Beneficiario,NomeBeneficiario ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cpfDep, relDep and descrDep, so ideDep gets a single row.
        ''' </summary>
        Public Function ConsultarDependentes() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS cpfDep, ")
                SQL.AppendLine("		NULL AS relDep, ")
                SQL.AppendLine("		NULL AS descrDep ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Lists the natures of income paid to the beneficiary at the establishment, one row per
        ''' distinct NatRend, with observ always NULL. Each row becomes an idePgto entry, and its
        ''' natRend feeds ConsultarPagamentoNat.
        ''' </summary>
        Public Function ConsultarNatureza() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT NatRend, ")
                SQL.AppendLine("	   NULL AS observ ")
                SQL.AppendLine($"FROM {DadosEvento.tabelaNotasFiscais} ")
                SQL.AppendLine($"WHERE nrInscEstab = '{Replace(CStr(DadosEvento.nInscEstabelecimento), "'", "''")}' ")
                SQL.AppendLine($"AND Beneficiario = '{Replace(CStr(DadosEvento.CnpjPrestadorTomador), "'", "''")}' ")
                SQL.AppendLine("GROUP BY NatRend ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Totals the notes for one nature of income, per payment day and SCP. The inner query
        ''' removes repeated rows, and the outer one sums what is left.
        ''' </summary>
        Public Function ConsultarPagamentoNat(natureza As String) As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT DataPagamento AS dtFG, ")
                SQL.AppendLine("	   NULL AS compFP, ")
                SQL.AppendLine("	   NULL AS indDecTerc, ")
                ' The sums run over the rows the inner query leaves, so a note that appears
                ' several times with identical grouped columns adds its TotalNota, ValBaseIRRF and
                ' ValImpIRRF only once.
                SQL.AppendLine("	   SUM(totalnota) AS vlrRendBruto, ")
                SQL.AppendLine("	   SUM(ValBaseIRRF) AS vlrRendTrib, ")
                SQL.AppendLine("	   SUM(ValImpIRRF) AS vlrIR, ")
                SQL.AppendLine("	   NULL AS indRRA, ")
                ' indFciScp is 2 whenever the note carries an SCP registration and NULL otherwise.
                ' For example, a nrInscSCP value gives 2 with that number in nrInscFciScp, and a
                ' NULL gives NULL in both.
                SQL.AppendLine("	   (CASE WHEN nrInscSCP IS NOT NULL THEN 2 ELSE NULL END) AS indFciScp, ")
                SQL.AppendLine("	   nrInscSCP AS nrInscFciScp, ")
                SQL.AppendLine("	   percSCP, ")
                SQL.AppendLine("	   NULL AS indJud, ")
                SQL.AppendLine("	   NULL AS paisResidExt, ")
                SQL.AppendLine("	   NULL AS dtEscrCont, ")
                SQL.AppendLine("	   NULL AS observ ")
                SQL.AppendLine("FROM (")
                ' CONVERT with style 102 turns the payment date into a yyyy.mm.dd string, which
                ' drops the time of day before the outer grouping.
                SQL.AppendLine("        SELECT CONVERT(VARCHAR, DataPagamento, 102) AS DataPagamento, TotalNota, Num_nfe, NatRend, ValBaseIRRF, ValImpIRRF, nrInscSCP, percSCP, ")
                SQL.AppendLine("			NumDocTransf, BancoDebTransf, ContaDebTransf")
                SQL.AppendLine($"        FROM {DadosEvento.tabelaNotasFiscais} ")
                SQL.AppendLine($"        WHERE nrInscEstab = '{Replace(CStr(DadosEvento.nInscEstabelecimento), "'", "''")}' ")
                SQL.AppendLine($"            AND Beneficiario = '{Replace(CStr(DadosEvento.CnpjPrestadorTomador), "'", "''")}' ")
                SQL.AppendLine($"            AND NatRend = '{Replace(natureza, "'", "''")}' ")
                ' The inner grouping includes Num_nfe and the transfer document, bank and account.
                ' Rows identical in all of these collapse into one, while rows of the same note
                ' that differ in any transfer field stay separate and are all summed.
                SQL.AppendLine("        GROUP BY DataPagamento, TotalNota, Num_nfe, NatRend, ValBaseIRRF, ValImpIRRF, nrInscSCP, percSCP, ")
                SQL.AppendLine("			NumDocTransf, BancoDebTransf, ContaDebTransf")
                SQL.AppendLine(") AS tabTotalNotas ")
                ' One output row per payment day, nature, SCP registration and SCP percentage. For
                ' example, notes of 1000 and 500 with tax of 15 and 7.5, paid at 09:00 and 15:00
                ' on the same day with no SCP, give one row with vlrRendBruto 1500 and vlrIR 22.5.
                SQL.AppendLine("GROUP BY DataPagamento, NatRend, nrInscSCP, percSCP ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL deduction columns. The item vlrDeducao is then formatted like
        ''' the other deduction fields, without any formatter of its own.
        ''' </summary>
        Public Function ConsultarDeducao() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS indTpDeducao, ")
                SQL.AppendLine("		NULL AS vlrDeducao, ")
                SQL.AppendLine("		NULL AS infoEntid, ")
                SQL.AppendLine("		NULL AS nrInscPrevComp, ")
                SQL.AppendLine("		NULL AS vlrPatrocFunp ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cpfDep and vlrDepen for benefPen under detDed.
        ''' </summary>
        Public Function ConsultarDeducaoBenfPensaoAlim() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS cpfDep, ")
                SQL.AppendLine("		NULL AS vlrDepen ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL exemption columns, so dtLaudo, typed Data in the dictionary,
        ''' gets a NULL.
        ''' </summary>
        Public Function ConsultarRendIsentos() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpIsencao, ")
                SQL.AppendLine("		NULL AS vlrIsento, ")
                SQL.AppendLine("		NULL AS descRendimento, ")
                SQL.AppendLine("		NULL AS dtLaudo ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row with a NULL for each of the eight infoProcRet columns, in the order they
        ''' were registered.
        ''' </summary>
        Public Function ConsultarProcRet() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpProcRet, ")
                SQL.AppendLine("		NULL AS nrProcRet, ")
                SQL.AppendLine("		NULL AS codSusp, ")
                SQL.AppendLine("		NULL AS vlrNRetido, ")
                SQL.AppendLine("		NULL AS vlrDepJud, ")
                SQL.AppendLine("		NULL AS vlrCmpAnoCal, ")
                SQL.AppendLine("		NULL AS vlrCmpAnoAnt, ")
                SQL.AppendLine("		NULL AS vlrRendSusp ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL indTpDeducao and vlrDedSusp for dedSusp.
        ''' </summary>
        Public Function ConsultarProcRetDepSusp() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS indTpDeducao, ")
                SQL.AppendLine("		NULL AS vlrDedSusp ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cpfDep and vlrDepenSusp for benefPen under dedSusp.
        ''' </summary>
        Public Function ConsultarProcRetDepSuspBenfPen() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS cpfDep, ")
                SQL.AppendLine("		NULL AS vlrDepenSusp ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row with a NULL for each of the six infoRRA columns.
        ''' </summary>
        Public Function ConsultarRRA() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpProcRRA, ")
                SQL.AppendLine("		NULL AS nrProcRRA, ")
                SQL.AppendLine("		NULL AS indOrigRec, ")
                SQL.AppendLine("		NULL AS descRRA, ")
                SQL.AppendLine("		NULL AS qtdMesesRRA, ")
                SQL.AppendLine("		NULL AS cnpjOrigRecurso ")


                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cost and fee values for despProcJud under infoRRA.
        ''' </summary>
        Public Function ConsultarRRADespProcJud() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS vlrDespCustas, ")
                SQL.AppendLine("		NULL AS vlrDespAdvogados ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL lawyer columns for ideAdv under infoRRA.
        ''' </summary>
        Public Function ConsultarRRADespProcJudAdv() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpInscAdv, ")
                SQL.AppendLine("		NULL AS nrInscAdv, ")
                SQL.AppendLine("		NULL AS vlrAdv ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL columns for infoProcJud.
        ''' </summary>
        Public Function ConsultarInfoProcJud() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS nrProc, ")
                SQL.AppendLine("		NULL AS indOrigRec, ")
                SQL.AppendLine("		NULL AS cnpjOrigRecurso, ")
                ' The alias is quoted because DESC is a reserved word in SQL Server (it orders
                ' results descending), so a bare desc here would not parse.
                SQL.AppendLine("		NULL AS 'desc' ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cost and fee values for despProcJud under infoProcJud. It has
        ''' the same columns as ConsultarRRADespProcJud but is bound to the other group.
        ''' </summary>
        Public Function ConsultarDespProcJud() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS vlrDespCustas, ")
                SQL.AppendLine("		NULL AS vlrDespAdvogados ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL lawyer columns for ideAdv under infoProcJud.
        ''' </summary>
        Public Function ConsultarDespProcJudAdv() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpInscAdv, ")
                SQL.AppendLine("		NULL AS nrInscAdv, ")
                SQL.AppendLine("		NULL AS vlrAdv ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL indNIF, nifBenef and frmTribut for infoPgtoExt.
        ''' </summary>
        Public Function ConsultarInfoPagExt() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS indNIF, ")
                SQL.AppendLine("		NULL AS nifBenef, ")
                SQL.AppendLine("		NULL AS frmTribut ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row with a NULL for each of the eight endExt address columns.
        ''' </summary>
        Public Function ConsultarEnderecoExt() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS dscLograd, ")
                SQL.AppendLine("		NULL AS nrLograd, ")
                SQL.AppendLine("		NULL AS complem, ")
                SQL.AppendLine("		NULL AS bairro, ")
                SQL.AppendLine("		NULL AS cidade, ")
                SQL.AppendLine("		NULL AS estado, ")
                SQL.AppendLine("		NULL AS codPostal, ")
                SQL.AppendLine("		NULL AS telef ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL nrInsc, regANS and vlrSaude for ideOpSaude.
        ''' </summary>
        Public Function ConsultarOpSaude() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS nrInsc, ")
                SQL.AppendLine("		NULL AS regANS, ")
                SQL.AppendLine("		NULL AS vlrSaude ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL reimbursement columns for infoReemb.
        ''' </summary>
        Public Function ConsultarOpSaudeInfoReemb() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpInsc, ")
                SQL.AppendLine("		NULL AS nrInsc, ")
                SQL.AppendLine("		NULL AS vlrReemb, ")
                SQL.AppendLine("		NULL AS vlrReembAnt ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL cpfDep and vlrSaude for infoDependPl.
        ''' </summary>
        Public Function ConsultarOpSaudeInfoDependPl() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS cpfDep, ")
                SQL.AppendLine("		NULL AS vlrSaude ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row of NULL reimbursement columns for infoReembDep. It has the same columns
        ''' as ConsultarOpSaudeInfoReemb but is bound to the dependant's group.
        ''' </summary>
        Public Function ConsultarOpSaudeInfoReembDep() As Recordset
            Try
                Dim Empresas As New Empresas
                Dim SQL As New Text.StringBuilder

                SQL.AppendLine("SELECT  NULL AS tpInsc, ")
                SQL.AppendLine("		NULL AS nrInsc, ")
                SQL.AppendLine("		NULL AS vlrReemb, ")
                SQL.AppendLine("		NULL AS vlrReembAnt ")

                Return Empresas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
