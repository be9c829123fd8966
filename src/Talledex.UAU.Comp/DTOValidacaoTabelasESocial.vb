' Carries a company number and a date range, hidden from COM; nothing here checks that DataInicio
' precedes DataFim.
Option Explicit On
Option Strict On
Imports System
<System.Runtime.InteropServices.ComVisible(False)>
Public Class DTOValidacaoTabelasESocial

#Region "Propriedades"
    Public Property Empresa() As Integer
    Public Property DataInicio() As Date
    Public Property DataFim() As Date

#End Region

#Region "Construtores"
    Public Sub New()

    End Sub
#End Region

End Class
