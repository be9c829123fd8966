' Turns a SoapException into readable fields. The constructor hands the fault's detail node to
' ReadDetail, which builds a Detail from direct child elements and recurses into a nested detail
' element to fill InnerException. GetText is the only XML reader both use. If there is no message
' element, a Detail is built from the exception's own Message and Source, and every property then
' reads from that single _detail.
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace SoapExceptionWrapper
''' <summary>
''' Reads back the detail block that SoapExceptionEngine writes into a SOAP fault: message,
''' description, source and exception type, with nested inner details.
''' </summary>
Public Class SoapExceptionHelper

    Private _detail As Detail
    ''' <summary>
    ''' Stays Nothing unless the fault carried an ExceptionType element, even though the Detail
    ''' always holds a type.
    ''' </summary>
    Private _ExceptionType As EnumExceptionType?

    ''' <summary>
    ''' A fault whose detail carries no ExceptionType element leaves ExceptionType as Nothing and
    ''' Message as the fault's own message.
    ''' </summary>
    Public Sub New(ByVal soapException As SoapException)
        If soapException.Detail IsNot Nothing Then
            _detail = ReadDetail(soapException.Detail)
            If _detail IsNot Nothing AndAlso GetText(soapException.Detail, "ExceptionType") IsNot Nothing Then
                _ExceptionType = _detail.ExceptionType
            End If
        End If
        If _detail Is Nothing Then
            ' Here the Detail holds SystemException, yet the ExceptionType property stays Nothing.
            _detail = New Detail(soapException.Message, String.Empty, soapException.Source, EnumExceptionType.SystemException)
        End If
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return _detail.Message
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return _detail.Description
        End Get
    End Property

    Public ReadOnly Property Source() As String
        Get
            Return _detail.Source
        End Get
    End Property

    Public ReadOnly Property ExceptionType() As EnumExceptionType?
        Get
            Return _ExceptionType
        End Get
    End Property

    Public ReadOnly Property InnerException() As Detail
        Get
            Return _detail.InnerException
        End Get
    End Property

    Private Shared Function ReadDetail(ByVal node As XmlNode) As Detail
        Dim message As String = GetText(node, "message")
        ' Without a message the node is not treated as a detail, and the constructor falls back to
        ' the exception's own text.
        If message Is Nothing Then Return Nothing
        Dim tipo As EnumExceptionType = EnumExceptionType.SystemException
        Dim strTipo As String = GetText(node, "ExceptionType")
        Dim intTipo As Integer
        ' Text that fails to parse, such as "abc", keeps SystemException; any integer is cast as
        ' it stands, even one that no enum member defines.
        If strTipo IsNot Nothing AndAlso Integer.TryParse(strTipo, intTipo) Then tipo = CType(intTipo, EnumExceptionType)
        Dim result As New Detail(message, GetText(node, "description"), GetText(node, "source"), tipo)
        For Each child As XmlNode In node.ChildNodes
            ' Only the first nested detail element is read; a deeper one is reached through the
            ' recursion, which gives a chain.
            If child.LocalName = SoapException.DetailElementName.Name Then
                result.SetInnerException(ReadDetail(child))
                Exit For
            End If
        Next
        Return result
    End Function

    Private Shared Function GetText(ByVal node As XmlNode, ByVal name As String) As String
        For Each child As XmlNode In node.ChildNodes
            ' The first match wins, and an empty element gives "", which counts as present, unlike
            ' Nothing.
            If child.NodeType = XmlNodeType.Element AndAlso child.LocalName = name Then Return child.InnerText
        Next
        Return Nothing
    End Function

End Class
End Namespace
