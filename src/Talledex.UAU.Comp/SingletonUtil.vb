' Holds one shared, lazily loaded ParametroFolha: the first ParamsFolha read creates it and calls
' LoadAll, later reads reuse it, and LimparParametrosFolha clears it so the next read reloads.
Imports Talledex.UAU.Repositorio
<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class SingletonUtil

    Private Shared _paramsFolha As ParametroFolha

    Private Sub New()

    End Sub

    Public Shared Property ParamsFolha() As ParametroFolha

            Get
                ' Reads the shared field once, so the null test and the return use the same
                ' reference.
                Dim params As ParametroFolha = _paramsFolha
                If params Is Nothing Then
                    params = New ParametroFolha()
                    params.LoadAll()
                    _paramsFolha = params
                End If
                Return params
            End Get
            Private Set(value As ParametroFolha)
                _paramsFolha = value
            End Set
        End Property

    Public Shared Sub LimparParametrosFolha()
        _paramsFolha = Nothing
    End Sub

End Class
