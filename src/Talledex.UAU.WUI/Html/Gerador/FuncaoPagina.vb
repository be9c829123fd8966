' Builds the text of a script function from a name, a parameter list and a body whose "<name>"
' placeholders are filled from parameter values. Callers set the name, parameters, body and
' TipoFuncao, then read RetornaFuncao, which joins the parameter names and appends the filled
' body. HeadPagina prefixes each result with "function", and HtmlPagina reuses the same parameter
' list to fill placeholders in the page body.
Namespace Html.Gerador
<Runtime.InteropServices.ComVisible(False)>
Public Class FuncaoPagina
    Private nomeFuncaoValue As String
    Private paramFuncValue As New Generic.List(Of Gerador.ParametroFuncao)
    Private conteudoFuncValue As String

    WriteOnly Property NomeFuncao As String
        Set(value As String)
            Me.nomeFuncaoValue = value
        End Set
    End Property
    WriteOnly Property SetaParametrosFuncao As Generic.List(Of Gerador.ParametroFuncao)
        Set(value As Generic.List(Of Gerador.ParametroFuncao))
            Me.paramFuncValue = value
        End Set
    End Property

    ReadOnly Property GetNomesParametros As String
        Get
            ' Parameter names are joined with commas: parameters a and b give "a,b", and an empty
            ' list gives an empty string.
            If Me.paramFuncValue.Count = 1 Then
                Return Me.paramFuncValue.FirstOrDefault.NomeParametroFuncao
            ElseIf Me.paramFuncValue.Count = 0 Then
                Return String.Empty
            Else
                Dim retorno As String = ""
                For Each objParam As Gerador.ParametroFuncao In Me.paramFuncValue
                    retorno &= objParam.NomeParametroFuncao & ","
                Next
                Return retorno.Substring(0, retorno.Length - 1)
            End If
        End Get
    End Property

    ReadOnly Property GetParametrosFuncao As Generic.List(Of Gerador.ParametroFuncao)
        Get
            Return Me.paramFuncValue
        End Get
    End Property

    WriteOnly Property ConteudoFuncao As String
        Set(value As String)
            Me.conteudoFuncValue = value
        End Set
    End Property

    ReadOnly Property GetConteudoFuncao As String
        Get
            For Each objParam As Gerador.ParametroFuncao In Me.paramFuncValue
                If String.IsNullOrEmpty(objParam.ValorParametroFuncao) Then
                Else
                    ' The replacement is written back into the stored body, so it persists across
                    ' later reads; parameters with an empty value leave their placeholder
                    ' untouched.
                    Me.conteudoFuncValue = Me.conteudoFuncValue.Replace("<" & objParam.NomeParametroFuncao & ">", objParam.ValorParametroFuncao)
                End If
            Next

            Return Me.conteudoFuncValue
        End Get
    End Property

    ReadOnly Property RetornaFuncao As String
        Get
            Dim conteudoFunc As String = Me.GetConteudoFuncao
            Dim nomeParam As String = Me.GetNomesParametros

            ' Only a javascript function with no name or no body yields empty; a jQuery one always
            ' renders, e.g. name f with parameters a and b gives "f(a,b);" and leaves out the
            ' body.
            If (String.IsNullOrEmpty(nomeFuncaoValue) Or String.IsNullOrEmpty(conteudoFunc)) And TipoFuncao = EnumTipoFuncao.javascript Then
                Return String.Empty
            Else
                Return nomeFuncaoValue & "(" & nomeParam & ")" & IIf(TipoFuncao = EnumTipoFuncao.jQuery, ";", conteudoFunc)
            End If
        End Get
    End Property

    Enum EnumTipoFuncao
        javascript
        jQuery
    End Enum

    Public Property TipoFuncao As EnumTipoFuncao
End Class
End Namespace
