' Root of an async batch reply in the retornoLoteEventosAssincrono v1_00_00 namespace. Its only
' content is the retornoLoteEventosAssincrono block.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoLoteEventosAssincrono

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00", IsNullable:=False)>
    Public Class Reinf

        ''' <summary>
        ''' Not pre-created, so after reading a reply without that block this is Nothing and callers
        ''' must check it before going deeper; when writing, a Nothing value leaves the element out.
        ''' </summary>
        Private retornoLoteEventosAssincronoField As ReinfRetornoLoteEventosAssincrono

        Public Property retornoLoteEventosAssincrono() As ReinfRetornoLoteEventosAssincrono
            Get
                Return Me.retornoLoteEventosAssincronoField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventosAssincrono)
                Me.retornoLoteEventosAssincronoField = value
            End Set
        End Property
    End Class
End Namespace
