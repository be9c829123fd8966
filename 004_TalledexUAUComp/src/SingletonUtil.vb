Imports Talledex.UAU.Repositorio
<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class SingletonUtil

    Private Shared _paramsFolha As ParametroFolha

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Created and filled by LoadAll on first read, then cached. After LimparParametrosFolha the
    ''' next read loads again.
    ''' </summary>
    Public Shared Property ParamsFolha() As ParametroFolha

            Get
                If _paramsFolha Is Nothing Then
                    _paramsFolha = New ParametroFolha()
                    _paramsFolha.LoadAll()
                End If
                Return _paramsFolha
            End Get
            Private Set(value As ParametroFolha)
                _paramsFolha = value
            End Set
        End Property

    Public Shared Sub LimparParametrosFolha()
        _paramsFolha = Nothing
    End Sub

End Class
