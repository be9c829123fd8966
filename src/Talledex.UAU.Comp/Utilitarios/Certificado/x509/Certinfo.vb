' Holds the CNPJ, the responsible person's CPF and name, and the entity CNPJ read from a
' certificate, as COM-visible string properties that other code fills in.
Imports System.Runtime.InteropServices
Namespace Utilitarios.Certificado.x509

<ComClass()> _
Public Class CertInfo
    ''' <summary>
    ''' Every backing field starts as an empty string rather than Nothing, so a property that was
    ''' never set reads as "" and String.IsNullOrEmpty checks, as in ExtensionLoader, work directly.
    ''' </summary>
    Private _CNPJ As String = String.Empty
    Private _CPFResponsavel As String = String.Empty
    Private _entidadeCNPJ As String = String.Empty
    Private _nomeResponsavel As String = String.Empty

    ''' <summary>
    ''' ComClass needs a public parameterless constructor so COM clients can create the class; all
    ''' values are assigned through the properties afterwards.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property CNPJ() As String
        Get
            Return _CNPJ
        End Get
        Set(ByVal value As String)
            _CNPJ = value
        End Set
    End Property

    Public Property CPFResponsavel() As String
        Get
            Return _CPFResponsavel
        End Get
        Set(ByVal value As String)
            _CPFResponsavel = value
        End Set
    End Property

    Public Property EntidadeCNPJ() As String
        Get
            Return _entidadeCNPJ
        End Get
        Set(ByVal value As String)
            _entidadeCNPJ = value
        End Set
    End Property

    Public Property NomeResponsavel() As String
        Get
            Return _nomeResponsavel
        End Get
        Set(ByVal value As String)
            _nomeResponsavel = value
        End Set
    End Property

End Class
End Namespace
