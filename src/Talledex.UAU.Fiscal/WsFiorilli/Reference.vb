' Holds the XML message shapes for querying RPS batches, sending RPS batches synchronously and
' querying NFS-e by number range, plus the event-argument types that deliver results of
' asynchronous web-service calls. Each message class is a plain property bag over private fields,
' and XmlSerializer maps it to and from elements in the schema namespace named in its XmlType
' attribute. Response classes nest a ListaNfse object holding CompNfse entries and message arrays,
' so a reply is read top-down from the outer class. Each completed-event class keeps the raw
' result array and casts its first element only when Result is read, after any error or
' cancellation has been raised.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsFiorilli
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarLoteRpsResposta
        
        ''' <summary>
        ''' Situacao is an SByte, so it can only hold values from -128 to 127; a value outside that
        ''' range in the XML makes deserialization fail instead of being truncated.
        ''' </summary>
        Private situacaoField As SByte
        
        ''' <summary>
        ''' When this is Nothing, XmlSerializer writes no ListaNfse element, and when reading a
        ''' reply without one it stays Nothing, so callers must check it before reaching CompNfse.
        ''' </summary>
        Private listaNfseField As ConsultarLoteRpsRespostaListaNfse
        
        ''' <summary>
        ''' Because of the XmlArrayItem attribute, this array appears as a ListaMensagemRetorno
        ''' wrapper element with one MensagemRetorno child per entry; a Nothing array omits the
        ''' wrapper entirely.
        ''' </summary>
        Private listaMensagemRetornoField() As tcMensagemRetorno
        
        ''' <summary>
        ''' Its items use the same MensagemRetorno element name as ListaMensagemRetorno, but the
        ''' wrapper element differs, so XmlSerializer can fill each of the two lists independently
        ''' from one reply.
        ''' </summary>
        Private listaMensagemRetornoLoteField() As tcMensagemRetornoLote
        
        '''<remarks/>
        Public Property Situacao() As SByte
            Get
                Return Me.situacaoField
            End Get
            Set
                Me.situacaoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaNfse() As ConsultarLoteRpsRespostaListaNfse
            Get
                ' The nested object is returned by reference, so changes made through it alter
                ' this response instance.
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetornoLote() As tcMensagemRetornoLote()
            Get
                Return Me.listaMensagemRetornoLoteField
            End Get
            Set
                Me.listaMensagemRetornoLoteField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarLoteRpsRespostaListaNfse
        
        ''' <summary>
        ''' With XmlElement applied to an array, each CompNfse entry is written as a direct child of
        ''' ListaNfse with no wrapper, unlike the message list below; for example three entries
        ''' become three sibling CompNfse elements.
        ''' </summary>
        Private compNfseField() As tcCompNfse
        
        ''' <summary>
        ''' Alert messages arrive inside the same ListaNfse element as the CompNfse entries, so they
        ''' are only available when ListaNfse itself was deserialized.
        ''' </summary>
        Private listaMensagemAlertaRetornoField() As tcMensagemRetorno
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse")>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemAlertaRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemAlertaRetornoField
            End Get
            Set
                Me.listaMensagemAlertaRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class EnviarLoteRpsSincronoEnvio
        
        ''' <summary>
        ''' The batch to be sent; it is serialized as the LoteRps element ahead of Signature because
        ''' XmlSerializer writes elements in declaration order.
        ''' </summary>
        Private loteRpsField As tcLoteRps
        
        ''' <summary>
        ''' The signature is held as a separate element next to LoteRps; nothing in this class
        ''' builds or checks it, so it is written exactly as assigned.
        ''' </summary>
        Private signatureField As SignatureType
        
        '''<remarks/>
        Public Property LoteRps() As tcLoteRps
            Get
                Return Me.loteRpsField
            End Get
            Set
                Me.loteRpsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Signature() As SignatureType
            Get
                ' Returns whatever was last assigned, including Nothing, in which case no
                ' Signature element is written.
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class EnviarLoteRpsSincronoResposta
        
        ''' <summary>
        ''' Typed as String with DataType integer, so the batch number is carried as text and is not
        ''' limited to a .NET numeric range; for example 12345678901234567890, larger than
        ''' Int64.MaxValue, still round-trips.
        ''' </summary>
        Private numeroLoteField As String
        
        ''' <summary>
        ''' A Date field cannot be Nothing, so when the reply has no DataRecebimento element this
        ''' stays at Date.MinValue; read DataRecebimentoSpecified to tell that case from a real
        ''' date.
        ''' </summary>
        Private dataRecebimentoField As Date
        
        ''' <summary>
        ''' Follows the XmlSerializer Specified naming pattern: it is set True when DataRecebimento
        ''' was present while reading, and when False on writing the DataRecebimento element is left
        ''' out.
        ''' </summary>
        Private dataRecebimentoFieldSpecified As Boolean
        
        Private protocoloField As String
        
        ''' <summary>
        ''' Holds the issued notes for a synchronous send; it uses a separate list type from the
        ''' batch-query reply, though both carry the same CompNfse and alert arrays.
        ''' </summary>
        Private listaNfseField As EnviarLoteRpsSincronoRespostaListaNfse
        
        Private listaMensagemRetornoField() As tcMensagemRetorno
        
        Private listaMensagemRetornoLoteField() As tcMensagemRetornoLote
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property NumeroLote() As String
            Get
                ' The value is returned exactly as received, so any leading zeros or spacing from
                ' the XML are kept in the string.
                Return Me.numeroLoteField
            End Get
            Set
                Me.numeroLoteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataRecebimento() As Date
            Get
                Return Me.dataRecebimentoField
            End Get
            Set
                Me.dataRecebimentoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataRecebimentoSpecified() As Boolean
            Get
                Return Me.dataRecebimentoFieldSpecified
            End Get
            Set
                ' Setting this False while DataRecebimento holds a date still drops the element on
                ' serialization, so set both together.
                Me.dataRecebimentoFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Protocolo() As String
            Get
                ' The protocol string is passed through unchanged; no format is enforced here.
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListaNfse() As EnviarLoteRpsSincronoRespostaListaNfse
            Get
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetornoLote() As tcMensagemRetornoLote()
            Get
                Return Me.listaMensagemRetornoLoteField
            End Get
            Set
                Me.listaMensagemRetornoLoteField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class EnviarLoteRpsSincronoRespostaListaNfse
        
        ''' <summary>
        ''' As in the batch-query list, CompNfse items are flat siblings and a Nothing array writes
        ''' none of them.
        ''' </summary>
        Private compNfseField() As tcCompNfse
        
        ''' <summary>
        ''' Alerts are wrapped in ListaMensagemAlertaRetorno with MensagemRetorno children;
        ''' IsNullable False means Nothing entries are not written as nil elements.
        ''' </summary>
        Private listaMensagemAlertaRetornoField() As tcMensagemRetorno
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse")>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemAlertaRetorno() As tcMensagemRetorno()
            Get
                Return Me.listaMensagemAlertaRetornoField
            End Get
            Set
                Me.listaMensagemAlertaRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseFaixaEnvio
        
        ''' <summary>
        ''' Identifies the provider whose notes are requested; it is serialized as the Prestador
        ''' element before Faixa and Pagina.
        ''' </summary>
        Private prestadorField As tcIdentificacaoPrestador
        
        ''' <summary>
        ''' Holds the inclusive start and end numbers of the range; if Nothing, no Faixa element is
        ''' written.
        ''' </summary>
        Private faixaField As ConsultarNfseFaixaEnvioFaixa
        
        ''' <summary>
        ''' Pagina has no matching Specified flag, so it is always serialized, and an unset value
        ''' goes out as 0.
        ''' </summary>
        Private paginaField As Integer
        
        '''<remarks/>
        Public Property Prestador() As tcIdentificacaoPrestador
            Get
                Return Me.prestadorField
            End Get
            Set
                Me.prestadorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Faixa() As ConsultarNfseFaixaEnvioFaixa
            Get
                Return Me.faixaField
            End Get
            Set
                Me.faixaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Pagina() As Integer
            Get
                Return Me.paginaField
            End Get
            Set
                Me.paginaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseFaixaEnvioFaixa
        
        ''' <summary>
        ''' Like NumeroLote, the range bounds are strings marked as xs:integer, so they are not
        ''' range-checked or compared numerically by this class; for example "100" and "99" are
        ''' accepted in either order.
        ''' </summary>
        Private numeroNfseInicialField As String
        
        Private numeroNfseFinalField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property NumeroNfseInicial() As String
            Get
                Return Me.numeroNfseInicialField
            End Get
            Set
                ' No validation happens on assignment, so an empty or non-numeric string is only
                ' rejected, if at all, when the XML is written or processed.
                Me.numeroNfseInicialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property NumeroNfseFinal() As String
            Get
                Return Me.numeroNfseFinalField
            End Get
            Set
                Me.numeroNfseFinalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseFaixaResposta
        
        ''' <summary>
        ''' The range-query reply has a ListaNfse holding notes and an optional next page number,
        ''' plus a single message list with no batch-level messages.
        ''' </summary>
        Private listaNfseField As ConsultarNfseFaixaRespostaListaNfse
        
        Private listaMensagemRetornoField() As tcMensagemRetorno
        
        '''<remarks/>
        Public Property ListaNfse() As ConsultarNfseFaixaRespostaListaNfse
            Get
                Return Me.listaNfseField
            End Get
            Set
                Me.listaNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("MensagemRetorno", IsNullable:=false)>  _
        Public Property ListaMensagemRetorno() As tcMensagemRetorno()
            Get
                ' Returns Nothing when the reply had no ListaMensagemRetorno element, which is
                ' distinct from an empty array.
                Return Me.listaMensagemRetornoField
            End Get
            Set
                Me.listaMensagemRetornoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Partial Public Class ConsultarNfseFaixaRespostaListaNfse
        
        ''' <summary>
        ''' Notes for the requested range appear as flat CompNfse siblings inside ListaNfse.
        ''' </summary>
        Private compNfseField() As tcCompNfse
        
        ''' <summary>
        ''' When the reply omits ProximaPagina, this stays 0, so 0 alone cannot be read as a real
        ''' page number; check ProximaPaginaSpecified.
        ''' </summary>
        Private proximaPaginaField As Integer
        
        ''' <summary>
        ''' Set True by XmlSerializer only when a ProximaPagina element was present, and governs
        ''' whether ProximaPagina is written when serializing.
        ''' </summary>
        Private proximaPaginaFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CompNfse")>  _
        Public Property CompNfse() As tcCompNfse()
            Get
                Return Me.compNfseField
            End Get
            Set
                Me.compNfseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProximaPagina() As Integer
            Get
                Return Me.proximaPaginaField
            End Get
            Set
                Me.proximaPaginaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProximaPaginaSpecified() As Boolean
            Get
                ' XmlIgnore on this property keeps the flag out of the XML itself.
                Return Me.proximaPaginaFieldSpecified
            End Get
            Set
                Me.proximaPaginaFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNfseServicoTomadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values handed over when the asynchronous call finished; Result reads only
        ''' element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in the same assembly; the array is stored by
        ''' reference, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class records the exception, cancellation flag and user state that
            ' RaiseExceptionIfNecessary and the event consumer read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfseServicoTomadoResposta
            Get
                ' AsyncCompletedEventArgs throws here if the call was cancelled or ended with an
                ' error, so Result is never read from a failed call; check Error or Cancelled
                ' first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' CType on Nothing yields Nothing, while an element of another type raises
                ' InvalidCastException; an empty array raises IndexOutOfRangeException.
                Return CType(Me.results(0),ConsultarNfseServicoTomadoResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNfsePorRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction pattern as the other completed-event classes; only the result type
        ''' read in Result differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfseRpsResposta
            Get
                ' Reading Result on a failed or cancelled call throws instead of returning a
                ' partial response.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to the RPS query response type; any further elements in the
                ' array are ignored.
                Return CType(Me.results(0),ConsultarNfseRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class recepcionarLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built with the outcome of the asynchronous batch reception call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As EnviarLoteRpsResposta
            Get
                ' Error or cancellation surfaces as an exception on this read, not when the event
                ' is raised.
                Me.RaiseExceptionIfNecessary
                ' Casts to the batch send response; a reply carrying only messages still yields an
                ' object whose list properties may be Nothing.
                Return CType(Me.results(0),EnviarLoteRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNfseServicoPrestadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The stored array and the base-class state together decide what Result returns or throws.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfseServicoPrestadoResposta
            Get
                ' Any exception from the call is rethrown here each time Result is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ConsultarNfseServicoPrestadoResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class gerarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the note generation call for the completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GerarNfseResposta
            Get
                Me.RaiseExceptionIfNecessary
                ' The first array element is cast to the generation response type.
                Return CType(Me.results(0),GerarNfseResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cancelarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the cancellation call; the cancelled flag here refers to the
        ''' asynchronous operation, not to the note.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CancelarNfseResposta
            Get
                ' If the asynchronous operation itself was cancelled, this throws even when
                ' results holds a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelarNfseResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class substituirNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the substitution call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SubstituirNfseResposta
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to the substitution response; a wrong runtime type raises
                ' InvalidCastException.
                Return CType(Me.results(0),SubstituirNfseResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarLoteRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the batch query, whose response is the ConsultarLoteRpsResposta
        ''' shape declared at the top of this namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarLoteRpsResposta
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned object exposes Situacao, ListaNfse and both message lists as
                ' deserialized.
                Return CType(Me.results(0),ConsultarLoteRpsResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class recepcionarLoteRpsSincronoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the synchronous batch send, whose response is
        ''' EnviarLoteRpsSincronoResposta.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As EnviarLoteRpsSincronoResposta
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned object carries NumeroLote, DataRecebimento with its Specified flag,
                ' Protocolo, ListaNfse and both message lists.
                Return CType(Me.results(0),EnviarLoteRpsSincronoResposta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class consultarNfsePorFaixaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome of the range query, whose response is ConsultarNfseFaixaResposta.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConsultarNfseFaixaResposta
            Get
                ' Errors and cancellation are raised before the cast, so a handler that reads
                ' Result should catch them or check Error first.
                Me.RaiseExceptionIfNecessary
                ' The returned response exposes ListaNfse with ProximaPagina and its Specified
                ' flag, plus ListaMensagemRetorno.
                Return CType(Me.results(0),ConsultarNfseFaixaResposta)
            End Get
        End Property
    End Class
End Namespace
