' Person document record in which the owner code, document type and registration text are marked
' Required. The other fields are optional, apart from the last-change date and user.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class PessoasDoc

        ''' <summary>
        ''' Required never fails on an Integer, so an omitted code passes validation as 0.
        ''' </summary>
        <Required()>
        Public Property codpes_doc As Integer

        <Required()>
        Public Property tipo_doc As Byte
        ''' <summary>
        ''' Fails validation when Nothing, empty or only whitespace.
        ''' </summary>
        <Required()>
        Public Property registro_doc As String

        Public Property orgaoemissor_doc As String
        Public Property codnacao_doc As String
        Public Property uf_doc As String
        Public Property dataemissao_doc As DateTime?
        Public Property datavalidade_doc As DateTime?
        Public Property categoria_doc As String
        Public Property zonaeleit_doc As String
        Public Property secao_doc As String
        ''' <summary>
        ''' Short? holds -32768 through 32767 or no value.
        ''' </summary>
        Public Property tipoentclasse_doc As Short?
        Public Property seqconselho_doc As String
        ''' <summary>
        ''' A non-nullable DateTime, so if it is unset it reads as DateTime.MinValue, unlike the
        ''' nullable dates above.
        ''' </summary>
        Public Property dataalt_doc As DateTime
        Public Property usralt_doc As String

    End Class

End Namespace
