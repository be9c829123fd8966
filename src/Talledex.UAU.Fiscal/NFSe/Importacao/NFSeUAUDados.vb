' Wraps one imported NFS-e. The constructor that takes an XmlNfse builds its details object,
' splits its access key into a ChaveImportacaoNFSe and marks the result as successful.
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices

Namespace NFSe.Importacao

    <ComClass()>
    Public Class NFSeUAUDados

        Private SucessoValue As Boolean
        Private NFSeImportadaValue As NFSeUAUDadosDetalhes = Nothing
        ''' <summary>
        ''' Created up front so NFSeChave is never Nothing; with the parameterless constructor it
        ''' stays unloaded, with OperacaoValida False.
        ''' </summary>
        Private NFSeChaveValue As New ChaveImportacaoNFSe

        Public Property Sucesso As Boolean
            Get
                Return SucessoValue
            End Get
            Set(value As Boolean)
                SucessoValue = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing when the object was built with the parameterless constructor.
        ''' </summary>
        Public ReadOnly Property NFSeImportada As NFSeUAUDadosDetalhes
            Get
                Return NFSeImportadaValue
            End Get
        End Property

        Public ReadOnly Property NFSeChave() As ChaveImportacaoNFSe
            Get
                Return NFSeChaveValue
            End Get
        End Property

        Public Sub New()
            'Nada a fazer
        End Sub

        Public Sub New(nfseValue As Classes.XmlNfse)
            Me.NFSeImportadaValue = New NFSeUAUDadosDetalhes(nfseValue)
            ' Sucesso is set True whatever this returns, so whether the key was split is read from
            ' NFSeChave.OperacaoValida.
            Me.NFSeChaveValue.CarregarChaveNFSe(nfseValue.ChaveAcessoNfse)
            Sucesso = True
        End Sub


    End Class

End Namespace
