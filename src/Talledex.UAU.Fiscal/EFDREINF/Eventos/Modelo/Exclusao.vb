' Builds the EFD-Reinf exclusion event (R-9000) for a previously sent event.
' RetornarEventoPreenchido first resolves the event record into the _EventoReinf field. It then
' registers tag mappings and query methods in the dictionary, and has the dictionary load the
' generated evtExclusao object. The infoExclusao group is filled by ConsultarEventoExclusao, which
' the dictionary calls by name with the number of the excluded event. _EventoReinf must be set
' before PreencherDicionarioTags runs, because the query arguments are read from it.
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF
Imports System.Xml.Schema
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Utils

Namespace EFDREINF.Eventos.Modelo

    Public Class Exclusao
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Holds the event being built; set by RetornarEventoPreenchido and read by the tag methods
        ''' as the source of query arguments.
        ''' </summary>
        Private _EventoReinf As New EventoREINFInfo
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance()

        Private gerConsulta As New Gerenciadoras.GerConsultasEventos

        Public Overrides ReadOnly Property NameSpaceEvento As String()
            Get

                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtExclusao/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}

            End Get
        End Property
        Public Overrides ReadOnly Property SchemaEvento As String()
            Get

                Return New String() {ArquivosSchema_2_1_2.R_9000_evtExclusao_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}

            End Get
        End Property
        Public Overrides Function ValidarEvento(ByVal acao As EnAcaoEvento) As ResultadoExecucao

            Try

                Return New ResultadoExecucao

            Catch ex As Exception

                Throw
            End Try
        End Function

        Public Overrides Function RetornaCabecalhoMsgErro() As String

            Dim Str_Msg As String = ""

            Try

                Str_Msg &= vbCrLf

                Str_Msg &= "Evento   : " & ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbCrLf

                Str_Msg &= vbCrLf

                Return Str_Msg

            Catch ex As Exception

                Throw
            End Try

        End Function

        Public Overrides Function EventoUnico() As Boolean

            Return False

        End Function

        Public Overrides ReadOnly Property Grupo As Enumeradores.EnGrupoEvento
            Get
                Return EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' CInt throws on a key that is not numeric; this is the inverse of RetornaChaveRegistro,
        ''' so "15" maps to company 15.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento

            Return New DadosBaseEvento With {.CodigoEmpresa = CInt(chaveRegistro)}

        End Function

        Public Overrides ReadOnly Property TipoEvento As Base.InfoEventoReinf
            Get

                Return ReinfUtil.Eventos.R9000

            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String

            Return CType(dados.CodigoEmpresa, String)

        End Function

        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio

            Return EnTipoEnvio.Original

        End Function

        Public Overrides Function RetornarEventoPreenchido(evento As Repositorio.EventoREINFInfo) As Object

            Try

                Dim classe As New Classes.Exclusao.Reinf
                Dim _Evento As EventoREINF

                ' A positive event number means a stored record exists, so it is reloaded from the
                ' database. Only the caller's IdRegistro_evtr is kept over the stored values.
                ' Otherwise the passed object is used as is.
                If evento.NumEvento_evtr > 0 Then

                    _Evento = New EventoREINF
                    _Evento.LoadByPrimaryKey(evento.NumEvento_evtr)

                    _EventoReinf = _Evento.GetInfoData()
                    _EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr

                Else

                    _EventoReinf = evento

                End If

                ' Must run after _EventoReinf is assigned and before CarregarDadosEvento, since
                ' loading uses the mappings and query bindings set here.
                PreencherDicionarioTags()

                Dicionario.CarregarDadosEvento("Evento", classe.evtExclusao)

                Return classe

            Catch ex As Exception

                Throw
            End Try
        End Function

        Public Overrides Sub PreencherDicionarioTags()

            Try

                Dim Tag As String = "Evento"
                Dim TagClasse As String = "ReinfEvtExclusao"

                With Dicionario

                    ' Column mappings are added only the first time the dictionary sees this tag.
                    ' DefineMetodoConsulta below runs on every call, so each event rebinds the
                    ' queries to its own record.
                    If Not .TagConcluida(Tag) Then

                        ' The three complex children are filled by their own tags: ideEvento and
                        ' ideContri through TiposUtil, and infoExclusao through TagInfoExclusao.
                        .AdicionaDicionario(Tag, TagClasse, "ideEvento", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(Tag, TagClasse, "ideContri", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(Tag, TagClasse, "infoExclusao", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)

                        .AdicionaDicionario(Tag, TagClasse, "id", "id")

                        .TagConcluida(Tag) = True
                    End If

                    .DefineMetodoConsulta(Tag, TagClasse, gerConsulta, "PreencherTagContribuinte", _EventoReinf.IdRegistro_evtr)

                    TiposUtil.PreencheTagTIdeCadastro(_EventoReinf, Dicionario)
                    TiposUtil.PreencheTagTContribuinte(_EventoReinf.EmpresaEscr_evtr, Dicionario)

                    TagInfoExclusao()

                End With

            Catch ex As Exception

                Throw
            End Try
        End Sub

        Private Sub TagInfoExclusao()

            Try

                Dim Tag As String = "infoExclusao"
                Dim TagClasse As String = "ReinfEvtExclusaoInfoExclusao"

                With Dicionario

                    ' Same guard as for "Evento": the mappings of tpEvento, nrRecEvt and perApur
                    ' are added once, then the query binding is refreshed.
                    If Not .TagConcluida(Tag) Then

                        .AdicionaDicionario(Tag, TagClasse, "tpEvento", "tpEvento", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(Tag, TagClasse, "nrRecEvt", "nrRecEvt")
                        .AdicionaDicionario(Tag, TagClasse, "perApur", "perApur")

                        .TagConcluida(Tag) = True
                    End If

                    ' The method is bound by its name string, so renaming ConsultarEventoExclusao
                    ' breaks this binding. The argument is the number of the event being excluded,
                    ' not of this exclusion event.
                    .DefineMetodoConsulta(Tag, TagClasse, Me, "ConsultarEventoExclusao", _EventoReinf.NumEventoAlterado_evtr)

                End With

            Catch ex As Exception

                Throw
            End Try
        End Sub

        Public Function ConsultarEventoExclusao(NumeroEvento As Long) As UAUADODB.Recordset
            Try

                Dim _Evento As New EventoREINF
                Dim Sql As New StringBuilder

                Sql.AppendLine("SELECT" & vbTab)
                ' Turns the stored code into the dashed form, e.g. R2010 becomes R-2010.
                Sql.AppendLine("REPLACE(CodEvento_evtr,'R','R-') AS tpEvento, ")
                Sql.AppendLine("ReciboEntrega_evtr AS nrRecEvt, ")
                ' Style 111 gives yyyy/mm/dd. For R3010 all ten characters are kept, so the period
                ' is yyyy-mm-dd. Every other event keeps the first seven characters, giving
                ' yyyy-mm.
                Sql.AppendLine("CASE WHEN CodEvento_evtr = 'R3010' THEN REPLACE(LEFT(CONVERT(varchar, DataInicio_evtr,111),11),'/','-')  ")
                Sql.AppendLine("ELSE REPLACE(LEFT(CONVERT(varchar, DataInicio_evtr,111),7),'/','-')")
                Sql.AppendLine("END AS perApur")

                ' AppendLine above already ended the previous line, so FROM starts on a new line
                ' of the statement. The number is written into the text, which is why no
                ' parameters are passed.
                Sql.AppendFormat("FROM EventoREINF WHERE NumEvento_evtr = {0} ", NumeroEvento)

                Dim Parametros As System.Collections.Specialized.ListDictionary = Nothing

                Return _Evento.LoadSqlRecordset(Sql.ToString, Parametros, UAUADODB.CommandTypeEnum.adCmdText)

            Catch ex As Exception

                Throw
            End Try
        End Function

    End Class

End Namespace
