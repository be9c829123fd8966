' Checks an XML text against one or more XSD texts and collects readable messages. ValidarXML
' resets the error list, loads each schema under the namespace at the same index, then pulls the
' document through a validating reader. ValidarXmlEvento, attached to that reader's settings,
' turns the result False and records each problem. Erros and ErrosValidacaoCount expose the
' messages of the last call.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.IO
Imports System.Text

Namespace Utilitarios.Web.XML
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class XMLValidador
    Private _ErrosValidacao As List(Of String)
    Private _ValXML As Boolean

    Public ReadOnly Property Erros() As List(Of String)
        Get
            Return _ErrosValidacao
        End Get
    End Property

    Public ReadOnly Property ErrosValidacaoCount() As Integer
        Get
            Return _ErrosValidacao.Count
        End Get
    End Property

    Public Function ValidarXML(ByVal strArquivoXML As String, ByVal strArquivoXSD As String(), ByVal strNameSpace As String()) As Boolean
        Dim RConfig As New XmlReaderSettings()

        AddHandler RConfig.ValidationEventHandler, AddressOf ValidarXmlEvento

        Dim stmXSD As MemoryStream = Nothing
        Dim stmXML As MemoryStream = Nothing

        Try

            ' Both are reset on each call, so Erros holds only this validation's messages.
            _ValXML = True

            _ErrosValidacao = New List(Of String)

            stmXML = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(strArquivoXML))

            RConfig.ValidationType = ValidationType.Schema
            ' strArquivoXSD(i) is paired with strNameSpace(i); a Nothing namespace lets the
            ' schema's own targetNamespace apply.
            For i = 0 To strArquivoXSD.Length - 1
                stmXSD = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(strArquivoXSD(i)))
                RConfig.Schemas.Add(strNameSpace(i), XmlReader.Create(stmXSD))
            Next

            Using ValidadorReader As XmlReader = XmlReader.Create(stmXML, RConfig)

                ' Validation happens only as nodes are read, so this empty loop is what drives it.
                While (ValidadorReader.Read())
                End While

            End Using

        Catch ex As Exception
            ' Malformed XML or schema text throws instead of raising the event; its message is
            ' recorded and False returned.
            If _ErrosValidacao Is Nothing Then _ErrosValidacao = New List(Of String)
            _ErrosValidacao.Add(ex.Message)
            Return False
        End Try

        Return _ValXML

    End Function

    Private Sub ValidarXmlEvento(ByVal sender As Object, ByVal e As System.Xml.Schema.ValidationEventArgs)
        _ValXML = False

        If _ErrosValidacao Is Nothing Then _ErrosValidacao = New List(Of String)
        ' Warnings get an extra general notice before the line detail.
        If e.Severity = XmlSeverityType.Warning Then
            _ErrosValidacao.Add("Nenhum arquivo de Schema foi encontrado para efetuar a validação...")
        End If
        _ErrosValidacao.Add(String.Format("Linha {0}, Posição {1}, Mensagem {2}", e.Exception.LineNumber, e.Exception.LinePosition, e.Exception.Message))
    End Sub

End Class
End Namespace
