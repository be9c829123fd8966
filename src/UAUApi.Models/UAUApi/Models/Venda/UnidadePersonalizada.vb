Namespace UAUApi.Models.Venda
''' <summary>
''' Plain data holder. Each property implements the IUnidadePersonalizada member of the same name
''' with no added logic.
''' </summary>
Public Class UnidadePersonalizada
    Implements IUnidadePersonalizada


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Empresa
    ''' </summary>
    Public Property Empresa As Integer Implements IUnidadePersonalizada.Empresa
    ''' <summary>
    ''' Obra
    ''' </summary>
    Public Property Obra As String Implements IUnidadePersonalizada.Obra
    ''' <summary>
    ''' Código da unidade
    ''' </summary>
    Public Property Codigo As Integer Implements IUnidadePersonalizada.Codigo
    ''' <summary>
    ''' Número da unidade
    ''' </summary>
    Public Property Numero As Integer Implements IUnidadePersonalizada.Numero


End Class
End Namespace
