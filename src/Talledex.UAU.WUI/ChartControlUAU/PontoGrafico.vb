' Holds one chart point as argument text and a Double value, exposed to COM through ComClass. The
' constructor assigns through the properties, which store each value without checks, so Argumento
' may be Nothing.
Imports UAUADODB
Imports UAU.Interfaces.Infra
Imports System.Runtime.InteropServices

Namespace ChartControlUAU

<Microsoft.VisualBasic.ComClass>
Public Class PontoGrafico
    Private argumentoValue As String
    Private valorValue As Double

    Property Argumento() As String
        Get
            Return argumentoValue
        End Get
        Set(ByVal Value As String)
            argumentoValue = Value
        End Set
    End Property

    Property Valor() As Double
        Get
            Return valorValue
        End Get
        Set(ByVal Value As Double)
            valorValue = Value
        End Set
    End Property

    Sub New(ByVal argumento As String, ByVal value As Double)
        Me.Argumento = argumento
        Me.Valor = value
    End Sub

End Class
End Namespace
