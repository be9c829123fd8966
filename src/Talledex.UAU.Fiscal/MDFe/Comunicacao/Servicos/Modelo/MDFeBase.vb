' Converts objects to XML DOM form and back by wrapping the XMLSerializador helper. Each
' Serializar overload has the helper serialize the object as UTF-8 into a byte buffer, loads that
' buffer into an XmlDocument with whitespace preservation off, and returns either the whole
' document or its root element. Deserializa hands an element's OuterXml to the same helper to fill
' a target object. No state is kept between calls, since every method creates its own serializer
' instance.
Namespace MDFe.Comunicacao.Servicos.Modelo
    <System.Runtime.InteropServices.ComVisible(False)> Public Class MDFeBase

        ''' <summary>
        ''' Executa a serialização do objeto para XML.
        ''' </summary>
        ''' <param name="objArquivo"></param>
        ''' <param name="nameSpaceObj"></param>
        ''' <returns>XmlElement</returns>
        Public Function Serializar(Of T)(ByVal objArquivo As Object, nameSpaceObj As String) As System.Xml.XmlElement

            Dim elementoXml As System.Xml.XmlElement

            ' Both catch blocks rethrow with a bare Throw, which keeps the original stack trace,
            ' so errors from the helper or from Load reach the caller unchanged.
            Try

                Try

                    Dim objSerializador As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador

                    Dim objStreamXml As System.IO.MemoryStream

                    ' Only this overload passes nameSpaceObj, with an empty prefix, to the helper,
                    ' and only this one passes True as the third argument to Serializar.
                    objSerializador.NameSpaceSerializarAdd(nameSpaceObj, "")
                    objStreamXml = New System.IO.MemoryStream(objSerializador.Serializar(objArquivo, System.Text.Encoding.UTF8, True).GetBuffer)

                    'UTF8


                    'Carrega em uma estrutura DOM.
                    Dim objDom As New System.Xml.XmlDocument With {
                        .PreserveWhitespace = False
                    }
                    ' With PreserveWhitespace off, whitespace-only text between elements is
                    ' dropped on load, so the returned DOM carries no indentation nodes.
                    objDom.Load(objStreamXml)
                    ' Only the root element is returned; its XmlDocument stays reachable through
                    ' the element's OwnerDocument.
                    elementoXml = objDom.DocumentElement

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try

            Return elementoXml

        End Function

        ''' <summary>
        ''' Executa a serialização do objeto para XML.
        ''' </summary>
        ''' <param name="objArquivo"></param>
        ''' <param name="nameSpaceObj"></param>
        ''' <returns></returns>
        Public Function Serializar(ByVal objArquivo As Object, nameSpaceObj As String, prefixo As String) As System.Xml.XmlDocument

            Dim documentoXml As System.Xml.XmlDocument

            Try

                Try

                    Dim objSerializador As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador

                    Dim objStreamXml As System.IO.MemoryStream

                    objStreamXml = New System.IO.MemoryStream(objSerializador.Serializar(objArquivo, System.Text.Encoding.UTF8, False).GetBuffer)

                    'Carrega em uma estrutura DOM.
                    Dim objDom As New System.Xml.XmlDocument With {
                        .PreserveWhitespace = False
                    }
                    objDom.Load(objStreamXml)
                    ' Returns the full document, unlike the generic overload, which returns only
                    ' its root element.
                    documentoXml = objDom

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try

            Return documentoXml

        End Function

        ''' <summary>
        ''' Executa a serialização do objeto para XML.
        ''' </summary>
        ''' <param name="objArquivo"></param>
        ''' <returns>XmlDocument</returns>
        Public Function Serializar(ByVal objArquivo As Object) As System.Xml.XmlDocument

            Dim documentoXml As System.Xml.XmlDocument

            Try

                Try

                    Dim objSerializador As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador

                    Dim objStreamXml As System.IO.MemoryStream

                    objStreamXml = New System.IO.MemoryStream(objSerializador.Serializar(objArquivo, System.Text.Encoding.UTF8, False).GetBuffer)

                    'Carrega em uma estrutura DOM.
                    Dim objDom As New System.Xml.XmlDocument With {
                        .PreserveWhitespace = False
                    }
                    objDom.Load(objStreamXml)
                    documentoXml = objDom

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                Throw
            End Try

            Return documentoXml

        End Function

        ''' <summary>
        ''' Executa a Desserialização do objeto para o XML.
        ''' </summary>
        ''' <param name="elementoXML"></param>
        ''' <param name="objRetorno"></param>
        ''' <returns>Objeto populado.</returns>
        Public Function Deserializa(ByVal elementoXML As System.Xml.XmlElement, objRetorno As Object) As Object

            ' Created before the call so the helper can receive it; it is the exception thrown on
            ' any failure below.
            Dim objException = New System.Exception

            Try

                Dim serializador As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador()

                ' If elementoXML is Nothing, reading OuterXml raises a NullReferenceException,
                ' which the catch replaces with objException.
                serializador.Deserializar(elementoXML.OuterXml, objRetorno, objException)

                ' Deserializa takes objRetorno ByVal, so if the helper replaces the instance
                ' instead of filling it, the caller sees the new object only through this return
                ' value.
                Deserializa = objRetorno

            Catch ex As Exception
                ' Throws objException rather than the caught ex, so the caller receives whatever
                ' the helper put into that instance and not the original error.
                Throw objException
            End Try

        End Function

    End Class
End Namespace
