''' <summary>
''' The two flags are independent, so either, both or neither may be set. Both start False on a new
''' instance.
''' </summary>
Public Class PlanTotalDestino
    Inherits UAU.Repositorio.PlanTotalInfo

    Private _atualizarTotal As Boolean
    Private _atualizarPeriodo As Boolean

    ''' <summary>Atualiza os totais de qtComp e/ou qtMedido. Caso contrário, estes campos serão apenas duplicados
    ''' quando da inserção de um período de medição.</summary>
    Public Property AtualizarTotal() As Boolean
        Get
            Return _atualizarTotal
        End Get
        Set(ByVal Value As Boolean)
            _atualizarTotal = Value
        End Set
    End Property
    ''' <summary>indica se devem ser atualizados dados de períodos já existentes</summary>
    Public Property AtualizarPeriodo() As Boolean
        Get
            Return _atualizarPeriodo
        End Get
        Set(ByVal Value As Boolean)
            _atualizarPeriodo = Value
        End Set
    End Property
End Class
