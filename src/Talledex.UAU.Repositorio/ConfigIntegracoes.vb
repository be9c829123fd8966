' Deletes rows of this COM-visible record class by setting the Num_ci filter to the given code and
' then calling DeleteFromQuery with "AND"; any failure is rethrown unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigIntegracoes
        Inherits _ConfigIntegracoes
    Public Sub ExcluirConfiguracao(codigoConfiguracao As Integer)
        Try
            Me.Where.Num_ci.Value = codigoConfiguracao
            Me.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
