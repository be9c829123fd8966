''' <summary>
''' Carries the same Inserir flag as the other monthly-processing classes. It starts False on a new
''' instance.
''' </summary>
Public Class InsumoMesDescDestino
    Inherits UAU.Repositorio.InsumoMesDescInfo

    Private _inserir As Boolean
    ''' <summary>	
    ''' Indica se a inserção deve ser feita. Este atributo é utilizado no processamento mensal, onde parte das classes utilizadas são oriundas de geração de movimentações e outra parte é oriunda de importação.
    ''' </summary>
    Public Property Inserir() As Boolean
        Get
            Return _inserir
        End Get
        Set(ByVal Value As Boolean)
            _inserir = Value
        End Set
    End Property
End Class
