' Carries one result as a message, a link and a success flag, filled either by the three-argument
' constructor or through the properties afterwards, with no checks on the values.
Imports System.Runtime.InteropServices

Namespace AtualizacaoAutomatica
''' <summary>
''' AutoDual exposes a class interface whose layout follows member order, so reordering members can
''' break COM clients bound to it.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ValidadeAtendimentoSiteTalledex
    Private mensagemValue As String
    Private linkValue As String
    Private sucessoValue As Boolean

    Public Property Mensagem As String
        Get
            Return mensagemValue
        End Get
        Set(ByVal value As String)
            mensagemValue = value
        End Set
    End Property

    Public Property Link As String
        Get
            Return linkValue
        End Get
        Set(ByVal value As String)
            linkValue = value
        End Set
    End Property

    Public Property Sucesso As Boolean
        Get
            Return sucessoValue
        End Get
        Set(ByVal value As Boolean)
            sucessoValue = value
        End Set
    End Property

    ''' <summary>
    ''' COM creation needs this parameterless constructor; fields start as Nothing and False.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal mensagemRetorno As String,
                   ByVal linkRetorno As String,
                   ByVal sucessoRetorno As Boolean)

        Me.Mensagem = mensagemRetorno
        Me.Link = linkRetorno
        Me.Sucesso = sucessoRetorno

    End Sub
End Class
End Namespace
