' Data type of the wsAtualizadorDadosUauLink web reference that
' ConsultarNovidadeVersaoValtevoPorTipoVersao takes, as the web reference generator writes it.

Namespace SuporteNetSITE_AtuAutomatica

    ''' <summary> Canal de versão cujas novidades se consultam: produção ou beta. </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/SuporteNet_site/wsAtualizadorDadosUauLink")>  _
    Public Enum TipoVersao
        Producao
        Beta
    End Enum

End Namespace
