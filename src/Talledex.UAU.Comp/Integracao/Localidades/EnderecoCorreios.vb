' A COM-visible holder for the Cidade, Bairro, Logradouro and Uf text fields. Its Dispose only
' suppresses finalization and releases nothing.
Namespace Integracao.Localidades

    <ComClass()>
    Public Class EnderecoCorreios
        Implements IDisposable

        Private _logradouro As String

        Property Cidade As String
        Property Bairro As String
        Property Logradouro As String
            Get
                Return _logradouro
            End Get
            Set(value As String)
                _logradouro = value
            End Set
        End Property
        Property Uf As String

        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub

    End Class

End Namespace
