''' <summary>
''' Thrown by the table classes when the values given for a row are not valid; the message names
''' the fields at fault.
''' </summary>
Public Class ExceptionValoresInvalidos
    Inherits ApplicationException

    ''' <summary>
    ''' Every message from this type starts with this text.
    ''' </summary>
    Const strMensagem As String = "Os valores informados não são válidos! "

    Public Sub New()
        MyBase.New(strMensagem)
    End Sub

    Public Sub New(Optional ByVal ComplementoMessage As String = "", Optional ByVal strCamposInvalidos As String = "")
        MyBase.New(strMensagem & Environment.NewLine & ComplementoMessage & " Campos com valores inválidos : " & strCamposInvalidos & vbCrLf)
    End Sub
End Class
