''' <summary>
''' Pairs one Parc_ProcInfo record, created new so parcelas starts non-Nothing, with a string
''' capAcrescimo. Both properties store and return values without checks or conversion.
''' </summary>
Public Class ParcelasManutencao
    Private _parcProc As New Repositorio.Parc_ProcInfo
    Private _capAcrescimo As String

    Public Property parcelas() As Talledex.UAU.Repositorio.Parc_ProcInfo
        Get
            Return _parcProc
        End Get
        Set(ByVal value As Repositorio.Parc_ProcInfo)
            _parcProc = value
        End Set
    End Property

    Public Property capAcrescimo() As String
        Get
            Return _capAcrescimo
        End Get
        Set(ByVal value As String)
            _capAcrescimo = value
        End Set
    End Property
End Class
