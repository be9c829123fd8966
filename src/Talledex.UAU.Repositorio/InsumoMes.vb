''' <summary>
''' Publishes _InsumoMes to COM through AutoDual and adds loadDefaultView, which loads this object
''' from caller-supplied SQL.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class InsumoMes
    Inherits _InsumoMes

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
