Imports System.ComponentModel.DataAnnotations
Imports System.Text

''' <summary>
''' Classe para validar objetos.
''' </summary>
Public Class ValidadorPropriedades(Of T)

    ''' <summary>
    ''' Valida um determinado objeto conforme a estrutura criada em seus atributos.
    ''' </summary>
    ''' <param name="objeto">Objeto a ser validado.</param>
    ''' <param name="mensagemErro">Lista das mensagens de erro.</param>
    ''' <returns>Retorna uma string com as mensagens de erro separadas por vírgula.</returns>
    ''' <remarks></remarks>
    Public Function Validar(objeto As T, ByRef mensagemErro As StringBuilder) As Boolean
        Dim campos As New ValidationContext(objeto, Nothing, Nothing)
        Dim resultado As New List(Of ValidationResult)
        ' Always replaced with a new builder, even when the object is valid.
        mensagemErro = New StringBuilder

        ' Passing True runs every validation attribute; otherwise only Required would be checked.
        Validator.TryValidateObject(objeto, campos, resultado, true)

        For Each e In resultado : mensagemErro.AppendLine(e.ErrorMessage) : Next

        ' True only when no rule failed. Each failure message is on its own line.
        Return Not resultado.Any()
    End Function
End Class
