' Models one atendimento record with its category, description, person, company, site, unit and
' dates. Newtonsoft JsonIgnore marks the fields clients can neither send nor receive, and
' DataAnnotations Required marks the fields clients must supply.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace UAUApi.Models.Atendimento
Public Class Atendimento
    ''' <summary>
    ''' JsonIgnore drops a posted value and leaves this out of JSON output, so after deserialization
    ''' it stays 0 unless code sets it.
    ''' </summary>
    <JsonIgnore()>
    Public Property num_atd() As Integer
    <Required()>
    Public Property codcateg_atd() As String
    <Required()>
    Public Property descr_atd() As String
    Public Property usrrespon_atd() As String
    Public Property usrcad_atd() As String
    Public Property numccm_atd() As Integer
    <JsonIgnore()>
    Public Property status_atd() As Byte
    <JsonIgnore()>
    Public Property datafim_atd() As DateTime?
    <Required()>
    Public Property codpes_atd() As Integer
    <Required()>
    Public Property retoraten_atd() As Byte
    ''' <summary>
    ''' The nullable company, site, unit and period fields let a record be created without linking
    ''' to any of them.
    ''' </summary>
    Public Property empresa_atd() As Short?
    Public Property obra_atd() As String
    Public Property produnid_atd() As Integer?
    Public Property numper_atd() As Integer?
    ''' <summary>
    ''' This is a non-nullable DateTime and is never read from JSON, so a deserialized record holds
    ''' DateTime.MinValue here until code assigns a date.
    ''' </summary>
    <JsonIgnore()>
    Public Property dataprevista_atd() As DateTime
    ''' <summary>
    ''' Required is paired with a non-nullable date, so an omitted JSON value deserializes to
    ''' DateTime.MinValue.
    ''' </summary>
    <Required()>
    Public Property datacad_atd() As DateTime
    <JsonIgnore()>
    Public Property obscancel_atd() As String
    <JsonIgnore()>
    Public Property usrcancel_atd() As String
    <JsonIgnore()>
    Public Property numvtwf_atd() As Integer?
    <JsonIgnore()>
    Public Property anexos_atd() As Byte?
    Public Property reincidente_atd() As Boolean?
    Public Property vlrmaoobra_atd() As Double?
    Public Property tipo_atd() As Byte?

End Class
End Namespace
