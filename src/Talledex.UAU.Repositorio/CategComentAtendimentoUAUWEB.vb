' Deletes every CategComentAtendimentoUAUWEB row whose NumCfgAtdWeb_CatAtdWeb equals the given
' integer, using a separate instance that Using disposes afterwards. When no rows match, nothing
' is deleted.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CategComentAtendimentoUAUWEB
    Inherits _CategComentAtendimentoUAUWEB

    Public Sub DeleteByNumCategoria(ByVal Cod As Integer)
        Try
            Using DAO As New CategComentAtendimentoUAUWEB
                DAO.ExecuteSql("DELETE FROM CategComentAtendimentoUAUWEB WHERE NumCfgAtdWeb_CatAtdWeb = " & Cod)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
