' Holds a list of MDF-e event descriptors and serves lookups by event code string or by integer
' code, plus display labels built from a code and a description. Every lookup and the listing read
' only the private list filled in the constructor. A lookup that finds nothing returns a
' placeholder descriptor, never Nothing.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo

Namespace MDFe.Eventos.Base

    <ComClass()>
    Public Class Evento

        Private ReadOnly listEventos As List(Of InfoEventoMDFe)

        Public Sub New()

            ' Only the closing event is listed, so GetInfo, GetInfoPorCodigo and listEvento see
            ' just this one entry; the Manifesto and Cancelamento properties are never placed in
            ' the list.
            listEventos = New List(Of InfoEventoMDFe) From {Encerramento}

        End Sub

        Public ReadOnly Property Manifesto As InfoEventoMDFe
            Get
                Return New InfoEventoMDFe(1, "1", "ManifestoEletronico", GetType(Manifesto), Enumeradores.EnMDFeGerais.Manifesto)
            End Get
        End Property

        Public ReadOnly Property Encerramento As InfoEventoMDFe
            Get
                ' Each read builds a new descriptor, so two reads never return the same instance.
                Return New InfoEventoMDFe(1, "110112", "Informações De Encerramento", GetType(Encerramento), Enumeradores.EnMDFeGerais.Encerramento)
            End Get
        End Property
        Public ReadOnly Property Cancelamento As InfoEventoMDFe
            Get
                Return New InfoEventoMDFe(2, "110111", "Informações De Cancelamento", GetType(Cancelamento), Enumeradores.EnMDFeGerais.Cancelamento)
            End Get
        End Property
        Public Function listEvento() As String()

            Return listEventos.Select(Function(item) RetornaDescricaoEvento(item.CodigoEvento, item.Descricao)).ToArray

        End Function

        Public Function GetDescricao(codigoEvento As String) As String

            ' Declared as Object, so the two members read below are resolved late.
            Dim infoEvento As Object = GetInfo(codigoEvento)

            Return RetornaDescricaoEvento(infoEvento.CodigoEvento, infoEvento.Descricao)


        End Function

        Public Function GetInfoPorCodigo(codigo As Integer) As InfoEventoMDFe

            Dim referencia = listEventos.Where(Function(s) s.Codigo = codigo).FirstOrDefault

            If referencia Is Nothing Then
                Return New InfoEventoMDFe(0, 0, 0, Nothing, 0)
            Else
                Return referencia
            End If

        End Function

        Public Function GetInfo(codigoEvento As String) As InfoEventoMDFe

            Dim referencia = listEventos.Where(Function(s) s.CodigoEvento = codigoEvento).FirstOrDefault

            If referencia Is Nothing Then
                ' The zero arguments become code "0" and description "0", so GetDescricao for an
                ' unknown code yields "0-0 - 0" rather than failing.
                Return New InfoEventoMDFe(0, 0, 0, Nothing, 0)
            Else
                Return referencia
            End If

        End Function

        Private Function RetornaDescricaoEvento(codigo As String, descricao As String) As String

            ' Keeps the first character and the last four: "110112" gives "1-0112 - Informações De
            ' Encerramento". Right keeps a code shorter than four characters whole, so "1" gives
            ' "1-1".
            Return String.Format("{0}-{1} - {2}", Left(codigo, 1), Right(codigo, 4), descricao)

        End Function
    End Class

End Namespace
