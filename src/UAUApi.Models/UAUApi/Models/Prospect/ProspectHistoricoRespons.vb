' Row model keyed by two integers, holding a person code, start and end dates, notes and
' registering user.
Namespace UAUApi.Models.Prospect
Public Class ProspectHistoricoRespons
    Public Property numprosp_phr As Integer
    Public Property num_phr As Integer
    Public Property codpesrespons_phr As Integer
    Public Property datacad_phr As DateTime
    ''' <summary>
    ''' Nullable, unlike datacad_phr, so a row may carry no end date.
    ''' </summary>
    Public Property datafim_phr As DateTime?
    Public Property obs_phr As String
    Public Property usrcad_phr As String
End Class
End Namespace
