' Builds the R-4020 payment-to-legal-entity-beneficiary event object by filling a tag dictionary
' and then letting that dictionary load the event tree. RetornarEventoPreenchido picks the event
' record, calls PreencherDicionarioTags, and asks the dictionary to load everything under the
' "Evento" tag into a new Reinf root. Each Tag/Preenche method registers its group's items once,
' guarded by TagConcluida, then binds the query that supplies the group's rows and calls its child
' groups, so registration walks the tree from the root down to endExt. The Consultar functions
' build SQL over the note table named in DadosEvento, filtered by establishment and beneficiary,
' and parent rows feed child queries through the natRend item and the composite chave column.
' EventoReinf and Dicionario are instance state shared by all these steps, so EventoReinf must be
' set before the dictionary is filled.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario.DicionarioEFDReinf
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.EnumDicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Namespace EFDREINF.Eventos.Modelo

    ''' <summary>
    ''' Event handler for R4020 built on EventoEFDReinf; the inherited DadosEvento supplies the
    ''' table name, establishment number and beneficiary that every table-reading query here filters
    ''' on.
    ''' </summary>
    Public Class InfoPagtoBeneficiarioPJ
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Event record that the ideEvento, ideContri and root bindings read;
        ''' RetornarEventoPreenchido replaces it before any tag is filled, so its initial empty
        ''' instance only matters if PreencherDicionarioTags is called on its own.
        ''' </summary>
        Private EventoReinf As EventoREINFInfo = New EventoREINFInfo
        ''' <summary>
        ''' Dictionary obtained through GetInstance; the TagConcluida flags live on that object, so
        ''' item registrations run only while a tag is unmarked, whereas query bindings are redone
        ''' on every fill.
        ''' </summary>
        Dim Dicionario As UAU.Fiscal.EFDREINF.Eventos.Dicionario.DicionarioEFDReinf = UAU.Fiscal.EFDREINF.Eventos.Dicionario.DicionarioEFDReinf.GetInstance
        Private gerConsulta As GerConsultasEventos = New GerConsultasEventos

#Region "Sobrescrita funções Superiores"

        ''' <summary>
        ''' Namespaces for the produced XML, event namespace first and XML-signature namespace
        ''' second, the same order as the schema files in SchemaEvento.
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()

            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02",
                                 "http://www.w3.org/2000/09/xmldsig#"}

            End Get

        End Property

        ''' <summary>
        ''' Schema files for validating the event, listed event schema first and signature schema
        ''' second to line up with NameSpaceEvento.
        ''' </summary>
        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_4020_evt4020PagtoBeneficiarioPJ_v2_01_02_B,
                                     ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a new ResultadoExecucao with nothing added, whatever acao is passed; the Catch
        ''' only rethrows.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Dim result As New Talledex.UAU.Comp.ResultadoExecucao
                Return result
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Heading placed before error messages: a blank line, "Evento   : " followed by the
        ''' description that ReinfUtil.Eventos gives for this event's code, then another blank line.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Try
                Dim texto As String = ""
                texto &= vbNewLine
                texto &= "Evento   : " & ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbNewLine
                texto &= vbNewLine

                Return texto
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region


#Region "Propriedades obrigatórias"
        ''' <summary>
        ''' Reports False to the base class for every instance of this event.
        ''' </summary>
        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        Public Overrides ReadOnly Property Grupo() As Enumeradores.EnGrupoEvento
            Get
                Return EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Turns a registry key back into event data; the key is the company code as text, so "12"
        ''' gives CodigoEmpresa 12, and a non-numeric key makes CInt throw.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Return New DadosBaseEvento With {.CodigoEmpresa = CInt(chaveRegistro)}
        End Function

        Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R4020
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaDadosDaChaveRegistro: CodigoEmpresa 12 becomes the key "12", so the
        ''' two round-trip.
        ''' </summary>
        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String
            Return CStr(dados.CodigoEmpresa)
        End Function

        ''' <summary>
        ''' The send type is Original for any data passed in.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return EnTipoEnvio.Original
        End Function
#End Region


        ''' <summary>
        ''' Produces the filled event: chooses the event record, registers and binds every tag, then
        ''' lets the dictionary run the bound queries and copy rows into the generated event
        ''' classes.
        ''' </summary>
        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim EVT As Classes.PagtoBeneficiarioPJ.Reinf = New Classes.PagtoBeneficiarioPJ.Reinf()
                Dim eventoRepo As EventoREINF

                'Carrega o evento retido na base
                If evento.NumEvento_evtr > 0 Then

                    ' A positive NumEvento_evtr means the event is stored, so its saved data
                    ' replace the caller's; IdRegistro_evtr is then copied from the caller so the
                    ' root query still binds to the requested registry.
                    eventoRepo = New EventoREINF
                    eventoRepo.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinf = eventoRepo.GetInfoData()
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr

                Else
                    ' With no stored event number the caller's object is used as it is.
                    EventoReinf = evento

                End If

                ' Must follow the assignment above, because the bindings read EventoReinf's
                ' fields; filling earlier would bind the previous event's values.
                PreencherDicionarioTags()

                With Me.Dicionario
                    ' Loads every group registered under "Evento" into EVT.evtRetPJ, running the
                    ' bound queries from the root down through the child tags.
                    .CarregarDadosEvento("Evento", EVT.evtRetPJ)
                End With

                ' Returns the Reinf root that holds the filled evtRetPJ, not evtRetPJ itself.
                Return EVT
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Registers the root tag and then each child group in document order; nested groups are
        ''' reached only through the calls below, so a new group must be called from its parent's
        ''' method.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Dim tag As String = ""
            Dim tagKey As String = ""
            Dim consultas As New GerConsultasEventos
            Try

                With Me.Dicionario

                    tag = "Evento"
                    tagKey = "ReinfEvtRetPJ"
                    ' Root items are registered only until "Evento" is marked done; the id item
                    ' reads the column named id from the root query.
                    If Not .TagConcluida(tag) Then

                        ' TipoComplexo entries have no source column; they only mark where the
                        ' child groups filled below go inside the event.
                        .AdicionaDicionario(tag, tagKey, "ideEvento", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tag, tagKey, "ideContri", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tag, tagKey, "ideEstab", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tag, tagKey, "id", "id")

                        .TagConcluida(tag) = True
                    End If
                    ' Root rows come from GerConsultasEventos.PreencherTagContribuinte with the
                    ' event's IdRegistro_evtr, bound outside the check so each fill targets the
                    ' current event.
                    .DefineMetodoConsulta(tag, tagKey, consultas, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)


                    ' ideEvento is bound to the event record and ideContri to the company code
                    ' EmpresaEscr_evtr; both receive this instance's dictionary.
                    PreencheTagEvtRetPJIdeEvento(EventoReinf, Me.Dicionario)
                    PreencheTagEvtRetPJIdeContri(EventoReinf.EmpresaEscr_evtr, Me.Dicionario)

                    ' ideEstab and all of its descendants are registered from here, last among the
                    ' root's children.
                    TagInfEvtRetPJIdeEstab()

                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub

#Region "Tag IdeEvento"

        ''' <summary>
        ''' Registers the ideEvento columns. The query is bound outside the TagConcluida check, so
        ''' each call binds the current event's values.
        ''' </summary>
        Public Sub PreencheTagEvtRetPJIdeEvento(ByVal evento As EventoREINFInfo, ByRef dicionarioEvento As DicionarioEFDReinf)
            Dim tag As String
            Dim tagKey As String
            Dim consultas As GerConsultasEventos
            Try
                tag = "ideEvento"
                tagKey = "ReinfEvtRetPJIdeEvento"
                consultas = New GerConsultasEventos

                With dicionarioEvento

                    ' The two-argument TagConcluida tracks this group by tag and key together, as
                    ' ideContri does.
                    If Not .TagConcluida(tag, tagKey) Then

                        ' Each column name equals its tag name, so ConsultarInfoEventoRecibo must
                        ' return columns named exactly like these tags.
                        .AdicionaDicionario(tag, tagKey, "indRetif", "indRetif", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrRecibo", "nrRecibo")
                        .AdicionaDicionario(tag, tagKey, "perApur", "perApur")
                        .AdicionaDicionario(tag, tagKey, "tpAmb", "tpAmb", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "procEmi", "procEmi", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "verProc", "verProc")

                        ' perApur passes through ReinfUtil.FormataDataPadraoREINF before output;
                        ' registered inside the check, so only on the first fill.
                        .AdicionaFormatoItemTag(tag, tagKey, "perApur", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")

                        .TagConcluida(tag, tagKey) = True
                    End If

                    ' Passes the event's TipoAmbiente, ProcEmissao, VerProcEmissao, DataInicio,
                    ' TipoEnvio and ReciboEntrega values in this order, which must match the
                    ' parameter order of ConsultarInfoEventoRecibo.
                    .DefineMetodoConsulta(tag, tagKey, consultas, "ConsultarInfoEventoRecibo", evento.TipoAmbiente_evtr, evento.ProcEmissao_evtr,
                                          evento.VerProcEmissao_evtr, evento.DataInicio_evtr, evento.TipoEnvio_evtr, evento.ReciboEntrega_evtr)

                End With


            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Tag Ide Contribuinte"

        ''' <summary>
        ''' Registers the contributor identification group and binds it to the company given by
        ''' codigoEmpresa; from PreencherDicionarioTags it receives the same dictionary the other
        ''' groups use.
        ''' </summary>
        Public Sub PreencheTagEvtRetPJIdeContri(ByVal codigoEmpresa As Integer, ByRef dicionarioEvento As DicionarioEFDReinf)

            Dim tag As String
            Dim tagKey As String
            Dim consultas As GerConsultasEventos
            Try
                tag = "ideContri"
                tagKey = "ReinfEvtRetPJIdeContri"
                consultas = New GerConsultasEventos

                With dicionarioEvento

                    If Not .TagConcluida(tag, tagKey) Then

                        ' tpInsc and nrInsc are read from the company columns TipoInsc_emp and
                        ' CGC_emp of the contributor query, unlike most groups here where column
                        ' and tag names match.
                        .AdicionaDicionario(tag, tagKey, "tpInsc", "TipoInsc_emp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrInsc", "CGC_emp")
                        .AdicionaDicionario(tag, tagKey, "infoComplContri", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        ' nrInsc passes through ReinfUtil.RetornarBaseCNPJ before output.
                        .AdicionaFormatoItemTag(tag, tagKey, "nrInsc", Nothing, GetType(ReinfUtil), "RetornarBaseCNPJ")

                        .TagConcluida(tag, tagKey) = True
                    End If


                    ' Rebound on every call, so a different codigoEmpresa takes effect even after
                    ' the items are registered.
                    .DefineMetodoConsulta(tag, tagKey, consultas, "ConsultarInformacoesCadastroContribuinte", codigoEmpresa)

                    ' Registers the infoComplContri group for the TipoComplexo slot added above.
                    TagInfEvtRetPJIdeContriInfoComplContri()

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' infoComplContri holds only natJur, supplied by ConsultarNatJur on this instance.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeContriInfoComplContri()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "infoComplContri"
                tagKey = "ReinfEvtRetPJIdeContriInfoComplContri"

                With Me.Dicionario

                    ' Keyed by tag name alone, unlike ideEvento and ideContri, which pass tag and
                    ' key.
                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "natJur", "natJur")

                        .TagConcluida(tag) = True

                    End If

                    ' Passing Me makes the dictionary call ConsultarNatJur on this object; Nothing
                    ' stands in the argument list because the query takes no parameters.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarNatJur", Nothing)

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Establishment group; its rows come from ConsultarIdeEstab and each row carries the
        ''' ideBenef group below.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstab()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "ideEstab"
                tagKey = "ReinfEvtRetPJIdeEstab"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "tpInscEstab", "tpInscEstab", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrInscEstab", "nrInscEstab")
                        ' ideBenef is a TipoComplexo slot, filled by
                        ' TagInfEvtRetPJIdeEstabIdeBenef through its own query.
                        .AdicionaDicionario(tag, tagKey, "ideBenef", "ideBenef", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarIdeEstab reads DadosEvento directly, so no arguments are passed
                    ' here.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarIdeEstab", Nothing)

                    ' Registers the beneficiary group and, through it, every deeper group.
                    TagInfEvtRetPJIdeEstabIdeBenef()

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region

#Region "Tag Info Evt Ret PJ Ide Estab Ide Benef"
        ''' <summary>
        ''' Beneficiary group under the establishment; its idePgto list holds one item per nature of
        ''' income.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenef()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "ideBenef"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenef"

                With Me.Dicionario

                    ' isenImun and ideEvtAdic are read from columns that ConsultarBenef always
                    ' returns as NULL.
                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "cnpjBenef", "cnpjBenef")
                        .AdicionaDicionario(tag, tagKey, "nmBenef", "nmBenef")
                        .AdicionaDicionario(tag, tagKey, "isenImun", "isenImun", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "ideEvtAdic", "ideEvtAdic")
                        ' Lista entries are filled by their own child query rather than by a
                        ' column of this row. idePgto is fed by ConsultarNatureza, bound below.
                        .AdicionaDicionario(tag, tagKey, "idePgto", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(tag) = True

                    End If

                    ' Rows come from ConsultarBenef for the establishment and beneficiary in
                    ' DadosEvento.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarBenef", Nothing)

                    ' Registers idePgto, the Lista entry this group leaves for it.
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgto()

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub
#End Region

#Region "Tag Info Evt Ret PJ Ide Estab Ide Benef Ide Pagamento"

        ''' <summary>
        ''' Payment-identification list; each item is one nature of income with its payments
        ''' beneath.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgto()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "idePgto"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgto"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' natRend is both an output item and the value the infoPgto binding reads
                        ' to query that nature's payments.
                        .AdicionaDicionario(tag, tagKey, "natRend", "natRend")
                        .AdicionaDicionario(tag, tagKey, "observ", "observ")
                        .AdicionaDicionario(tag, tagKey, "infoPgto", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarNatureza returns one row per NatRend, so each distinct nature
                    ' becomes one idePgto item.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarNatureza", Nothing)

                    ' Registers infoPgto, the per-payment list under each nature.
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto()

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Payment detail list; each item is one group from ConsultarPagamentoNat, with retention
        ''' sums and optional sub-groups.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty
            Try

                tag = "infoPgto"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' dtFG arrives from ConsultarPagamentoNat as text converted with style 102
                        ' (yyyy.mm.dd), here declared as a Data column.
                        .AdicionaDicionario(tag, tagKey, "dtFG", "dtFG", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Data)
                        .AdicionaDicionario(tag, tagKey, "vlrBruto", "vlrBruto")
                        .AdicionaDicionario(tag, tagKey, "indFciScp", "indFciScp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrInscFciScp", "nrInscFciScp")
                        .AdicionaDicionario(tag, tagKey, "percSCP", "percSCP")
                        .AdicionaDicionario(tag, tagKey, "indJud", "indJud")
                        .AdicionaDicionario(tag, tagKey, "paisResidExt", "paisResidExt")
                        .AdicionaDicionario(tag, tagKey, "dtEscrCont", "dtEscrCont", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Data)
                        .AdicionaDicionario(tag, tagKey, "observ", "observ")
                        ' retencoes and infoProcRet are lists, infoProcJud and infoPgtoExt complex
                        ' groups; each gets its items and query from its own method called below.
                        .AdicionaDicionario(tag, tagKey, "retencoes", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(tag, tagKey, "infoProcRet", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(tag, tagKey, "infoProcJud", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tag, tagKey, "infoPgtoExt", "infoPgtoExt", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(tag) = True

                    End If

                    ' These formatters sit outside the TagConcluida check, so they are added again
                    ' on every fill, unlike perApur and nrInsc.
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "percSCP", Nothing, GetType(ReinfUtil), "FormatarPorcPadraoREINF")

                    ' The extra arguments name the parent idePgto tag, its key and its natRend
                    ' item; ConsultarPagamentoNat takes one string, so each idePgto row's natRend
                    ' becomes its natureza argument.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarPagamentoNat", "idePgto", "ReinfEvtRetPJIdeEstabIdeBenefIdePgto", "natRend", 0, Nothing)

                    ' Children are registered after infoPgto itself, in the order their slots were
                    ' added above.
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes()
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet()
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud()
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt()

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Retention totals for one infoPgto item, grouped as five base/value pairs.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "retencoes"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' Column names equal tag names, matching the aliases produced in
                        ' ConsultarRetencoes.
                        .AdicionaDicionario(tag, tagKey, "vlrBaseIR", "vlrBaseIR")
                        .AdicionaDicionario(tag, tagKey, "vlrIR", "vlrIR")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseAgreg", "vlrBaseAgreg")
                        .AdicionaDicionario(tag, tagKey, "vlrAgreg", "vlrAgreg")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseCSLL", "vlrBaseCSLL")
                        .AdicionaDicionario(tag, tagKey, "vlrCSLL", "vlrCSLL")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseCofins", "vlrBaseCofins")
                        .AdicionaDicionario(tag, tagKey, "vlrCofins", "vlrCofins")
                        .AdicionaDicionario(tag, tagKey, "vlrBasePP", "vlrBasePP")
                        .AdicionaDicionario(tag, tagKey, "vlrPP", "vlrPP")

                        .TagConcluida(tag) = True

                    End If

                    ' Every amount passes through FormatarValorPadraoREINF; like infoPgto's
                    ' formatters, these are re-added on each fill.
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBaseIR", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrIR", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBaseAgreg", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrAgreg", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBaseCSLL", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrCSLL", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBaseCofins", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrCofins", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrBasePP", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")
                    .AdicionaFormatoItemTag(tag, tagKey, "vlrPP", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                    ' Bound to the parent infoPgto through its chave column, so each infoPgto row
                    ' hands its composite key to ConsultarRetencoes and receives the sums for that
                    ' same payment group.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarRetencoes", "infoPgto", "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgto", "chave", 0, Nothing)

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Retention-process list, supplied by ConsultarProcRet.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "infoProcRet"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' Every column here comes from ConsultarProcRet's single row, where each
                        ' value is NULL.
                        .AdicionaDicionario(tag, tagKey, "tpProcRet", "tpProcRet", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrProcRet", "nrProcRet")
                        .AdicionaDicionario(tag, tagKey, "codSusp", "codSusp")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseSuspIR", "vlrBaseSuspIR")
                        .AdicionaDicionario(tag, tagKey, "vlrNIR", "vlrNIR")
                        .AdicionaDicionario(tag, tagKey, "vlrDepIR", "vlrDepIR")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseSuspCSLL", "vlrBaseSuspCSLL")
                        .AdicionaDicionario(tag, tagKey, "vlrNCSLL", "vlrNCSLL")
                        .AdicionaDicionario(tag, tagKey, "vlrDepCSLL", "vlrDepCSLL")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseSuspCofins", "vlrBaseSuspCofins")
                        .AdicionaDicionario(tag, tagKey, "vlrNCofins", "vlrNCofins")
                        .AdicionaDicionario(tag, tagKey, "vlrDepCofins", "vlrDepCofins")
                        .AdicionaDicionario(tag, tagKey, "vlrBaseSuspPP", "vlrBaseSuspPP")
                        .AdicionaDicionario(tag, tagKey, "vlrNPP", "vlrNPP")
                        .AdicionaDicionario(tag, tagKey, "vlrDepPP", "vlrDepPP")

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarProcRet takes no arguments and reads no table.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarProcRet", Nothing)

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Judicial-process group with the despProcJud sub-group.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "infoProcJud"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' Fed by ConsultarProcJud, whose one row has each of these columns NULL.
                        .AdicionaDicionario(tag, tagKey, "nrProc", "nrProc")
                        .AdicionaDicionario(tag, tagKey, "indOrigRec", "indOrigRec", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "cnpjOrigRecurso", "cnpjOrigRecurso")
                        .AdicionaDicionario(tag, tagKey, "desc", "desc")
                        ' despProcJud is a TipoComplexo slot filled by its own method below.
                        .AdicionaDicionario(tag, tagKey, "despProcJud", "despProcJud", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(tag) = True

                    End If

                    ' Bound on this instance with no arguments.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarProcJud", Nothing)

                    ' Registers the expenses group and, below it, the lawyers list.
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud()

                End With
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Judicial expenses group holding cost and fee amounts plus the ideAdv list.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "despProcJud"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "vlrDespCusta", "vlrDespCusta")
                        .AdicionaDicionario(tag, tagKey, "vlrDespAdvogados", "vlrDespAdvogados")
                        ' ideAdv is a Lista entry filled by its own query rather than by a column
                        ' of this row.
                        .AdicionaDicionario(tag, tagKey, "ideAdv", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista)

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarDespProcJud returns one row of NULLs under vlrDespCusta and
                    ' vlrDespAdvogados.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarDespProcJud", Nothing)

                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv()

                End With
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Lawyer list under despProcJud; the deepest group in the judicial branch.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "ideAdv"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "tpInscAdv", "tpInscAdv", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nrInscAdv", "nrInscAdv")
                        .AdicionaDicionario(tag, tagKey, "vlrAdv", "vlrAdv")

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarDespAdvogado returns one row of NULLs under the three item names.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarDespAdvogado", Nothing)

                End With
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Foreign-payment group with the endExt address sub-group.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "infoPgtoExt"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        ' indNIF is a Byte column; every column here comes back NULL from
                        ' ConsultarPgtoExterior.
                        .AdicionaDicionario(tag, tagKey, "indNIF", "indNIF", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte)
                        .AdicionaDicionario(tag, tagKey, "nifBenef", "nifBenef")
                        .AdicionaDicionario(tag, tagKey, "relFontPg", "relFontPg")
                        .AdicionaDicionario(tag, tagKey, "frmTribut", "frmTribut")
                        .AdicionaDicionario(tag, tagKey, "endExt", "endExt", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(tag) = True

                    End If

                    ' Bound on this instance with no arguments.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarPgtoExterior", Nothing)

                    ' Registers the address group for the endExt slot.
                    TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt()

                End With
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Foreign address group, the deepest level of the infoPgto branch.
        ''' </summary>
        Private Sub TagInfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt()

            Dim tag As String = String.Empty
            Dim tagKey As String = String.Empty

            Try

                tag = "endExt"
                tagKey = "ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt"

                With Me.Dicionario

                    If Not Me.Dicionario.TagConcluida(tag) Then

                        .AdicionaDicionario(tag, tagKey, "dscLograd", "dscLograd")
                        .AdicionaDicionario(tag, tagKey, "nrLograd", "nrLograd")
                        .AdicionaDicionario(tag, tagKey, "complem", "complem")
                        .AdicionaDicionario(tag, tagKey, "bairro", "bairro")
                        .AdicionaDicionario(tag, tagKey, "cidade", "cidade")
                        .AdicionaDicionario(tag, tagKey, "estado", "estado")
                        .AdicionaDicionario(tag, tagKey, "codPostal", "codPostal")
                        .AdicionaDicionario(tag, tagKey, "telef", "telef")

                        .TagConcluida(tag) = True

                    End If

                    ' ConsultarEnderecoPgtoExterior returns one row of NULLs named after these
                    ' items.
                    .DefineMetodoConsulta(tag, tagKey, Me, "ConsultarEnderecoPgtoExterior", Nothing)

                End With
            Catch ex As Exception
                Throw
            End Try

        End Sub
#End Region

#Region "Métodos Auxiliares"

        ''' <summary>
        ''' Prepares a value for a single-quoted SQL literal: Nothing gives an empty string and each
        ''' ' is doubled, so a'b becomes a''b.
        ''' </summary>
        Private Shared Function TextoSql(ByVal valor As Object) As String
            If valor Is Nothing Then Return String.Empty
            Return valor.ToString().Replace("'", "''")
        End Function

        ''' <summary>
        ''' Returns one row whose natJur is NULL without reading any table; Empresas only runs the
        ''' text through LoadSqlRecordset.
        ''' </summary>
        Public Function ConsultarNatJur() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                ' The alias must equal the natJur item name registered for infoComplContri.
                sb.AppendLine("SELECT  NULL AS natJur")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Establishment rows from the note table named in DadosEvento.tabelaNotasFiscais,
        ''' restricted to DadosEvento.nInscEstabelecimento.
        ''' </summary>
        Public Function ConsultarIdeEstab() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT" & vbTab & "tpInscEstab, ")
                sb.AppendLine("        nrInscEstab ")
                ' The table name is inserted as given; only the filter values go through TextoSql.
                sb.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
                sb.AppendLine(String.Format("WHERE nrInscEstab = '{0}'", TextoSql(DadosEvento.nInscEstabelecimento)))
                ' Collapses the many note rows of the establishment into one row per tpInscEstab
                ' and nrInscEstab pair.
                sb.AppendLine("GROUP BY tpInscEstab, nrInscEstab")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Beneficiary rows for the establishment and the beneficiary in
        ''' DadosEvento.CnpjPrestadorTomador.
        ''' </summary>
        Public Function ConsultarBenef() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                ' Beneficiario is returned as cnpjBenef, the name the ideBenef item reads.
                sb.AppendLine("SELECT Beneficiario AS cnpjBenef, ")
                sb.AppendLine(vbTab & "   CASE Beneficiario WHEN NULL THEN NomeBeneficiario ELSE NULL END AS nmBenef, ")
                ' isenImun and ideEvtAdic are constant NULL columns, present so each registered
                ' item finds its column.
                sb.AppendLine(vbTab & "   NULL AS isenImun, ")
                sb.AppendLine(vbTab & "   NULL AS ideEvtAdic ")
                sb.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
                sb.AppendLine(String.Format("WHERE nrInscEstab = '{0}' ", TextoSql(DadosEvento.nInscEstabelecimento)))
                sb.AppendLine(String.Format("AND Beneficiario = '{0}' ", TextoSql(DadosEvento.CnpjPrestadorTomador)))
                ' One row per distinct Beneficiario and NomeBeneficiario pair among the matching
                ' notes.
                sb.AppendLine("GROUP BY Beneficiario,NomeBeneficiario ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Natures of income for the establishment and beneficiary, one row each.
        ''' </summary>
        Public Function ConsultarNatureza() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                ' observ is always NULL; only NatRend carries data.
                sb.AppendLine("SELECT NatRend, ")
                sb.AppendLine(vbTab & "   NULL AS observ ")
                sb.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
                sb.AppendLine(String.Format("WHERE nrInscEstab = '{0}' ", TextoSql(DadosEvento.nInscEstabelecimento)))
                sb.AppendLine(String.Format("AND Beneficiario = '{0}' ", TextoSql(DadosEvento.CnpjPrestadorTomador)))
                ' Grouping by NatRend alone makes each nature appear once, which sets how many
                ' idePgto items the list gets.
                sb.AppendLine("GROUP BY NatRend ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Payment groups for one nature; natureza is the natRend value of the parent idePgto row.
        ''' </summary>
        Public Function ConsultarPagamentoNat(ByVal natureza As String) As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                ' Outer query: one row per payment day, nature, aggregate flag, SCP number and SCP
                ' percentage, with the note totals summed.
                sb.AppendLine("SELECT DataPagamento AS dtFG, ")
                sb.AppendLine(vbTab & "   SUM(totalnota) AS vlrBruto, ")
                ' indFciScp is 2 when an SCP number exists and NULL otherwise.
                sb.AppendLine(vbTab & "   (CASE WHEN nrInscSCP IS NOT NULL THEN 2 ELSE NULL END) AS indFciScp, ")
                sb.AppendLine(vbTab & "   nrInscSCP AS nrInscFciScp, ")
                sb.AppendLine(vbTab & "   percSCP, ")
                sb.AppendLine(vbTab & "   NULL AS indJud, ")
                sb.AppendLine(vbTab & "   NULL AS paisResidExt, ")
                sb.AppendLine(vbTab & "   NULL AS dtEscrCont, ")
                sb.AppendLine(vbTab & "   NULL AS observ, ")
                ' chave joins NatRend, payment date text, aggregate flag and SCP number with "|";
                ' for nature 123, an aggregated note and SCP 999 it reads 123|<date>|S|999, and
                ' ConsultarRetencoes splits it back apart.
                sb.AppendLine(vbTab & "   (CAST(NatRend AS VARCHAR) + '|' + CAST(DataPagamento AS VARCHAR) + '|' + CAST(Agregado AS VARCHAR) + '|' + ISNULL(nrInscSCP, '')) AS chave ")
                sb.AppendLine("FROM (")
                ' Style 102 turns DataPagamento into yyyy.mm.dd text, so notes of the same day
                ' group together and the date part of chave has a fixed form.
                sb.AppendLine("        SELECT CONVERT(VARCHAR, DataPagamento, 102) AS DataPagamento, TotalNota, Num_nfe, NatRend, ")
                ' Agregado is 'S' when valbaseagregado has a value and 'N' when it is NULL;
                ' ConsultarRetencoes tests the same flag.
                sb.AppendLine("            CASE WHEN valbaseagregado IS NULL THEN 'N' ELSE 'S' END AS Agregado, nrInscSCP, percSCP, ")
                sb.AppendLine(vbTab & vbTab & vbTab & "NumDocTransf, BancoDebTransf, ContaDebTransf ")
                sb.AppendLine(String.Format("        FROM {0} ", DadosEvento.tabelaNotasFiscais))
                sb.AppendLine(String.Format("        WHERE nrInscEstab = '{0}' ", TextoSql(DadosEvento.nInscEstabelecimento)))
                sb.AppendLine(String.Format("            AND Beneficiario = '{0}' ", TextoSql(DadosEvento.CnpjPrestadorTomador)))
                sb.AppendLine(String.Format("            AND NatRend = '{0}' ", TextoSql(natureza)))
                ' Grouping by note number, total and transfer fields folds repeated rows of one
                ' note, so a note of 100 on two identical rows adds 100, not 200.
                sb.AppendLine("         GROUP BY DataPagamento, TotalNota, Num_nfe, NatRend, valbaseagregado, nrInscSCP, percSCP, ")
                sb.AppendLine("             NumDocTransf, BancoDebTransf, ContaDebTransf ")
                sb.AppendLine(") AS tabTotalNotas ")
                ' Notes of 100 and 50 paid on one day, same nature, neither aggregated, no SCP,
                ' give one row with vlrBruto 150.
                sb.AppendLine("GROUP BY DataPagamento, NatRend, Agregado, nrInscSCP, percSCP ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retention sums for one infoPgto item; chave must have at least four "|"-separated parts,
        ''' or indexing the split throws.
        ''' </summary>
        Public Function ConsultarRetencoes(ByVal chave As String) As Recordset

            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                ' Each tax column is summed over every note matching the key, so the amounts total
                ' the same notes counted in vlrBruto.
                sb.AppendLine("SELECT SUM(ValBaseIRRF) AS vlrBaseIR, SUM(ValImpIRRF) AS vlrIR, ")
                sb.AppendLine("    SUM(ValBaseAgregado) AS vlrBaseAgreg, SUM(ValImpAgregado) AS vlrAgreg, ")
                sb.AppendLine("    SUM(ValBaseCSLL) AS vlrBaseCSLL, SUM(ValImpCSLL) AS vlrCSLL, ")
                sb.AppendLine("    SUM(ValBaseCOFINS) AS vlrBaseCofins, SUM(ValImpCOFINS) AS vlrCofins, ")
                sb.AppendLine("    SUM(ValBasePIS) AS vlrBasePP, SUM(ValImpPIS) AS vlrPP ")
                sb.AppendLine(String.Format("FROM {0} ", DadosEvento.tabelaNotasFiscais))
                sb.AppendLine(String.Format("WHERE nrInscEstab = '{0}' ", TextoSql(DadosEvento.nInscEstabelecimento)))
                sb.AppendLine(String.Format("    AND Beneficiario = '{0}' ", TextoSql(DadosEvento.CnpjPrestadorTomador)))
                ' Part 3 is the SCP number; a note without one leaves this part blank, and
                ' ISNULL(nrInscSCP, '') compares the same way.
                sb.AppendLine(String.Format("    AND ISNULL(nrInscSCP, '') = '{0}'", TextoSql(chave.Split("|"c)(3))))
                sb.AppendLine(String.Format("    AND NatRend = '{0}' ", TextoSql(chave.Split("|"c)(0))))
                ' Part 1 is the yyyy.mm.dd text from ConsultarPagamentoNat, compared with the
                ' table's DataPagamento.
                sb.AppendLine(String.Format("    AND DataPagamento = '{0}' ", TextoSql(chave.Split("|"c)(1))))
                ' Part 2 "N" keeps notes without ValBaseAgregado and any other value keeps notes
                ' with it, mirroring how Agregado was derived.
                If chave.Split("|"c)(2) = "N" Then
                    sb.AppendLine("     AND ValBaseAgregado IS NULL ")
                Else
                    sb.AppendLine("     AND ValBaseAgregado IS NOT NULL ")
                End If

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Constant single row of NULLs for infoProcRet; no table or filter is used.
        ''' </summary>
        Public Function ConsultarProcRet() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS tpProcRet, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS nrProcRet, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS codSusp, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrBaseSuspIR, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrNIR, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrDepIR, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrBaseSuspCSLL, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrNCSLL, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrDepCSLL, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrBaseSuspCofins, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrNCofins, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrDepCofins, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrBaseSuspPP, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrNPP, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrDepPP ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Constant single row of NULLs for infoProcJud.
        ''' </summary>
        Public Function ConsultarProcJud() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS nrProc, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS indOrigRec, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS cnpjOrigRecurso, ")
                ' desc is quoted because DESC is a reserved SQL keyword.
                sb.AppendLine(vbTab & vbTab & "NULL AS 'desc' ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Constant single row of NULLs for despProcJud.
        ''' </summary>
        Public Function ConsultarDespProcJud() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS vlrDespCusta, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrDespAdvogados ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Constant single row of NULLs for ideAdv.
        ''' </summary>
        Public Function ConsultarDespAdvogado() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS tpInscAdv, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS nrInscAdv, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS vlrAdv ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Constant single row of NULLs for infoPgtoExt.
        ''' </summary>
        Public Function ConsultarPgtoExterior() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS indNIF, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS nifBenef, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS relFontPg, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS frmTribut ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Constant single row of NULLs for the endExt address items.
        ''' </summary>
        Public Function ConsultarEnderecoPgtoExterior() As Recordset
            Try

                Dim emp As Empresas = New Empresas
                Dim sb As StringBuilder = New StringBuilder

                sb.AppendLine("SELECT  NULL AS dscLograd, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS nrLograd, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS complem, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS bairro, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS cidade, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS estado, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS codPostal, ")
                sb.AppendLine(vbTab & vbTab & "NULL AS telef ")

                Dim sql As String = sb.ToString()
                Dim listPars As ListDictionary = Nothing

                Return emp.LoadSqlRecordset(sql, listPars, CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
