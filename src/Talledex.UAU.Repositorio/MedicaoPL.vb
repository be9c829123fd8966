' Publishes _MedicaoPL to COM clients through a dual interface. Its loadDefaultView hands its SQL
' text as is to LoadFromSql and rethrows any error unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MedicaoPL
    Inherits _MedicaoPL


    Public Sub loadDefaultView(ByVal sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
