' Adds LoadDefaultView, which hands caller-built SQL to the inherited LoadFromSql, to
' _AcordoListaPrecoReferencia. The class is exposed to COM.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Classes_Vendas


<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoListaPrecoReferencia
    Inherits _AcordoListaPrecoReferencia


#Region "Métodos de Acesso a Dados"

    Public Sub LoadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

End Class
