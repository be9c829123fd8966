' Accumulates TarifaAuditoriaCategoriaCapInfo items for COM clients; AdicionarParcela appends each
' one, and Count gives how many the list holds now.
Option Explicit On
Option Strict On
Imports System
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio
<Microsoft.VisualBasic.ComClass()>
Public Class DTOTarifaAuditoriaCategoriaCapInfo

    Private _count As Integer

#Region "Propriedades"
    Public Property ListaInfo As List(Of TarifaAuditoriaCategoriaCapInfo)

    Public Sub AdicionarParcela(ByVal parcela As TarifaAuditoriaCategoriaCapInfo)
        Try


            ' ListaInfo is publicly settable and may be Nothing, so an empty list replaces it
            ' before adding.
            If IsNothing(ListaInfo) Then
                ListaInfo = New List(Of TarifaAuditoriaCategoriaCapInfo)
            End If

            ListaInfo.Add(parcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Construtores"

    Public Sub New()
        ListaInfo = New List(Of TarifaAuditoriaCategoriaCapInfo)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            ' Throws while ListaInfo is Nothing, since only AdicionarParcela restores it.
            Return ListaInfo.Count
        End Get
    End Property
#End Region

End Class
