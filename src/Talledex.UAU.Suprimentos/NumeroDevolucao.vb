' Pairs a process number and a return number with the AcaoDevolucao action to apply to them, as a
' plain mutable holder; the import supplies that enumeration.
Imports Talledex.UAU.Suprimentos.Enumeradores

Public Class NumeroDevolucao
    Private _processo As Int32
    Public Property Processo() As Int32
        Get
            Return _processo
        End Get
        Set(value As Int32)
            _processo = value
        End Set
    End Property

    Private _numero As Int32
    Public Property Numero As Int32
        Get
            Return _numero
        End Get
        Set(value As Int32)
            _numero = value
        End Set
    End Property

    Private _acao As AcaoDevolucao
    Public Property Acao As AcaoDevolucao
        Get
            Return _acao
        End Get
        Set(value As AcaoDevolucao)
            _acao = value
        End Set
    End Property

End Class
