' Holds a file's path, name and extension as three independent strings behind the IArquivo
' contract of the data layer, and exposes them to COM. No property is derived from another or
' checked, so callers must keep the three consistent themselves. Each one stays Nothing until it
' is set.
Imports Talledex.UAU.Dal.Interfaces.Dto
Namespace DTOs.Cobrancas

    <ComClass()>
    Public Class DTOArquivoEmissao
        Implements Dal.Interfaces.Dto.IArquivo

#Region "Propriedades "

        ''' <summary>
        ''' Caminho do arquivo
        ''' </summary>
        Public Property Caminho As String Implements IArquivo.Caminho
            Get
                Return _caminho
            End Get
            Set(ByVal value As String)
                _caminho = value
            End Set
        End Property
        Private _caminho As String

        ''' <summary>
        ''' Nome do arquivo
        ''' </summary>
        Public Property Nome As String Implements IArquivo.Nome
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
        Public Property Extensao As String Implements IArquivo.Extensao
            Get
                Return _extensao
            End Get
            Set(ByVal value As String)
                ' Extensao is stored as given, so whether it carries a leading dot is up to the
                ' caller.
                _extensao = value
            End Set
        End Property
        Private _extensao As String

#End Region

#Region " MÉTODOS "

        ''' <summary>
        ''' Libera o objeto da memória
        ''' </summary>
        Public Sub Dispose() Implements IArquivo.Dispose
        End Sub

#End Region

    End Class

End Namespace
