' Extends _Usuarios with loadDefaultView, which runs raw SQL through LoadFromSql, and with a
' lookup by Login_usr that builds its SQL and loads through loadDefaultView.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Usuarios
    Inherits _Usuarios

    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads into this same instance and returns Me. Nothing becomes an empty string, so the filter
    ''' reads IN (''). Replace doubles each apostrophe, for example a'b becomes a''b, before the
    ''' text is placed inside the quotes.
    ''' </summary>
    Public Function ConsultarUsuariosPorChaves(codigosUsuarios As String) As Usuarios
        Try
            loadDefaultView(String.Format("SELECT * FROM Usuarios WHERE Login_usr IN ('{0}')", String.Join("','", If(codigosUsuarios, String.Empty).Replace("'", "''"))))
            Return Me

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
