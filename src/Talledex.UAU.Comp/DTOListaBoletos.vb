' Collects DTOBoleto objects for COM clients, building each one from a boleto number and a bank
' code that arrives as text.
Option Explicit On
Option Strict On
Imports System
Imports System.Collections.Generic
Imports Talledex.UAU.Comp.Dados
Imports Talledex.UAU.Comp.DTOs

<Microsoft.VisualBasic.ComClass()>
Public Class DTOListaBoletos
#Region "Campos"
    Private _listBoletos As New List(Of DTOBoleto)

#End Region

#Region "Propriedades"
    Public Property ListBoletos As List(Of DTOBoleto)
        Get
            Return _listBoletos
        End Get
        Set
            _listBoletos = Value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Sub AddBoleto(ByVal numeroBoleto As String, ByVal banco As String)
        ' Integer.Parse turns "341" into 341 but throws on "34a" or Nothing, so no boleto is added
        ' in that case.
        ListBoletos.Add(New DTOBoleto(numeroBoleto, Integer.Parse(banco)))
    End Sub
#End Region

End Class
