' Converts EFD-Reinf lot submissions to XML and parses the web service's returned XML back into
' typed return classes. Each method creates its own ReinfBase, hands the real serialising or
' parsing to it, and rethrows any exception unchanged. The DeserializarXMLRetorno methods all
' begin by parsing the lot envelope into a RetornoEventosREINF. Those that go further then walk
' its evento list and parse each event's retornoEvento element into one of that object's per-kind
' lists. No instance state is read by any public method, so calls can come in any order.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Servicos.Modelo
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos

Namespace EFDREINF.Comunicacao.Servicos

    <ComVisible(False)>
    Public Class ServicoEnvioLote

        Private _NameSpaces As New Dictionary(Of String, String)

        ''' <summary>
        ''' Fixed schema namespace for the lot-submission envelope, matching the v2_1_2 types this
        ''' class serialises and parses.
        ''' </summary>
        Public ReadOnly Property XmlNameSpace As String
            Get
                Return "http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_02"
            End Get

        End Property

        ''' <summary>
        ''' Wraps objEnvio as the envioLoteEventos member of a new Reinf root object, so the XML
        ''' produced has the Reinf root around the lot rather than the lot alone.
        ''' </summary>
        Public Function SerializaEnvio(objEnvio As Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventos) As XmlDocument
            Try
                Dim ReinfBase As New ReinfBase
                Dim EnvioLoteEventos As New Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.Reinf


                Dim xmlEnvioEventos As String = String.Empty
                Dim XmlLoteEventos As New XmlDocument
                EnvioLoteEventos.envioLoteEventos = objEnvio
                ' The empty XmlDocument created above is replaced by whatever ReinfBase.Serializar
                ' returns.
                XmlLoteEventos = ReinfBase.Serializar(EnvioLoteEventos)

                Return XmlLoteEventos
            Catch ex As Exception
                Throw
            End Try

        End Function

        Private Sub GuardarNameSpaces(ByRef lista As List(Of Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.TArquivoEnvReinf))

        End Sub

        Private Sub RemoveAtributos(ByRef xDocLote As XmlDocument, ElementoByTagName As String, AtributoParaRemover As String)

            ' Works on the first element named eReinf only; if that element lacks the named
            ' attribute, RemoveNamedItem finds nothing and the document is left as it was.
            xDocLote.GetElementsByTagName("eReinf").Item(0).Attributes.RemoveNamedItem(AtributoParaRemover)

        End Sub


        ''' <summary>
        ''' Parses into the contributor-totalizer return type, the same target type that
        ''' DeserializaRetornoTotalizadorContribuinte uses.
        ''' </summary>
        Public Function DeserializaRetornoConsultaEvento(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoTotalizadorContribuinte.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoTotalizadorContribuinte.Reinf
                ' The new instance is passed to Deserializa, and the variable is then replaced by
                ' what Deserializa returns.
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function


        Public Function DeserializaRetornoLoteEvento(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoLoteEventosAssincrono.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoLoteEventosAssincrono.Reinf
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function


        Public Function DeserializaRetornoTotalizadorEvento(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoTotalizadorEvento.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoTotalizadorEvento.Reinf
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function


        Public Function DeserializaRetornoEvento(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoEvento.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoEvento.Reinf
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function DeserializaRetornoEventoCons(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoEventoCons.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoEventoCons.Reinf
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function DeserializaRetornoTotalizadorContribuinte(consulta As System.Xml.XmlElement) As Comunicacao.v2_1_2.RetornoTotalizadorContribuinte.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim RetornoReinf As New Comunicacao.v2_1_2.RetornoTotalizadorContribuinte.Reinf
                RetornoReinf = ReinfBase.Deserializa(consulta, RetornoReinf)

                Return RetornoReinf
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function DeserializaInfoContribuinte(consulta As System.Xml.XmlElement) As Eventos.Classes.Contribuinte.Reinf

            Try
                Dim ReinfBase As New ReinfBase
                Dim Reinf As New Eventos.Classes.Contribuinte.Reinf
                Reinf = ReinfBase.Deserializa(consulta, Reinf)

                Return Reinf
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Generic form of the methods above: the caller picks the target type by passing an
        ''' instance of it in objeto.
        ''' </summary>
        Public Function DeserializaXmlInfo(Of T)(ByVal xmlEvento As XmlElement, ByVal objeto As T) As T

            Dim ReinfBase As New ReinfBase
            Try
                Return ReinfBase.Deserializa(xmlEvento, objeto)

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Fills only RetornoLoteEventos; the per-event lists keep whatever a new
        ''' RetornoEventosREINF starts with.
        ''' </summary>
        Public Function DeserializarXMLRetornoEnvioLoteREINF(ByVal documento As XmlElement) As RetornoWS.RetornoEventosREINF

            Dim retorno As New RetornoWS.RetornoEventosREINF

            Try
                retorno.RetornoLoteEventos = DeserializaRetornoLoteEvento(documento)

                Return retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function DeserializarXMLRetornoREINF(ByVal documento As XmlElement) As RetornoWS.RetornoEventosREINF

            Dim retorno As New RetornoWS.RetornoEventosREINF

            Try
                retorno.RetornoLoteEventos = DeserializaRetornoLoteEvento(documento)

                'Vejo se está retornando algum evento no retorno
                If retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento.Count > 0 Then

                    Dim evTotalizador As Comunicacao.v2_1_2.RetornoTotalizadorEvento.Reinf
                    Dim evRetorno As Comunicacao.v2_1_2.RetornoEvento.Reinf
                    Dim evRetornoCons As Comunicacao.v2_1_2.RetornoEventoCons.Reinf

                    ' Each event's type is found by trial: it is parsed first as a totalizer, then
                    ' as a plain return, and last as a consolidated return. For example, an event
                    ' with no evtTotal id but with an evtRet id is parsed twice and ends up in
                    ' RetornoEvt.
                    For Each even In retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento

                        'Tenta converter para totalizador 
                        evTotalizador = New Comunicacao.v2_1_2.RetornoTotalizadorEvento.Reinf
                        ' The instance created on the previous line is discarded and replaced by
                        ' the parsed result.
                        evTotalizador = DeserializaRetornoTotalizadorEvento(even.retornoEvento)

                        ' A set evtTotal id is what marks the event as a totalizer; when it is
                        ' unset, the same retornoEvento is parsed again as the next candidate
                        ' type.
                        If evTotalizador.evtTotal.id <> Nothing Then
                            retorno.RetornoTotalizadorEvento.Add(evTotalizador)
                        Else
                            evRetorno = New Comunicacao.v2_1_2.RetornoEvento.Reinf
                            evRetorno = DeserializaRetornoEvento(even.retornoEvento)

                            If evRetorno.evtRet.id <> Nothing Then
                                retorno.RetornoEvt.Add(evRetorno)
                            Else
                                evRetornoCons = New Comunicacao.v2_1_2.RetornoEventoCons.Reinf
                                evRetornoCons = DeserializaRetornoEventoCons(even.retornoEvento)

                                ' The last fallback adds the result without any id check, so each
                                ' event goes into exactly one of the three lists.
                                retorno.RetornoEventoCons.Add(evRetornoCons)

                            End If

                        End If

                    Next

                End If
                ' When the event list is empty, the three per-kind lists stay as constructed and
                ' only the envelope is filled.
                Return retorno

            Catch ex As Exception
                ' Throw keeps the original stack trace; a failure on any single event discards the
                ' whole result, including the events already parsed.
                Throw
            End Try

        End Function

        Public Function DeserializarXMLRetornoConsultaREINF(ByVal documento As XmlElement) As RetornoWS.RetornoEventosREINF

            Dim retorno As New RetornoWS.RetornoEventosREINF

            Try
                retorno.RetornoLoteEventos = DeserializaRetornoLoteEvento(documento)

                'Vejo se está retornando algum evento no retorno
                If retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento.Count > 0 Then

                    For Each even In retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento

                        ' Unlike DeserializarXMLRetornoREINF, there is no trial or id check here:
                        ' every event is parsed as a contributor totalizer.
                        retorno.RetornoTotalizadorContribuinte.Add(DeserializaRetornoTotalizadorContribuinte(even.retornoEvento))

                    Next
                End If

                Return retorno

            Catch ex As Exception
                Throw
            End Try

        End Function


        Public Function DeserializarXMLRetornoConsultaREINFCons(ByVal documento As XmlElement) As RetornoWS.RetornoEventosREINF

            Dim retorno As New RetornoWS.RetornoEventosREINF

            Try
                retorno.RetornoLoteEventos = DeserializaRetornoLoteEvento(documento)

                'Vejo se está retornando algum evento no retorno
                If retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento.Count > 0 Then

                    For Each even In retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.retornoEventos.evento

                        ' Every event is parsed as a consolidated return, with no check of its
                        ' content.
                        retorno.RetornoEventoCons.Add(DeserializaRetornoEventoCons(even.retornoEvento))

                    Next
                End If

                Return retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
