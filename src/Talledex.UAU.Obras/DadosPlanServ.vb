''' <summary>
''' Adds two flags to PlanServInfo. Inserir and AtualizarQtde are independent, and both start False
''' on a new instance.
''' </summary>
Public Class DadosPlanServ
    Inherits Talledex.UAU.Repositorio.PlanServInfo

    ''' <summary>	
    ''' Indica se a inserção deve ser feita. Este atributo é utilizado no processamento mensal, onde parte das classes utilizadas são oriundas de geração de movimentações e outra parte é oriunda de importação. 
    ''' </summary>
    Private _inserir As Boolean
    Public Property Inserir() As Boolean
        Get
            Return _inserir
        End Get
        Set(ByVal Value As Boolean)
            _inserir = Value
        End Set
    End Property
    ''' <summary>Indica se quantidade será atualizada ou não</summary>
    Private _atualizarQtde As Boolean
    Public Property AtualizarQtde() As Boolean
        Get
            Return _atualizarQtde
        End Get
        Set(ByVal Value As Boolean)
            _atualizarQtde = Value
        End Set
    End Property
End Class
