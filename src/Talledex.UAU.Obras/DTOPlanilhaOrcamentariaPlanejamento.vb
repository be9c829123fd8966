''' <summary>
''' Flat data record exposed to COM through ComClass, holding one row's values with no logic of its
''' own; callers fill the properties after creating it.
''' </summary>
<ComClass()>
Public Class DTOPlanilhaOrcamentariaPlanejamento

    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Prod_pi As Integer
    Public Property Contrato_pi As Integer
    Public Property NumPi As Integer
    Public Property ItemPL As String
    Public Property DescItemPL As String
    Public Property ServPL As String
    Public Property DescServicoPL As String
    Public Property UnidadeServicoPL As String
    Public Property InsumoPL As String
    Public Property DescInsumoPL As String
    Public Property UnidadeInsumoPL As String
    Public Property G1G2 As Byte
    Public Property ItemOrca As String
    Public Property ServicoOrca As String
    Public Property InsumoOrca As String
    Public Property TemVinculoOrca As Boolean
    Public Property TipoDado As Byte
    Public Property Total As Double
#Region "Constructor"

    ''' <summary>
    ''' COM creation needs a public constructor without arguments; it sets nothing, so strings start
    ''' as Nothing, numbers at 0 and TemVinculoOrca as False.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region
End Class
