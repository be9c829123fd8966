''' <summary>
''' Wraps a late-bound item whose EnumImportacao value makes ImportacoesFactory choose the import
''' implementation that handles it. Either the item constructor, or the parameterless one followed
''' by CriarInstanciaVB6, must run first. Until then both properties have no implementation to call.
''' </summary>
<ComClass()>
Public Class ImportarArquivo
    Implements IDisposable

    Private _importa As IImportacoesFolha
    Private _item As Object

    <Obsolete("Uso somente para o VB6")>
    Public Sub New()
    End Sub
    Public Sub New(ByVal item As Object)
        _item = item
        _importa = ImportacoesFactory.RetornaClasseImportacao(_item.EnumImportacao)
    End Sub

    Public Sub CriarInstanciaVB6(ByVal item As Object)
        _item = item
        _importa = ImportacoesFactory.RetornaClasseImportacao(_item.EnumImportacao)
    End Sub

    Public ReadOnly Property ImportaArquivo As ResultadoExecucao
        Get
            ' Each read runs the import again and nothing is cached, so reading this property
            ' twice imports twice.
            Return _importa.ImportaArquivo(_item)
        End Get
    End Property


    Public ReadOnly Property GeraArquivoModelo As ResultadoExecucao
        Get
            Return _importa.GeracaoArquivoModelo(_item)
        End Get
    End Property

#Region "IDisposable Support"

    ' IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
