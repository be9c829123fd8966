''' <summary>
''' Puts _PesEndereco behind a COM dual interface and adds loadDefaultView, which hands caller-built
''' SQL to the inherited LoadFromSql and rethrows failures unchanged.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesEndereco
    Inherits _PesEndereco
    Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
