''' <summary>
''' Exposes _EventoREINFTransfBco to COM through an AutoDual class interface and adds
''' LoadDefaultView, which loads rows from raw SQL and rethrows failures unchanged.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFTransfBco
    Inherits _EventoREINFTransfBco

#Region "Constructors"

#End Region

#Region "Methods"

    Public Sub LoadDefaultView(ByVal sql As String)
        Try

            MyBase.LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
