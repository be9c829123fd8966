''' <summary>
''' Extends Repositorio.PlanInsumoPadraoInfo with four more values held in plain pass-through
''' properties that accept anything stored and start at 0 or Nothing. It exposes the type to COM
''' through ComClass with an empty public parameterless constructor. The contract and item values
''' are Strings here, while DadosEstoqueRequisicao keeps its contract as an Integer.
''' </summary>
<ComClass()>
Public Class InsumoPlanPadrao
    Inherits Repositorio.PlanInsumoPadraoInfo
#Region "COMClass"

    Sub New()
    End Sub
#End Region

#Region "Propriedades Específicas do Insumo Padrão"

    Private _Prod_pi As Integer
    Public Property Prod_pi As Integer
        Get
            Return _Prod_pi
        End Get
        Set(value As Integer)
            _Prod_pi = value
        End Set
    End Property

    Private _Contrato_pi As String
    Public Property Contrato_pi As String
        Get
            Return _Contrato_pi
        End Get
        Set(value As String)
            _Contrato_pi = value
        End Set
    End Property

    Private _Item_pi As String
    Public Property Item_pi As String
        Get
            Return _Item_pi
        End Get
        Set(value As String)
            _Item_pi = value
        End Set
    End Property

    Private _Serv_pi As String
    Public Property Serv_pi As String
        Get
            Return _Serv_pi
        End Get
        Set(value As String)
            _Serv_pi = value
        End Set
    End Property

#End Region

End Class
