' Gives _PlanoSaudeTabelas a COM dual interface, loadDefaultView for raw SQL into this instance,
' and two lookups. The lookups each build a fresh instance, set Where values and load it with
' "AND", returning that instance rather than filling Me.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeTabelas
    Inherits _PlanoSaudeTabelas

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Here the plan code is an Integer and the table code a String. For example, (3, "T1") sets
    ''' CodPlano_pst to 3 and Cod_pst to "T1".
    ''' </summary>
    Function ConsultarPorCodigoePlano(codigoPlano As Integer, codigo As String) As PlanoSaudeTabelas
        Try
            Dim planos As PlanoSaudeTabelas = New PlanoSaudeTabelas()
            planos.Where.Cod_pst.Value = codigo
            planos.Where.CodPlano_pst.Value = codigoPlano
            ' Query.Load is passed "AND" as the operator joining both Where values; the caller's
            ' own instance is never loaded.
            planos.Query.Load("AND")

            Return planos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only CodPlano_pst is set, so just the plan code narrows the load.
    ''' </summary>
    Function ConsultarPorCodigoPlano(codigoPlano As Integer) As PlanoSaudeTabelas
        Try
            Dim planos As PlanoSaudeTabelas = New PlanoSaudeTabelas()
            planos.Where.CodPlano_pst.Value = codigoPlano

            planos.Query.Load("AND")

            Return planos
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
