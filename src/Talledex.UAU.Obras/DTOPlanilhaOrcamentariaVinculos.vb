''' <summary>
''' Flat data record exposed to COM through ComClass, carrying one row's values and links with no
''' logic of its own; callers set each property after construction.
''' </summary>
<ComClass()>
Public Class DTOPlanilhaOrcamentariaVinculos

    Public Property Item As String
    Public Property DescItem As String
    Public Property Servico As String
    Public Property DescServico As String
    Public Property UnidadeServico As String
    Public Property codInsumo As String
    Public Property DescInsumo As String
    Public Property UnidadeInsumo As String
    Public Property Num_cio As Integer
    Public Property Pai As String
    Public Property Origem As String
    Public Property CinsOrcaOrigem As String
    Public Property tipoDado As Byte
    Public Property Prod_pi As Integer
    Public Property Contrato_pi As Integer

    Public Property ItemPL As String
    Public Property ServPL As String
    Public Property InsumoPL As String
    Public Property NumPi_opi As Integer

    Public Property Nivel As Integer
    Public Property Total As Double
#Region "Constructor"

    ''' <summary>
    ''' Kept parameterless so COM clients can create instances; every property keeps its type
    ''' default until set, for example Nivel 0, Total 0 and Pai Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region
End Class
