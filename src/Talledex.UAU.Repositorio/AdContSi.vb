' Loads _AdContSi rows either from caller-supplied SQL or by primary key, rethrowing any failure
' unchanged.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdContSi
    Inherits _AdContSi


#Region "Métodos de Acesso a Dados"

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' IDAdContSI is the whole primary key, so at most one row is loaded.
    ''' </summary>
    Public Sub ConsultarAdContSIPorChave(ByVal IDAdContSI As Integer)
        Try

            Me.LoadByPrimaryKey(IDAdContSI)

        Catch ex As Exception

            Throw
        End Try
    End Sub

#End Region

End Class
