' Holds two enumerations for NF-e event XML: a numeric event type and a description text. Each
' TEventoInfEventoTpEvento member's integer equals its six-digit code, so a cast gives the code.
' The description enum has implicit values 0 to 6 and relies entirely on its attribute strings.
' Neither enum refers to the other.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEventoInfEventoTpEvento

        ''' <summary>
        ''' Members are not in numeric order (110111 comes before 110110). This does not matter,
        ''' because every value is explicit. No member is 0, so the field must be set before
        ''' writing.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110111")>
        CancelamentoNFe = 110111

        <System.Xml.Serialization.XmlEnumAttribute("110110")>
        CartaCorrecao = 110110

        <System.Xml.Serialization.XmlEnumAttribute("210200")>
        ConfirmacaoDaOperacao = 210200

        <System.Xml.Serialization.XmlEnumAttribute("210210")>
        CienciaDaOperacao = 210210

        <System.Xml.Serialization.XmlEnumAttribute("210220")>
        DesconhecimentoDaOperacao = 210220

        <System.Xml.Serialization.XmlEnumAttribute("210240")>
        OperacaoNaoRealizada = 210240
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEventoInfEventoDetEventoDescEvento

        <System.Xml.Serialization.XmlEnumAttribute("Cancelamento")>
        Cancelamento

        <System.Xml.Serialization.XmlEnumAttribute("Confirmacao da Operacao")>
        ConfirmacaodaOperacao

        <System.Xml.Serialization.XmlEnumAttribute("Ciencia da Operacao")>
        CienciadaOperacao

        <System.Xml.Serialization.XmlEnumAttribute("Desconhecimento da Operacao")>
        DesconhecimentodaOperacao

        <System.Xml.Serialization.XmlEnumAttribute("Operacao nao Realizada")>
        OperacaonaoRealizada

        ''' <summary>
        ''' Two members cover the correction-letter text with and without accents, because the XML
        ''' text must match exactly. Reading accepts either spelling, while writing emits whichever
        ''' member the object holds.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("Carta de Correção")>
        CartadeCorreção

        <System.Xml.Serialization.XmlEnumAttribute("Carta de Correcao")>
        CartadeCorrecao
    End Enum

End Namespace
