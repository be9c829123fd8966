' Adds loadDefaultView to _CapRhAlocacaoConfig, which loads caller-built SQL text into this
' object. The class is exposed to COM via AutoDual.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CapRhAlocacaoConfig
    Inherits _CapRhAlocacaoConfig

#Region "Estrutura"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
