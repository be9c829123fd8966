''' <summary>
''' The address entered with a work accident report (CAT); GerCat.ValidarGravacaoCAT requires its
''' CEP for an accident in Brazil, at a third party's place or in a rural area.
''' </summary>
Public Class DTODadosDoEndereco
    Public Property CEP As String
End Class
