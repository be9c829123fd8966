' Request and reply types of the NfseService proxy in this folder, as the proxy generator writes them: only the members the code uses.

Namespace WsSimpliss

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class EnviarLoteRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class EnviarLoteRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarSituacaoLoteRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarSituacaoLoteRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarNfseRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarNfseRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarNfseResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarLoteRpsEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ConsultarLoteRpsResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class CancelarNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class CancelarNfseResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class GerarNovaNfseEnvio
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class GerarNovaNfseResposta
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.sistema.com.br/Sistema.Ws.Nfse")>  _
    Partial Public Class ddDuasStrings

        ''' <summary>
        ''' Backing field of P1, which starts as Nothing. Unlike the anonymous types above, the
        ''' class maps to a named XML type in the Sistema.Ws.Nfse namespace. Because P1 is marked
        ''' IsNullable, a Nothing value is written as an element carrying xsi:nil="true" instead of
        ''' being left out.
        ''' </summary>
        Private p1Field As String

        ''' <summary>
        ''' Backing field of P2. It is independent of P1, so either can be Nothing while the other
        ''' holds text.
        ''' </summary>
        Private p2Field As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property P1() As String
            Get
                ' The getter returns the field unchanged, with no trimming or default. After
                ' deserialization, <P1/> reads as an empty string and <P1 xsi:nil="true"/> reads
                ' as Nothing, so callers that need to tell the two apart must test for Nothing
                ' before testing for empty.
                Return Me.p1Field
            End Get
            Set
                ' The setter stores the value without validation. Any string, including an empty
                ' one, is kept as given and written as element text, with the serializer escaping
                ' characters such as < and &.
                Me.p1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property P2() As String
            Get
                ' P2 behaves like P1: Nothing maps to xsi:nil, and an empty string maps to an
                ' empty element.
                Return Me.p2Field
            End Get
            Set
                ' No length or content checks are made here, so any limits the service imposes
                ' must be enforced by whoever fills the object.
                Me.p2Field = value
            End Set
        End Property
    End Class

End Namespace
