''' <summary>
''' Publishes _InsumoMesDesc to COM through AutoDual and adds loadDefaultView, which loads this
''' object from caller-supplied SQL.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoMesDesc
    Inherits _InsumoMesDesc

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
