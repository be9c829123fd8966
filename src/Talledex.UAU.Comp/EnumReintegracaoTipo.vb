''' <summary>
''' Kinds of reinstatement as eSocial's S-2298 codes them (tpReint): 1 by a court or
''' administrative decision, 2 by amnesty, 3 reversion and 4 reconduction of a civil servant,
''' 5 reinclusion of a soldier, 9 other.
''' </summary>
Public Class EnumReintegracaoTipo

    Public Shared ReadOnly Property JudicialOuAdministrativa As New EnumeradorBase(1, "Reintegração por decisão judicial ou administrativa")
    Public Shared ReadOnly Property PorAnistiaLegal As New EnumeradorBase(2, "Reintegração por anistia legal")
    Public Shared ReadOnly Property ReversaoServidorPublico As New EnumeradorBase(3, "Reversão de servidor público")
    Public Shared ReadOnly Property ReconducaoServidorPublico As New EnumeradorBase(4, "Recondução de servidor público")
    Public Shared ReadOnly Property ReinclusaoMilitar As New EnumeradorBase(5, "Reinclusão de militar")
    Public Shared ReadOnly Property Outros As New EnumeradorBase(9, "Outros")

End Class
