' Adds loadDefaultView to _AdContSiMed, passing caller-built SQL to the inherited LoadFromSql and
' rethrowing any failure unchanged.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdContSiMed
    Inherits _AdContSiMed

#Region "Métodos de Acesso a Dados"

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

End Class
