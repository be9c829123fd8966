''' <summary>
''' Gives _Integracao one shared IntegracaoTipos holder. .NET callers reach it through the Shared
''' ChavesIntegracao and COM callers through ChavesIntegracaoCOM, and both getters create it if it
''' is still Nothing.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Integracao
    Inherits _Integracao


    Public Sub New()
        ' Each construction replaces the shared instance, so references taken earlier keep the old
        ' object.
        ChavesIntegracaoValue = New IntegracaoTipos
    End Sub

    Private Shared ChavesIntegracaoValue As IntegracaoTipos
    Public Shared ReadOnly Property ChavesIntegracao As IntegracaoTipos
        Get
            If (ChavesIntegracaoValue Is Nothing) Then
                ChavesIntegracaoValue = New IntegracaoTipos
            End If
            Return ChavesIntegracaoValue
        End Get
    End Property

    ''' <summary>
    ''' COM cannot call Shared members, so this instance getter returns the same shared object.
    ''' </summary>
    Public ReadOnly Property ChavesIntegracaoCOM As IntegracaoTipos
        Get
            If (ChavesIntegracaoValue Is Nothing) Then
                ChavesIntegracaoValue = New IntegracaoTipos
            End If
            Return ChavesIntegracaoValue
        End Get
    End Property

End Class
