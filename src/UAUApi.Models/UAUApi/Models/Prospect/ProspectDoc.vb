' Holds one prospect document record, which DataAnnotations validation rejects unless
' tipoProspect, registro and usuarioAlterou are present.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace UAUApi.Models.Prospect
Public Class ProspectDoc
    Public Property numProspect As Integer?
    ''' <summary>
    ''' Nullable, so a missing value fails Required instead of passing as 0.
    ''' </summary>
    <Required()>
    Public Property tipoProspect As Byte?
    <Required()>
    Public Property registro As String
    Public Property orgaoEmissor As String
    Public Property codigoNacao As String
    Public Property UF As String
    Public Property dataCadastro As Date?
    Public Property dataValidade As Date?
    ''' <summary>
    ''' Newtonsoft.Json skips this property both ways, so a deserialized instance leaves it Nothing
    ''' until code assigns it.
    ''' </summary>
    <JsonIgnore>
    Public Property dataAlteracao As Date?
    <Required()>
    Public Property usuarioAlterou As String
End Class
End Namespace
