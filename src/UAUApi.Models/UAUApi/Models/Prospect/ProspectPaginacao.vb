' Paged result pairing an integer totalRegistros with a list of ProspectPaginacaoModel rows.
Namespace UAUApi.Models.Prospect
Public Class ProspectPaginacao
    Public Property totalRegistros As Integer
    ''' <summary>
    ''' Initialised to an empty list, so a new instance exposes no Nothing reference.
    ''' </summary>
    Public Property prospects As New List(Of ProspectPaginacaoModel)
End Class

''' <summary>
''' Row of a page: prospect number, dates, name, CPF_ppt and optional person codes.
''' </summary>
Public Class ProspectPaginacaoModel
    Public Property Num_ppt As Integer
    Public Property DataCad_ppt As DateTime?
    Public Property Nome_ppt As String
    Public Property CPF_ppt As String
    Public Property DataAcomp_ppa As DateTime?
    Public Property CodPes_ppt As Integer?
    Public Property CodPesRespons_ppt As Integer?
    Public Property Nome_pes As String
End Class
End Namespace
