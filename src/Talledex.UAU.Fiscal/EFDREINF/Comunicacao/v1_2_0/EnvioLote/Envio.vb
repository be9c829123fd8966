' Builds the outgoing batch document. The Reinf root, in the envioLoteEventos namespace, holds
' ReinfLoteEventos. Its evento list carries TArquivoReinf wrappers, and each wrapper holds one
' prebuilt event element plus its id. ReinfEnvioLoteEventos describes a separate shape with
' contributor and transmitter identification, a group attribute and a nested batch; Reinf does not
' reference it.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos

Namespace EFDREINF.Comunicacao.v1_2_0.EnvioLote

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <XmlType(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_02_00")>
    <XmlRoot(Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_02_00", IsNullable:=False)>
    Public Class Reinf
        ''' <summary>
        ''' loteEventos is created on construction, so callers can add events immediately.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property loteEventos As New ReinfLoteEventos

    End Class

    Public Class ReinfEnvioLoteEventos
        Public Property ideContribuinte As TIdeContribuinte
        <XmlIgnore()>
        Public Property ideContribuinteSpecified As Boolean = True

        Public Property ideTransmissor As TIdeTransmissor
        <XmlIgnore()>
        Public Property ideTransmissorSpecified As Boolean = True

        Public Property evento As ReinfLoteEventos
        <XmlIgnore()>
        Public Property eventosSpecified As Boolean = True
        ''' <summary>
        ''' XmlSerializer calls ShouldSerialize&lt;Property&gt; to decide whether to write evento.
        ''' The decision rests only on eventosSpecified, which defaults to True.
        ''' </summary>
        Public Function ShouldSerializeevento() As Boolean
            Return eventosSpecified
        End Function

        ''' <summary>
        ''' Written as an attribute on the element, not as a child element.
        ''' </summary>
        <XmlAttribute>
        Public Property grupo As Integer
        <XmlIgnore()>
        Public Property grupoSpecified As Boolean = True
    End Class

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <XmlType(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_02_00")>
    Public Class ReinfLoteEventos
        ''' <summary>
        ''' Each TArquivoReinf becomes one repeated &lt;evento&gt; sibling, carrying its id
        ''' attribute and raw inner element. An empty list writes no &lt;evento&gt; elements.
        ''' </summary>
        <XmlElement("evento", Order:=0)>
        Public Property evento As New List(Of TArquivoReinf)
        <XmlIgnore()>
        Public Property eventoSpecified As Boolean = True

    End Class
End Namespace
