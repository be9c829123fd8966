' Supplies Web API help-page text for controllers, actions, parameters and responses from the
' compiler's XML documentation file, which is loaded once into a navigator when the provider is
' built. Each lookup turns a descriptor into a documentation member ID (T: for types, M: for
' methods with their parameter type list) and finds the matching member element. It then takes
' that element's summary, param or returns child, with whitespace trimmed. Without the file, or
' for actions that are not reflected methods, every lookup yields Nothing.
Imports System.IO
Imports System.Reflection
Imports System.Web.Http.Controllers
Imports System.Web.Http.Description
Imports System.Xml.XPath

''' <summary>
''' Documentation of controllers, actions and parameters read from the XML documentation file
''' bin\{projeto}.xml of the running site. A missing file documents nothing.
''' </summary>
Public Class ContextVersionedXmlDocumentationProvider
    Implements IDocumentationProvider

    Private ReadOnly documento As XPathNavigator

    Public Sub New(projeto As String)
        Dim caminho = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bin", projeto & ".xml")
        ' The file is read only here, so a file added later is not seen until a new provider is
        ' created.
        If File.Exists(caminho) Then documento = New XPathDocument(caminho).CreateNavigator()
    End Sub

    Public Function GetDocumentation(controllerDescriptor As HttpControllerDescriptor) As String Implements IDocumentationProvider.GetDocumentation
        Return Resumo(Membro("T:" & NomeTipo(controllerDescriptor.ControllerType)))
    End Function

    Public Function GetDocumentation(actionDescriptor As HttpActionDescriptor) As String Implements IDocumentationProvider.GetDocumentation
        Return Resumo(Membro(NomeMetodo(actionDescriptor)))
    End Function

    Public Function GetDocumentation(parameterDescriptor As HttpParameterDescriptor) As String Implements IDocumentationProvider.GetDocumentation
        Dim metodo = Membro(NomeMetodo(parameterDescriptor.ActionDescriptor))
        If metodo Is Nothing Then Return Nothing
        ' The parameter is matched by its declared name, so an action with no param tag for it
        ' yields Nothing.
        Return Texto(metodo.SelectSingleNode($"param[@name='{parameterDescriptor.ParameterName}']"))
    End Function

    Public Function GetResponseDocumentation(actionDescriptor As HttpActionDescriptor) As String Implements IDocumentationProvider.GetResponseDocumentation
        Dim metodo = Membro(NomeMetodo(actionDescriptor))
        If metodo Is Nothing Then Return Nothing
        Return Texto(metodo.SelectSingleNode("returns"))
    End Function

    Private Function Membro(nome As String) As XPathNavigator
        If documento Is Nothing OrElse nome Is Nothing Then Return Nothing
        Return documento.SelectSingleNode($"/doc/members/member[@name='{nome}']")
    End Function

    Private Shared Function Resumo(membro As XPathNavigator) As String
        If membro Is Nothing Then Return Nothing
        Return Texto(membro.SelectSingleNode("summary"))
    End Function

    Private Shared Function Texto(no As XPathNavigator) As String
        ' Value joins the text of all descendants, so nested elements give only their text, not
        ' their markup or attributes; Trim drops the surrounding line breaks and indentation.
        If no IsNot Nothing Then Return no.Value.Trim()
        Return Nothing
    End Function

    Private Shared Function NomeMetodo(actionDescriptor As HttpActionDescriptor) As String
        Dim reflected = TryCast(actionDescriptor, ReflectedHttpActionDescriptor)
        If reflected Is Nothing Then Return Nothing
        Dim metodo As MethodInfo = reflected.MethodInfo
        Dim nome = $"M:{NomeTipo(metodo.DeclaringType)}.{metodo.Name}"
        Dim parametros = metodo.GetParameters()
        ' A parameterless method gets no parentheses, as in M:Ns.Ctl.Listar, while Obter(Integer,
        ' String) becomes M:Ns.Ctl.Obter(System.Int32,System.String).
        If parametros.Length > 0 Then nome &= "(" & String.Join(",", parametros.Select(Function(p) NomeTipo(p.ParameterType))) & ")"
        Return nome
    End Function

    Private Shared Function NomeTipo(tipo As Type) As String
        If tipo.IsGenericType Then
            Dim nome = tipo.GetGenericTypeDefinition().FullName
            ' FullName of a generic definition ends in a backtick and arity, e.g.
            ' System.Collections.Generic.List`1; cutting at the backtick and adding the arguments
            ' in braces turns List(Of String) into System.Collections.Generic.List{System.String}.
            nome = nome.Substring(0, nome.IndexOf("`"c))
            Return nome & "{" & String.Join(",", tipo.GetGenericArguments().Select(AddressOf NomeTipo)) & "}"
        End If
        ' Nested types appear in FullName with a plus, as in Outer+Inner, while documentation IDs
        ' use a dot.
        Return tipo.FullName.Replace("+"c, "."c)
    End Function
End Class
