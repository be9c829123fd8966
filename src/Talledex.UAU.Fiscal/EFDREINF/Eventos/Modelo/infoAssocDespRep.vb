' Builds the filled R2040 Reinf event object for one company by declaring its XML tag tree in a
' shared dictionary and then having that dictionary load the data. RetornarEventoPreenchido first
' settles which EventoREINFInfo to use, then calls PreencherDicionarioTags, and only then calls
' CarregarDadosEvento. The tag methods chain in a fixed order: Evento, then ideContri, ideEstab,
' recursosRep and infoRecurso. Each one registers its columns and formatters once, guarded by
' TagConcluida, and then binds a query method. The three public query functions all call
' ConsultarProcessosR2040 on DadosEvento and differ only in their flags and the CNPJ filter.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.InfoIrrf
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Suporte
Imports Talledex.UAU.Comp.Servicos
Imports Talledex.UAU.Fiscal.EFDREINF
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.[Interface]
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.RecursoRepassadoAssociacao
Imports Talledex.UAU.Repositorio
Imports D = Talledex.UAU.Comp.Utilitarios.Dicionario.EnumDicionario

Namespace EFDREINF.Eventos.Modelo

    Public Class infoAssocDespRep
        Inherits EventoEFDReinf


        ''' <summary>
        ''' Evento em si
        ''' </summary>
        ''' <remarks></remarks>
        Dim EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' The dictionary comes from GetInstance rather than being created per object, so the
        ''' TagConcluida guards below are what stop tag definitions from being added twice on
        ''' repeated fills.
        ''' </summary>
        Dim Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance
        Dim gerConsulta As GerConsultasEventos


        ''' <summary>
        ''' Starts ListaNotasFiscais as an empty list rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.ListaNotasFiscais = New List(Of EFDREINF.Eventos.Base.NotasFiscaisReinf)
        End Sub
#Region "Propriedades"

        ''' <summary>
        ''' The event schema namespace comes first and the XML signature namespace second, the same
        ''' order SchemaEvento uses for its schema files.
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() _
                    {"http://www.reinf.esocial.gov.br/schemas/evtRecursoRepassadoAssociacao/v2_01_02",
                     "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() _
                      {Talledex.UAU.Fiscal.EFDREINF.ArquivosSchema_2_1_2.R_2040_evtRecursoRepassadoAssociacao_v2_01_02_B,
                       Talledex.UAU.Fiscal.EFDREINF.ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' No checks are made for any acao; an empty result is always returned.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Return New Comp.ResultadoExecucao
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Produces a blank line, then "Evento   : " followed by the description of the R2040 code
        ''' and a line break, then another blank line.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Dim ret As String
            Dim msg As String = ""
            Try

                msg = msg & vbNewLine

                msg = msg & "Evento   : " & ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbNewLine
                msg = msg & vbNewLine
                ret = msg
            Catch
                Throw
            End Try
            Return ret
        End Function

        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        Public Overrides ReadOnly Property Grupo() As Enumeradores.EnGrupoEvento
            Get
                Return Enumeradores.EnGrupoEvento.Periodicos
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaChaveRegistro: the registry key is just the company code, so a key
        ''' "12" gives a DadosBaseEvento with only CodigoEmpresa = "12", which maps back to "12".
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Return New Base.DadosBaseEvento With {.CodigoEmpresa = chaveRegistro}
        End Function

        Public Overrides ReadOnly Property TipoEvento() As InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R2040
            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        ''' <summary>
        ''' Every send is treated as an original, whatever dados holds.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(dados As DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return Enumeradores.EnTipoEnvio.Original
        End Function

        ''' <summary>
        ''' The order matters: EventoReinf must be set before PreencherDicionarioTags, because the
        ''' tag methods read its IdRegistro_evtr and Empresa_evtr. The dictionary must be filled
        ''' before CarregarDadosEvento reads it.
        ''' </summary>
        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim ret As New Classes.RecursoRepassadoAssociacao.Reinf()

                'Daqui pra baixo e colocar somente se for obrigatório
                ret.evtRecursoRepassadoAssociacaoSpecified = True
                Dim linhaEvento As EventoREINF

                ' A positive event number means a stored event exists, so its row is reloaded and
                ' its data replaces the caller's.
                If evento.NumEvento_evtr > 0 Then
                    linhaEvento = New EventoREINF
                    linhaEvento.LoadByPrimaryKey(evento.NumEvento_evtr)

                    'verifica se existe evento e caso exista preenche
                    'os dados com o que vem da tabela de eventos
                    EventoReinf = linhaEvento.GetInfoData

                    ' The caller's IdRegistro_evtr overrides the stored one; this is the value
                    ' later passed to PreencherTagContribuinte.
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    ' With no stored event, the caller's object is used as it is, so later reads
                    ' see that same instance.
                    EventoReinf = evento

                End If


                'Carrega os dicionários
                PreencherDicionarioTags()

                ' Loads data into ret.evtAssocDespRep starting from the "Evento" entry, which in
                ' turn reaches the child tags registered below.
                Me.Dicionario.CarregarDadosEvento("Evento", ret.evtAssocDespRep)

                Return ret

            Catch
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Registers the root "Evento" tag, then calls TiposUtil for ideEvento and
        ''' PreencheTagTContribuinteREP for ideContri, which continues down the tag chain.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim nomeMetodo As String = ""
                Dim rotulo As String = ""

                Dim geraEventosReinf As New GerConsultasEventos

                Dim arrayDicionario As String() = {DadosEvento.CodigoEmpresa}

                With Me.Dicionario

                    'Tag Evento

                    nomeMetodo = "Evento"
                    rotulo = "ReinfEvtAssocDespRep"

                    ' Column definitions are added only the first time; later calls skip straight
                    ' to binding the query.
                    If Not .TagConcluida(nomeMetodo) Then

                        .AdicionaDicionario(nomeMetodo, rotulo, "ideEvento", String.Empty, D.EnTipoColuna.TipoComplexo)

                        .AdicionaDicionario(nomeMetodo, rotulo, "ideContri", String.Empty, D.EnTipoColuna.TipoComplexo)

                        .AdicionaDicionario(nomeMetodo, rotulo, "id", "id", D.EnTipoColuna.Texto)

                        .TagConcluida(nomeMetodo) = True

                    End If

                    ' This sits outside the guard, so the query argument is rebound to the current
                    ' EventoReinf id on every fill, even when the definitions already exist.
                    .DefineMetodoConsulta(nomeMetodo, rotulo, geraEventosReinf, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)

                    'Tag informações de identificação do evento

                    TiposUtil.PreencheTagTIdeEventoRecibo(Me.EventoReinf, Me.Dicionario)

                    'Tag informações de identificação do contribuinte

                    PreencheTagTContribuinteREP(EventoReinf.Empresa_evtr, Me.Dicionario)

                End With

            Catch
                Throw
            End Try


        End Sub

        ''' <summary>
        ''' Declares ideContri: tpInsc comes from TipoInsc_emp and nrInsc from CGC_emp, and ideEstab
        ''' is a nested complex tag filled by TagideEstab.
        ''' </summary>
        Private Sub PreencheTagTContribuinteREP(codigoEmpresa As Integer, ByRef dicionario As DicionarioEFDReinf)
            Try
                Dim nomeMetodo As String = "ideContri"
                Dim rotuloTag As String = "ReinfEvtAssocDespRepIdeContri"
                Dim geraEventosReinf As New GerConsultasEventos
                With dicionario
                    If Not .TagConcluida(nomeMetodo, rotuloTag) Then
                        .AdicionaDicionario(nomeMetodo, rotuloTag, "tpInsc", "TipoInsc_emp", D.EnTipoColuna.Byte)
                        .AdicionaDicionario(nomeMetodo, rotuloTag, "nrInsc", "CGC_emp", D.EnTipoColuna.Texto)
                        .AdicionaDicionario(nomeMetodo, rotuloTag, "ideEstab", String.Empty, D.EnTipoColuna.TipoComplexo)
                        ' nrInsc is passed through ReinfUtil.RetornarBaseCNPJ before output, not
                        ' written as the raw CGC_emp value.
                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "nrInsc", Nothing, GetType(ReinfUtil), "RetornarBaseCNPJ")
                        .TagConcluida(nomeMetodo, rotuloTag) = True
                    End If
                    ' Binds the contributor query to codigoEmpresa on every call, then descends to
                    ' the establishment tag.
                    .DefineMetodoConsulta(nomeMetodo, rotuloTag, geraEventosReinf,
                                        "ConsultarInformacoesCadastroContribuinte", codigoEmpresa)
                    'Tag informações de identificação do Estabelecimento
                    TagideEstab()
                End With
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Declares ideEstab with its inscription type and number and a recursosRep list, and binds
        ''' it to ConsultarIdeEstab on this object.
        ''' </summary>
        Private Sub TagideEstab()
            Try
                Dim nomeMetodo As String = ""
                Dim rotuloTag As String
                With Me.Dicionario
                    nomeMetodo = "ideEstab"
                    rotuloTag = "ReinfEvtAssocDespRepIdeContriIdeEstab"
                    If Not Me.Dicionario.TagConcluida(nomeMetodo, rotuloTag) Then

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "tpInscEstab", "tpInscEstab", D.EnTipoColuna.Byte)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "nrInscEstab", "nrInscEstab", D.EnTipoColuna.Texto)

                        ' Declared as Lista, so one establishment can hold several recursosRep
                        ' entries, one for each row the bound query returns.
                        .AdicionaDicionario(nomeMetodo, rotuloTag, "recursosRep", String.Empty, D.EnTipoColuna.Lista)

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "nrInscEstab", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF")

                        .TagConcluida(nomeMetodo) = True

                    End If

                    ' The query target is Me and no argument is passed, so ConsultarIdeEstab works
                    ' only from DadosEvento.
                    .DefineMetodoConsulta(nomeMetodo, rotuloTag, Me, "ConsultarIdeEstab", Nothing)

                    'Tag informações dos recursos repassados
                    TagrecursosRep()
                End With
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Declares recursosRep: cnpjAssocDesp goes through FormatarCNPJPadraoREINF and the three
        ''' totals through FormatarValorPadraoREINF, and infoRecurso is a nested list.
        ''' </summary>
        Private Sub TagrecursosRep()
            Try
                Dim nomeMetodo As String = ""
                Dim rotuloTag As String
                With Me.Dicionario
                    nomeMetodo = "recursosRep"
                    rotuloTag = "ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep"
                    If Not Me.Dicionario.TagConcluida(nomeMetodo, rotuloTag) Then

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "cnpjAssocDesp", "cnpjAssocDesp", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "vlrTotalRep", "vlrTotalRep", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "vlrTotalRet", "vlrTotalRet", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "vlrTotalNRet", "vlrTotalNRet", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "infoRecurso", String.Empty, D.EnTipoColuna.Lista)

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "cnpjAssocDesp", Nothing, GetType(ReinfUtil), "FormatarCNPJPadraoREINF")

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "vlrTotalRep", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "vlrTotalRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "vlrTotalNRet", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                        .TagConcluida(nomeMetodo) = True

                    End If

                    ' Binds ConsultaRecursosRep with no argument, then declares the child
                    ' infoRecurso tag.
                    .DefineMetodoConsulta(nomeMetodo, rotuloTag, Me, "ConsultaRecursosRep", Nothing)

                    'Tag informações do Recurso em si
                    TaginfoRecurso()

                End With
            Catch
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Declares infoRecurso. The source columns vlrBrutoRec and vlrRetApurRec feed the tags
        ''' vlrBruto and vlrRetApur, so renaming a column means editing only the second string.
        ''' </summary>
        Private Sub TaginfoRecurso()
            Try
                Dim nomeMetodo As String = ""
                Dim rotuloTag As String
                With Me.Dicionario
                    nomeMetodo = "infoRecurso"
                    rotuloTag = "ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso"
                    If Not Me.Dicionario.TagConcluida(nomeMetodo, rotuloTag) Then

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "tpRepasse", "tpRepasse", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "descRecurso", "descRecurso", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "vlrBruto", "vlrBrutoRec", D.EnTipoColuna.Texto)

                        .AdicionaDicionario(nomeMetodo, rotuloTag, "vlrRetApur", "vlrRetApurRec", D.EnTipoColuna.Texto)

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "vlrBruto", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                        .AdicionaFormatoItemTag(nomeMetodo, rotuloTag, "vlrRetApur", Nothing, GetType(ReinfUtil), "FormatarValorPadraoREINF")

                        .TagConcluida(nomeMetodo) = True

                    End If

                    ' Unlike the other bindings, this one names the parent tag recursosRep with
                    ' its label and its cnpjAssocDesp field. That field matches the single
                    ' cnpjAssocDesp parameter of ConsultaInfoRecurso.
                    .DefineMetodoConsulta(nomeMetodo, rotuloTag, Me, "ConsultaInfoRecurso", "recursosRep", "ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep", "cnpjAssocDesp", 0, Nothing)

                End With
            Catch
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Flags False, False, False with an empty CNPJ filter; this is the establishment-level
        ''' query.
        ''' </summary>
        Public Function ConsultarIdeEstab() As UAUADODB.Recordset
            Try
                Dim gerInfracao As New GerEventosEFDReinf
                Return gerInfracao.ConsultarProcessosR2040(Me.DadosEvento, False, False, False, "")
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same query with the first two flags True and no CNPJ filter; this feeds the recursosRep
        ''' totals.
        ''' </summary>
        Public Function ConsultaRecursosRep() As UAUADODB.Recordset
            Try
                Dim gerInfracao As New GerEventosEFDReinf
                Return gerInfracao.ConsultarProcessosR2040(Me.DadosEvento, True, True, False, "")
            Catch
                Throw
            End Try
        End Function
        ''' <summary>
        ''' First flag True, second False, filtered by one cnpjAssocDesp, so each recursosRep entry
        ''' gets only its own detail rows. For example, an entry whose cnpjAssocDesp is X reads rows
        ''' filtered by X.
        ''' </summary>
        Public Function ConsultaInfoRecurso(cnpjAssocDesp As String) As UAUADODB.Recordset
            Try
                Dim gerInfracao As New GerEventosEFDReinf
                Return gerInfracao.ConsultarProcessosR2040(Me.DadosEvento,
                                                        True,
                                                        False,
                                                        False,
                                                        cnpjAssocDesp)

            Catch
                Throw
            End Try
        End Function
#End Region
    End Class

End Namespace
