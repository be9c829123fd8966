' Holds one prospect's main record as plain properties, with no logic.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace UAUApi.Models.Prospect
Public Class Prospect
    ''' <summary>
    ''' This Integer can't be Nothing and reads 0 when unset, so an unassigned number looks the same
    ''' as an explicit zero.
    ''' </summary>
    Public Property numeroProspect As Integer
    Public Property nomeProspect As String
    ''' <summary>
    ''' Byte? holds 0 to 255 or Nothing.
    ''' </summary>
    Public Property naturezaJuridica As Byte?
    Public Property cpfCnpj As String
    Public Property dataCadastro As Date?
    Public Property usuarioCadastro As String
    Public Property dataNascimento As Date?
    Public Property email As String
    Public Property canalComunicacao As Integer?
    Public Property numeroResponsavel As Integer?
    Public Property numeroCliente As Integer?

    Public Property contato As String
    Public Property anexo As Byte?
    Public Property veiculoDivulgacao As Short?
    Public Property localAtendimento As Short?
End Class
End Namespace
