' Converts objects to and from XML through XMLSerializador. Each Serializar overload serializes to
' UTF-8 bytes, loads them into a fresh XmlDocument and returns either the root element or the
' whole document. Deserializa fills a caller-supplied object from an element's markup. The nested
' Try blocks rethrow with a bare Throw, so callers see the original exception and stack trace.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Comp.Utilitarios.Web.XML

Namespace EFDREINF.Comunicacao.Servicos.Modelo

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ReinfBase

        ''' <summary>
        ''' Registers nameSpaceObj under an empty prefix before serializing, then returns only the
        ''' root element, which still belongs to the XmlDocument built here.
        ''' </summary>
        Public Function Serializar(objArquivo As Object, nameSpaceObj As String) As XmlElement

            Try
                Try

                    Dim Sr As New XMLSerializador
                    Sr.NameSpaceSerializarAdd(nameSpaceObj, "")

                    Dim StrXMLGerado As MemoryStream = New MemoryStream(Sr.Serializar(objArquivo, Encoding.UTF8, True).GetBuffer())
                    Dim documento As New XmlDocument()
                    ' Whitespace-only text between elements is dropped on Load, so no formatting
                    ' nodes end up in the returned tree.
                    documento.PreserveWhitespace = False

                    documento.Load(StrXMLGerado)

                    Serializar = documento.DocumentElement

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function Serializar(objArquivo As Object, nameSpaceObj As String, prefixo As String) As XmlDocument

            Try
                Try

                    Dim Sr As New XMLSerializador

                    Dim StrXMLGerado As MemoryStream = New MemoryStream(Sr.Serializar(objArquivo, Encoding.UTF8, False).GetBuffer())
                    Dim documento As New XmlDocument()
                    documento.PreserveWhitespace = False

                    documento.Load(StrXMLGerado)

                    Serializar = documento

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns the whole XmlDocument rather than its root element, unlike the two-argument
        ''' overload above.
        ''' </summary>
        Public Function Serializar(objArquivo As Object) As XmlDocument

            Try
                Try

                    Dim Sr As New XMLSerializador

                    Dim StrXMLGerado As MemoryStream = New MemoryStream(Sr.Serializar(objArquivo, Encoding.UTF8, False).GetBuffer())
                    Dim documento As New XmlDocument()
                    documento.PreserveWhitespace = False

                    documento.Load(StrXMLGerado)

                    Serializar = documento

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' OuterXml carries the element's own tag as well as its children. The serializer fills
        ''' objRetorno, and that same reference is returned, so the caller can cast the result to
        ''' the type it passed in.
        ''' </summary>
        Public Function Deserializa(elementoXML As XmlElement, objRetorno As Object) As Object
            Dim erro As New Exception

            Try
                Dim Sr As New XMLSerializador
                Sr.Deserializar(elementoXML.OuterXml, objRetorno, erro)
                Deserializa = objRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
