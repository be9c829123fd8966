' Wraps a list of EntSaiEmpAplicInfo items for COM clients; the constructor starts it empty and
' RemoverEntSaiEmpAp takes items out of it.
Option Explicit On
Option Strict On
Imports System
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio

<Microsoft.VisualBasic.ComClass()>
Public Class DTOEntSaiEmpAplicInfo

#Region "Propriedades"
    Public Property ListaInfo As List(Of EntSaiEmpAplicInfo)
#End Region

#Region "Construtores"
    Public Sub New()
        ListaInfo = New List(Of EntSaiEmpAplicInfo)
    End Sub
#End Region


#Region "Métodos"
    Public Sub RemoverEntSaiEmpAp(InfoEntSaiEmpAp As EntSaiEmpAplicInfo)
        Try

            If IsNothing(ListaInfo) Then
                ListaInfo = New List(Of EntSaiEmpAplicInfo)
            End If

            ' Remove matches by Equals and drops only the first match; an item not in the list
            ' leaves it unchanged.
            ListaInfo.Remove(InfoEntSaiEmpAp)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
