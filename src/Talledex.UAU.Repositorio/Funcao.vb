' Adds to _Funcao a lookup that returns the FuncaoInfo for one Num_Func, or Nothing when no row
' matches.
Imports System.Data
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Funcao
    Inherits _Funcao


    Public Sub New()
        MyBase.New

    End Sub

    Public Function ConsultarFuncaoPorChave(ByVal NumeroFuncao As Int32) As FuncaoInfo

        Try

            ' Queries a fresh instance, so the rows and filters already on this object are left as
            ' they are.
            Dim func As New Funcao

            func.Where.Num_Func.Value = NumeroFuncao

            func.Query.Load("AND")

            If func.RowCount > 0 Then
                Return func.GetInfoData()
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
