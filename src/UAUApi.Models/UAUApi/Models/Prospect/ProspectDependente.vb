' Holds one dependent record tied to a prospect. Every property is nullable, both numbers
' included, so any of them may be Nothing.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace UAUApi.Models.Prospect
Public Class ProspectDependente

    Public Property numProspect As Integer?
    Public Property numDependente As Integer?
    Public Property dataCasamento As Date?
    Public Property cartorio As String
    Public Property usuarioCadastrou As String
    Public Property codGrauParentesco As Byte?
    Public Property dataCadastro As Date?
End Class
End Namespace
