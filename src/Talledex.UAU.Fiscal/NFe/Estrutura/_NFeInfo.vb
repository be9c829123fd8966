' Builds and holds the XML forms of an NF-e. The first constructor serializes a TNFe object and
' loads the result into DocumentoXMLNFe, keeping the object in NFe. The second loads an XML string
' into DocumentoXMLNFe, wraps it with an authorization protocol and a version in a TNfeProc, and
' serializes that into DocumentoXMLNFeAutorizada. Neither constructor sets
' DocumentoXMLNFeCancelada, and the second leaves NFe unset, so callers can rely only on the
' properties that the chosen constructor filled.
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Estrutura

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class NFeInfo

#Region "Construtores"

        Public Sub New(ByVal oNfe As Global.Talledex.UAU.Fiscal.NFe.Classes.Serializar.TNFe, ByVal NomeNameSpace As String)
            Try
                Dim Convert As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador

                Me.NFe = oNfe

                ' The namespace is handed to the serializer before Serializar runs, so it can
                ' apply to the document written next.
                Convert.NameSpaceSerializarAdd(NomeNameSpace, "")
                Me.DocumentoXMLNFe = New XmlDocument
                Dim ArquivoFinal As New System.IO.MemoryStream(Convert.Serializar(oNfe, System.Text.Encoding.UTF8, True).GetBuffer)
                ' PreserveWhitespace affects how Load treats whitespace, so it is set before the
                ' load rather than after it.
                Me.DocumentoXMLNFe.PreserveWhitespace = False
                Me.DocumentoXMLNFe.Load(ArquivoFinal)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub New(ByVal ArquivoOriginal As String, ByVal ProcessamentoNFe As TProtNFe, ByVal NomeNameSpace As String, ByVal VersaoNFe As TVerNFe)
            Try
                Dim Convert As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                'Carrega o arquivo de NFe
                Me.DocumentoXMLNFe = New XmlDocument
                Me.DocumentoXMLNFe.PreserveWhitespace = False
                Me.DocumentoXMLNFe.LoadXml(ArquivoOriginal)

                'Adiciona as informações do protocolo de autorização
                Dim oTNfeProc As New Classes.TNfeProc
                ' The three Specified flags are set along with their values so the serializer
                ' writes the protocol, the version and the NFe into the TNfeProc output.
                oTNfeProc.protNFeSpecified = True
                oTNfeProc.protNFe = ProcessamentoNFe
                oTNfeProc.versaoSpecified = True
                oTNfeProc.versao = VersaoNFe
                oTNfeProc.NFeSpecified = True
                oTNfeProc.NFe = Me.DocumentoXMLNFe

                Convert.NameSpaceSerializarAdd(NomeNameSpace, "")

                Me.DocumentoXMLNFeAutorizada = New XmlDocument
                Me.DocumentoXMLNFeAutorizada.PreserveWhitespace = False
                ' The serialized bytes are decoded as UTF-8, matching the encoding passed to
                ' Serializar, and the resulting text is then parsed with LoadXml.
                Dim Retorno As String = System.Text.Encoding.UTF8.GetString(Convert.Serializar(oTNfeProc, System.Text.Encoding.UTF8, True).GetBuffer)
                Me.DocumentoXMLNFeAutorizada.LoadXml(Retorno)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Propriedades"

        ''' <summary>
        ''' Documento XML de cancelamento original
        ''' </summary>
        Public Property DocumentoXMLNFeCancelada As XmlDocument

        ''' <summary>
        ''' Documento XML de autorização original
        ''' </summary>
        Public Property DocumentoXMLNFeAutorizada As XmlDocument

        ''' <summary>
        ''' Documento XML de processamento original
        ''' </summary>
        Public Property DocumentoXMLNFe As XmlDocument

        ''' <summary>
        ''' Conteúdo da NFe de processamento original
        ''' </summary>
        Public Property NFe As TNFe

#End Region

    End Class
End Namespace
