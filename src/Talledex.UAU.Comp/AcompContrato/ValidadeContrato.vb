' Returns a contract check result, a pass or fail flag with its message, set through either
' constructor or the properties.
Imports System.Runtime.InteropServices

Namespace AcompContrato
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class ValidadeContrato
        Public Property ContratoValido As Boolean
        Public Property MensValidacao As String

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The parameterless constructor leaves ContratoValido False and MensValidacao Nothing.
        ''' </summary>
        Public Sub New(ByVal contrValido As Boolean, ByVal mensagem As String)
            ' Both values are stored as given, and an empty or Nothing message is kept.
            Me.ContratoValido = contrValido
            Me.MensValidacao = mensagem
        End Sub
    End Class
End Namespace
