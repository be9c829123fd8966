' Pairs a DataTable with a chart title. The constructor fills both fields, and the properties read
' or replace them without checks, so either can be Nothing. The table reference itself is kept, so
' changes to that table show through DataSource.
Imports System.Data

Namespace ChartControlUAU
Public Class PivotGridController

    Private dataSourceValue As DataTable
    Private tituloGraficoValue As String

    Public Property DataSource As DataTable
        Get
            Return dataSourceValue
        End Get
        Set(ByVal value As DataTable)
            dataSourceValue = value
        End Set
    End Property

    Public Property TituloGrafico As String
        Get
            Return tituloGraficoValue
        End Get
        Set(ByVal value As String)
            tituloGraficoValue = value
        End Set
    End Property

    Sub New(ByRef dataSource As DataTable, tituloGrafico As String)
        dataSourceValue = dataSource
        tituloGraficoValue = tituloGrafico
    End Sub
End Class
End Namespace
