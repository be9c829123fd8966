' Adds loadDefaultView to _AdiantamentoContrato, which hands caller-built SQL to the inherited
' LoadFromSql and lets any exception propagate as is.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdiantamentoContrato
    Inherits _AdiantamentoContrato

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
