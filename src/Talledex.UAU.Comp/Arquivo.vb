''' <summary>
''' Dados de um arquivo
''' </summary>
<ComClass()>
Public Class Arquivo
    Implements BoletoRegistroOnLine.Registros.Interface.IArquivo

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Caminho do arquivo
    ''' </summary>
    Public Property Caminho As String Implements BoletoRegistroOnLine.Registros.Interface.IArquivo.Caminho
        Get
            Return _caminho
        End Get
        Set(ByVal value As String)
            _caminho = value
        End Set
    End Property
    ''' <summary>
    ''' Caminho, Nome and Extensao are stored separately and are never combined or checked here,
    ''' so whether Nome already carries the extension is up to the caller.
    ''' </summary>
    Private _caminho As String

    ''' <summary>
    ''' Nome do arquivo
    ''' </summary>
    Public Property Nome As String Implements BoletoRegistroOnLine.Registros.Interface.IArquivo.Nome
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            _nome = value
        End Set
    End Property
    Private _nome As String

    ''' <summary>
    ''' Extensão do arquivo
    ''' </summary>
    Public Property Extensao As String Implements BoletoRegistroOnLine.Registros.Interface.IArquivo.Extensao
        Get
            Return _extensao
        End Get
        Set(ByVal value As String)
            _extensao = value
        End Set
    End Property
    Private _extensao As String

#End Region

#Region " MÉTODOS "

    ''' <summary>
    ''' Libera o objeto da memória
    ''' </summary>
    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IArquivo.Dispose
        ' This only suppresses finalization. The object holds just three strings, so there is
        ' nothing else to release, and the values remain readable.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Lines of the file last read by LerArquivo, in file order.
    ''' </summary>
    Public Property ListaConteudo As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Reads the text file at caminhoArquivo into ListaConteudo, one entry per line. Blank lines
    ''' are left out, so a trailing empty line does not take the trailer's place.
    ''' </summary>
    Public Sub LerArquivo(caminhoArquivo As String)
        ListaConteudo = IO.File.ReadAllLines(caminhoArquivo, Text.Encoding.Default).Where(Function(linha) linha.Trim.Length > 0).ToList()
    End Sub

#End Region

End Class
