''' <summary>
''' Groups a DIEF declaration's records and names its file: "DIEF_", the number Val reads from
''' RegContrib.IncEstadual.Valor with dots and commas removed, "_", PeriodoReferencia.Valor and
''' ".txt". RegContrib must therefore be set before the name is read.
''' </summary>
Public Class DIEFRecolhimentoNormal_PA
    Inherits DIEFbase

    Public Property RegContrib() As RegContrib
    Public Property RegLivAp() As List(Of RegLivAp)
    Public Property RegDAI() As RegDAI
    Public Property RegCAI() As RegCAI
    Public Property RegApuracao() As RegApuracao

    Public Overrides ReadOnly Property getNomeArquivo() As String
        Get
            Return ("DIEF_" & Val(Me.RegContrib.IncEstadual.Valor)).Replace(".", "").Replace(",", "") & ("_" & Me.RegContrib.PeriodoReferencia.Valor & ".txt")
        End Get
    End Property

End Class
