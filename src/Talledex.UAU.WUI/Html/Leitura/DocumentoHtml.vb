' Loads an HTML string into a hidden WinForms WebBrowser and keeps three views of it: the raw
' text, the browser's HtmlDocument and its root html element, which the parsing code reads.
' SetHtml must run before those properties return anything. Each call replaces the previous
' browser, and Dispose releases the current one.
Imports System.Windows.Forms
Namespace Html.Leitura

<Microsoft.VisualBasic.ComClass()>
Public Class DocumentoHtml
    Implements IDisposable

    Public ReadOnly Property HtmlCode As String
        Get
            Return HtmlCodeValue
        End Get
    End Property
    Private HtmlCodeValue As String
    <Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property RaizHtml As HtmlElement
        Get
            Return RaizHtmlValue
        End Get
    End Property
    Private RaizHtmlValue As HtmlElement
    <Runtime.InteropServices.ComVisible(False)>
    Public Property Html As HtmlDocument
        Get
            Return HtmlValue
        End Get
        Set(ByVal value As HtmlDocument)
            HtmlValue = value
        End Set
    End Property
    Private HtmlValue As HtmlDocument
    Private BrowserValue As WebBrowser

    Public Sub SetHtml(ByVal htmlString As String)
        Dim browser = New WebBrowser
        ' The earlier browser is disposed before its replacement is stored, so only one control is
        ' held at a time.
        If BrowserValue IsNot Nothing Then BrowserValue.Dispose()
        BrowserValue = browser

        browser.Navigate("about:blank")
        browser.ScriptErrorsSuppressed = True

        browser.Document.Write(htmlString)

        HtmlValue = browser.Document
        RaizHtmlValue = browser.Document.GetElementsByTagName("html")(0)
        ' The raw string is kept as given, for code that splits the source by lines instead of
        ' walking the DOM.
        HtmlCodeValue = htmlString
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Releases the hidden browser that holds the document and sets the disposed flag.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If BrowserValue IsNot Nothing Then
                    BrowserValue.Dispose()
                    BrowserValue = Nothing
                End If
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
