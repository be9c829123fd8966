' Accumulates VendasDoBoleto items for COM clients: AdicionarParcela appends one at a time, and
' Count reports the current list size.
Option Explicit On
Option Strict On
Imports System
Imports System.Collections.Generic
<Microsoft.VisualBasic.ComClass()>
Public Class DTOListaVendasDoBoleto

    Private _count As Integer

#Region "Propriedades"
    Public Property ListaVendasDoBoleto As List(Of VendasDoBoleto)

    Public Sub AdicionarParcela(ByVal parcela As VendasDoBoleto)
        Try


            ' The property is publicly settable, so a caller may have set it to Nothing; a new
            ' list replaces it rather than failing.
            If IsNothing(ListaVendasDoBoleto) Then
                ListaVendasDoBoleto = New List(Of VendasDoBoleto)
            End If

            ListaVendasDoBoleto.Add(parcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Construtores"

    Public Sub New()
        ListaVendasDoBoleto = New List(Of VendasDoBoleto)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            ' Reads the live list, so it throws while ListaVendasDoBoleto is Nothing.
            Return ListaVendasDoBoleto.Count
        End Get
    End Property
#End Region

End Class
