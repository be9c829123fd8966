' Builds SoapException objects whose SOAP detail element carries a message, description, source
' and numeric exception type. It adds one nested detail element for each exception in the
' inner-exception chain. Every public overload leads into the six-argument GetSoapException, which
' calls GetDetailNode for the top level and for each inner exception. Actor and source that are
' not given become empty strings, and the type defaults to SystemException.
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace SoapExceptionWrapper
Public Class SoapExceptionEngine

    ''' <summary>
    ''' Private constructor: the class is used only through its shared functions.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function GetSoapException(ByVal message As String, ByVal description As String, ByVal innerException As Exception, ByVal actor As String, ByVal source As String, ByVal ExceptionType As EnumExceptionType) As SoapException
        Dim doc As New XmlDocument()
        ' Kept because innerException is reused as the loop cursor below; the original is what
        ' gets passed to the SoapException.
        Dim originalInnerException As Exception = innerException
        Dim detailNode As XmlNode = GetDetailNode(doc, message, description, source, ExceptionType)
        If innerException IsNot Nothing Then
            ' Inner levels use the exception's stack trace as their description.
            Dim innerNode As XmlNode = GetDetailNode(doc, innerException.Message, innerException.StackTrace, innerException.Source, ExceptionType)
            detailNode.AppendChild(innerNode)
            ' Each level is appended under the previous one, giving nesting rather than siblings.
            ' For X wrapping Y, the top detail contains detail(X), which contains detail(Y).
            Dim parentNode As XmlNode = innerNode
            innerException = innerException.InnerException
            Do While innerException IsNot Nothing
                innerNode = GetDetailNode(doc, innerException.Message, If(innerException.StackTrace, String.Empty).Trim(), innerException.Source, ExceptionType)
                parentNode.AppendChild(innerNode)
                parentNode = innerNode
                innerException = innerException.InnerException
            Loop
        End If
        ' Reported with the server fault code.
        Return New SoapException(message, SoapException.ServerFaultCode, actor, detailNode, originalInnerException)
    End Function

    Private Shared Function GetDetailNode(ByVal doc As XmlDocument, ByVal message As String, ByVal description As String, ByVal source As String, ByVal ExcepType As EnumExceptionType) As XmlNode
        ' Every node is created from the same XmlDocument because AppendChild rejects nodes that
        ' belong to another document. The element uses SoapException's detail name and namespace
        ' at every level.
        Dim detailNode As XmlNode = doc.CreateNode(XmlNodeType.Element, SoapException.DetailElementName.Name, SoapException.DetailElementName.Namespace)
        Try
            Dim sourceNode As XmlNode = doc.CreateNode(XmlNodeType.Element, "source", Nothing)
            Dim sourceText As XmlNode = doc.CreateNode(XmlNodeType.Text, "sourcetext", Nothing)
            sourceText.Value = source
            sourceNode.AppendChild(sourceText)

            Dim typeNode As XmlNode = doc.CreateNode(XmlNodeType.Element, "ExceptionType", Nothing)
            Dim typeText As XmlNode = doc.CreateNode(XmlNodeType.Text, "ExceptionTypeText", Nothing)
            ' Written as the enum's integer value, not its name.
            typeText.Value = CStr(CInt(ExcepType))
            typeNode.AppendChild(typeText)

            Dim messageNode As XmlNode = doc.CreateNode(XmlNodeType.Element, "message", Nothing)
            Dim messageText As XmlNode = doc.CreateNode(XmlNodeType.Text, "messagetext", Nothing)
            messageText.Value = message
            messageNode.AppendChild(messageText)

            Dim descriptionNode As XmlNode = doc.CreateNode(XmlNodeType.Element, "description", Nothing)
            Dim descriptionText As XmlNode = doc.CreateNode(XmlNodeType.Text, "descriptiontext", Nothing)
            descriptionText.Value = description
            descriptionNode.AppendChild(descriptionText)

            ' Children are appended in this fixed order, whatever order they were created in.
            detailNode.AppendChild(messageNode)
            detailNode.AppendChild(descriptionNode)
            detailNode.AppendChild(sourceNode)
            detailNode.AppendChild(typeNode)
            Return detailNode
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal description As String, ByVal innerException As Exception) As SoapException
        Return GetSoapException(message, description, innerException, String.Empty, String.Empty, EnumExceptionType.SystemException)
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal description As String, ByVal innerException As Exception, ByVal source As String) As SoapException
        Return GetSoapException(message, description, innerException, String.Empty, source, EnumExceptionType.SystemException)
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal description As String, ByVal source As String) As SoapException
        Return GetSoapException(message, description, Nothing, source)
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal innerException As Exception) As SoapException
        Return GetSoapException(message, String.Empty, innerException)
    End Function

    Public Shared Function GetSoapException(ByVal message As String) As SoapException
        ' Resolves to the (message, source) overload, so description and source are both empty and
        ' there is no inner exception.
        Return GetSoapException(message, String.Empty)
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal source As String) As SoapException
        Return GetSoapException(message, String.Empty, source)
    End Function

    Public Shared Function GetSoapException(ByVal message As String, ByVal ExceptionType As EnumExceptionType) As SoapException
        ' Sets the exception type and leaves every other field empty, with no inner exception.
        Return GetSoapException(message, String.Empty, Nothing, String.Empty, String.Empty, ExceptionType)
    End Function

End Class
End Namespace
