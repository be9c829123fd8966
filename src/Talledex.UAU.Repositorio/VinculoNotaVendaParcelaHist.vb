' Exposes _VinculoNotaVendaParcelaHist to COM. Callers fill it from their own SQL through
' loadDefaultView, which calls LoadFromSql.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System 

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoNotaVendaParcelaHist
    Inherits _VinculoNotaVendaParcelaHist
    Public Sub loadDefaultView(ByVal sql As String)
        Me.LoadFromSql(sql)
    End Sub
End Class
