''' <summary>
''' Exposes _Eventos to COM through an AutoDual class interface and adds loadDefaultView, which
''' loads rows from raw SQL text.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class Eventos
    Inherits _Eventos

#Region "Constructors"

#End Region

#Region "Methods"

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            MyBase.LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
