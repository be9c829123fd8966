' Renders the head part of a page from two lists: elements rendered through ElementoPagina and
' script functions rendered through FuncaoPagina. RetornaHeadPagina wraps only the element markup,
' while RetornaFuncoesPagina produces the function text on its own. Both lists must be assigned
' before they are read, because the class never creates them.
Namespace Html.Gerador
<Runtime.InteropServices.ComVisible(False)>
Public Class HeadPagina

    Public Property ListaElementoHead As Generic.List(Of Gerador.ElementoPagina)

    ReadOnly Property RetornaElementosPagina As String
        Get
            Dim retorno As New Text.StringBuilder
            Dim retornoObj As String = ""

            'Define os elementos html
            For Each Elem As Gerador.ElementoPagina In Me.ListaElementoHead
                retornoObj = Elem.RetornaElemento

                ' A single element with no tag name empties the whole result, not just its own
                ' entry.
                If String.IsNullOrEmpty(retornoObj) Then
                    Return String.Empty
                Else
                    retorno.AppendLine(retornoObj)
                End If
            Next

            Return retorno.ToString
        End Get
    End Property

    Public Property ListaFuncoesHead As Generic.List(Of Gerador.FuncaoPagina)

    ReadOnly Property RetornaFuncoesPagina As String
        Get
            Dim retorno As New Text.StringBuilder
            Dim retornoObj As String = ""

            'Define as funções javascript
            For Each objFunc As Gerador.FuncaoPagina In Me.ListaFuncoesHead
                ' RetornaFuncao only comes back empty for a javascript-typed function that lacks
                ' its name or its body.
                retornoObj = objFunc.RetornaFuncao
                ' The same all-or-nothing rule applies: one empty function empties the whole list.
                ' Each line reads "function f(a,b)..." for a function f.
                If String.IsNullOrEmpty(retornoObj) Then
                    Return String.Empty
                Else
                    retorno.AppendLine(String.Format("function {0} ", retornoObj))
                End If
            Next

            Return retorno.ToString
        End Get
    End Property

    ReadOnly Property RetornaHeadPagina As String
        Get
            Dim Head As String = ""

            'Define os elementos
            Head = RetornaElementosPagina

            If String.IsNullOrEmpty(Head) Then
                Return String.Empty
            End If

            ' An empty element list gives an empty head rather than an empty tag pair.
            Return String.Format("<Head> {0} </Head>", Head)
        End Get
    End Property
End Class
End Namespace
