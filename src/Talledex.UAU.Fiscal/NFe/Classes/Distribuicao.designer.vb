Namespace NFe.Classes

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>  _
    Public Class distDFeIntDistNSU

        Private ultNSUField As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property ultNSU() As String
            Get
                Return Me.ultNSUField
            End Get
            Set(value As String)
                Me.ultNSUField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>  _
    Public Class distDFeIntConsNSU

        Private nSUField As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property NSU() As String
            Get
                Return Me.nSUField
            End Get
            Set(value As String)
                Me.nSUField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false)>  _
    Public Class distDFeIntConsChNFe
        Private chNFeField As String
        Public Property chNFe() As String
            Get
                Return Me.chNFeField
            End Get
            Set(value As String)
                Me.chNFeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false)>  _
    Public Class distDFeInt
        Private _tpAmb As Serializar.TAmb
        Public Property tpAmb() As Serializar.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(value As Serializar.TAmb)
                Me._tpAmb = value
            End Set
        End Property

        ''' <summary>
        ''' Código da UF do interessado (autor do pedido)
        ''' </summary>
        Private _cUFAutor As Serializar.TCodUfIBGE
        Public Property cUFAutor() As Serializar.TCodUfIBGE
            Get
                Return Me._cUFAutor
            End Get
            Set(value As Serializar.TCodUfIBGE)
                Me._cUFAutor = value
            End Set
        End Property


        Private _CpfCnpj As String
        Private _CpfCnpjElementName As Serializar.ItemChoiceType

        <System.Xml.Serialization.XmlElementAttribute("CNPJ"), _
         System.Xml.Serialization.XmlElementAttribute("CPF"), _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")> _
        Public Property CpfCnpj() As String
            Get
                Return Me._CpfCnpj
            End Get
            Set(value As String)
                Me._CpfCnpj = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CpfCnpjElementName() As Serializar.ItemChoiceType
            Get
                Return Me._CpfCnpjElementName
            End Get
            Set(value As Serializar.ItemChoiceType)
                Me._CpfCnpjElementName = value
            End Set
        End Property

        ''' <summary>
        ''' Consulta por número sequencial do documento
        ''' </summary>
        Private _consNSU As New distDFeIntConsNSU
        <System.Xml.Serialization.XmlElementAttribute("consNSU", GetType(distDFeIntConsNSU))> _
        Public Property consNSU() As distDFeIntConsNSU
            Get
                Return Me._consNSU
            End Get
            Set(value As distDFeIntConsNSU)
                Me._consNSU = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property consNSUSpecified() As Boolean = False

        ''' <summary>
        ''' Último NSU recebido pelo Ator. Caso seja informado com zero, ou com um NSU muito antigo, a consulta retorna unicamente a documentação resumo (Resumo da NF-e, Resumo do Evento de Manifestação).
        ''' </summary>
        Private _distNSU As New distDFeIntDistNSU
        <System.Xml.Serialization.XmlElementAttribute("distNSU", GetType(distDFeIntDistNSU))> _
        Public Property distNSU() As distDFeIntDistNSU
            Get
                Return Me._distNSU
            End Get
            Set(value As distDFeIntDistNSU)
                Me._distNSU = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property distNSUSpecified() As Boolean = False

        Private _consChNFe As New distDFeIntConsChNFe
        <System.Xml.Serialization.XmlElementAttribute("consChNFe", GetType(distDFeIntConsChNFe))> _
        Public Property consChNFe() As distDFeIntConsChNFe
            Get
                Return Me._consChNFe
            End Get
            Set(value As distDFeIntConsChNFe)
                Me._consChNFe = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property consChNFeSpecified() As Boolean = False



        Private _versao As Serializar.TVerDistDFe
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As Serializar.TVerDistDFe
            Get
                Return Me._versao
            End Get
            Set(value As Serializar.TVerDistDFe)
                Me._versao = value
            End Set
        End Property
    End Class


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("procEventoNFe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TProcEvento
        Private _evento As Serializar.TEvento

        Private DocumentoXMLretEventoValue As System.Xml.XmlNode

        Private DocumentoXMLeventoValue As System.Xml.XmlNode

        Private _DocumentoXMLeventoSpecified As Boolean

        Private _retEvento As Serializar.TRetEvento

        Private _DocumentoXMLretEventoSpecified As Boolean

        Private _versao As Serializar.TVerNFe

        Public Sub New()
            retEvento = New Serializar.TRetEvento()
            evento = New Serializar.TEvento()
            DocumentoXMLeventoSpecified = False
            DocumentoXMLretEventoSpecified = False
        End Sub

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evento() As Serializar.TEvento
            Get
                Return Me._evento
            End Get
            Set(value As Serializar.TEvento)
                Me._evento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAnyElementAttribute("evento")> _
        Public Property DocumentoXMLevento() As System.Xml.XmlNode
            Get
                Return Me.DocumentoXMLeventoValue
            End Get
            Set(value As System.Xml.XmlNode)
                Me._DocumentoXMLeventoSpecified = (value Is Nothing) = False
                Me.DocumentoXMLeventoValue = value
            End Set
        End Property

        ''' <summary>
        ''' Indica se a propriedade DocumentoXML foi definida. 
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DocumentoXMLeventoSpecified() As Boolean
            Get
                Return Me._DocumentoXMLeventoSpecified
            End Get
            Set(value As Boolean)
                Me._DocumentoXMLeventoSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property retEvento() As Serializar.TRetEvento
            Get
                Return Me._retEvento
            End Get
            Set(value As Serializar.TRetEvento)
                Me._retEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAnyElementAttribute("retEvento")> _
        Public Property DocumentoXMLretEvento() As System.Xml.XmlNode
            Get
                Return Me.DocumentoXMLretEventoValue
            End Get
            Set(value As System.Xml.XmlNode)
                Me._DocumentoXMLretEventoSpecified = (value Is Nothing) = False
                Me.DocumentoXMLretEventoValue = value
            End Set
        End Property

        ''' <summary>
        ''' Indica se a propriedade DocumentoXML foi definida. 
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DocumentoXMLretEventoSpecified() As Boolean
            Get
                Return Me._DocumentoXMLretEventoSpecified
            End Get
            Set(value As Boolean)
                Me._DocumentoXMLretEventoSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As Serializar.TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As Serializar.TVerNFe)
                Me._versao = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tipos básicos de Solicitação de Download de XML da NFe
    '''   Timestamp: 2009-09-16T16:24:09
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("downloadNFe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TDownloadNFe

        Private tpAmbField As Serializar.TAmb

        Private xServField As Serializar.TDownloadNFeXServ

        Private cNPJField As String

        Private chNFeField() As String

        Private versaoField As Serializar.TVerNFe

        Public Property tpAmb() As Serializar.TAmb
            Get
                Return Me.tpAmbField
            End Get
            Set(value As Serializar.TAmb)
                Me.tpAmbField = value
            End Set
        End Property

        Public Property xServ() As Serializar.TDownloadNFeXServ
            Get
                Return Me.xServField
            End Get
            Set(value As Serializar.TDownloadNFeXServ)
                Me.xServField = value
            End Set
        End Property

        Public Property CNPJ() As String
            Get
                Return Me.cNPJField
            End Get
            Set(value As String)
                Me.cNPJField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("chNFe")> _
        Public Property chNFe() As String()
            Get
                Return Me.chNFeField
            End Get
            Set(value As String())
                Me.chNFeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As Serializar.TVerNFe
            Get
                Return Me.versaoField
            End Get
            Set(value As Serializar.TVerNFe)
                Me.versaoField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tipos básicos de mensagem de Envio de Evento
    '''   Timestamp: 2009-09-15T16:24:14
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("envEvento", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TEnvEvento

        Private DocumentoEventoField As System.Xml.XmlNode

        Private eventoField() As Serializar.TEvento

        Private _idLote As String

        Private _versao As Serializar.TVerNFe

        Public Property idLote() As String
            Get
                Return Me._idLote
            End Get
            Set(value As String)
                Me._idLote = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAnyElementAttribute("")> _
        Public Property DocumentoEvento() As System.Xml.XmlNode
            Get
                Return Me.DocumentoEventoField
            End Get
            Set(value As System.Xml.XmlNode)
                Me.DocumentoEventoSpecified = True
                Me.DocumentoEventoField = value
            End Set
        End Property

        ''' <summary>
        ''' Indica se a propriedade DocumentoXML foi definida. 
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DocumentoEventoSpecified() As Boolean = False

        <System.Xml.Serialization.XmlElementAttribute("evento")> _
        Public Property evento() As Serializar.TEvento()
            Get
                Return Me.eventoField
            End Get
            Set(value As Serializar.TEvento())
                Me.eventoSpecified = True
                Me.eventoField = value
            End Set
        End Property

        ''' <summary>
        ''' Indica se a propriedade Xml foi definida. 
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property eventoSpecified() As Boolean = False

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As Serializar.TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As Serializar.TVerNFe)
                Me._versao = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tipos básicos de Resposta ao Pedido de Download de XML da NFe
    '''   Timestamp: 2009-09-16T16:24:09
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retDownloadNFe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TRetDownloadNFe

        Private tpAmbField As Serializar.TAmb

        Private verAplicField As String

        Private cStatField As String

        Private xMotivoField As String

        Private dhRespField As Date

        Private _retNFe() As Serializar.TRetDownloadNFeRetNFe
        Private _retNFeSpecified As Boolean

        Private _versao As Serializar.TVerNFe

        Public Property tpAmb() As Serializar.TAmb
            Get
                Return Me.tpAmbField
            End Get
            Set(value As Serializar.TAmb)
                Me.tpAmbField = value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me.verAplicField
            End Get
            Set(value As String)
                Me.verAplicField = value
            End Set
        End Property

        Public Property cStat() As String
            Get
                Return Me.cStatField
            End Get
            Set(value As String)
                Me.cStatField = value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me.xMotivoField
            End Get
            Set(value As String)
                Me.xMotivoField = value
            End Set
        End Property

        Public Property dhResp() As Date
            Get
                Return Me.dhRespField
            End Get
            Set(value As Date)
                Me.dhRespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("retNFe")> _
        Public Property retNFe() As Serializar.TRetDownloadNFeRetNFe()
            Get
                Return Me._retNFe
            End Get
            Set(value As Serializar.TRetDownloadNFeRetNFe())
                Me._retNFe = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property retNFeSpecified() As Boolean
            Get
                Return Me._retNFeSpecified
            End Get
            Set(value As Boolean)
                Me._retNFeSpecified = value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As Serializar.TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As Serializar.TVerNFe)
                Me._versao = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tipos básicos de resposta de Envio do evento
    '''   Timestamp: 2009-09-15T16:05:33
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retEnvEvento", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TRetEnvEvento

        Private DocumentoXMLRetornoField As New System.Collections.Generic.List(Of System.Xml.XmlNode)

        Private _idLote As String

        Private _idLoteSpecified As Boolean

        Private _tpAmb As Serializar.TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _cOrgao As Serializar.TCOrgaoIBGE

        Private _cOrgaoSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _retEvento() As Serializar.TRetEvento

        Private _retEventoSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        Public Property idLote() As String
            Get
                Return Me._idLote
            End Get
            Set(value As String)
                Me._idLote = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idLoteSpecified() As Boolean
            Get
                Return Me._idLoteSpecified
            End Get
            Set(value As Boolean)
                Me._idLoteSpecified = value
            End Set
        End Property

        Public Property tpAmb() As Serializar.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(value As Serializar.TAmb)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set(value As String)
                Me._verAplic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set(value As Boolean)
                Me._verAplicSpecified = value
            End Set
        End Property

        Public Property cOrgao() As Serializar.TCOrgaoIBGE
            Get
                Return Me._cOrgao
            End Get
            Set(value As Serializar.TCOrgaoIBGE)
                Me._cOrgao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cOrgaoSpecified() As Boolean
            Get
                Return Me._cOrgaoSpecified
            End Get
            Set(value As Boolean)
                Me._cOrgaoSpecified = value
            End Set
        End Property

        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set(value As String)
                Me._cStat = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set(value As Boolean)
                Me._cStatSpecified = value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set(value As String)
                Me._xMotivo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set(value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property


        '''<summary>
        ''' XML do resultado do envio
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute("retEvento")> _
        Public Property DocumentoXMLRetorno() As System.Collections.Generic.List(Of System.Xml.XmlNode)
            Get
                Return Me.DocumentoXMLRetornoField
            End Get
            Set(value As System.Collections.Generic.List(Of System.Xml.XmlNode))
                Me.DocumentoXMLRetornoField = value
            End Set
        End Property

        '''<summary>
        ''' XML do resultado do envio
        ''' </summary>
        Public Sub DeserializarRetEvento()

            Try
                Dim Serializer As New Comp.Utilitarios.Web.XML.XMLSerializador
                Serializer.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

                Dim oerror As Exception = Nothing
                Dim oRetEvento As Serializar.TRetEvento


                ReDim retEvento(DocumentoXMLRetornoField.Count - 1)
                For i As Integer = 0 To DocumentoXMLRetornoField.Count - 1


                    oRetEvento = New Serializar.TRetEvento
                    If Serializer.Deserializar(DocumentoXMLRetornoField.Item(i).OuterXml, oRetEvento, oerror) Then
                        retEvento(i) = oRetEvento
                        retEventoSpecified = True
                    End If


                Next


            Catch ex As Exception
                Throw
            End Try
        End Sub

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property retEvento() As Serializar.TRetEvento()
            Get
                Return Me._retEvento
            End Get
            Set(value As Serializar.TRetEvento())
                Me._retEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property retEventoSpecified() As Boolean
            Get
                Return Me._retEventoSpecified
            End Get
            Set(value As Boolean)
                Me._retEventoSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set(value As String)
                Me._versao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tipos básicos de mensagem de Envio de Evento de Cancelamento
    '''   Timestamp: 2009-10-06T16:21:10
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("procEventoNFe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)>  _
    Public Class TProcCancNFe

        Private retCancNFeField As New TRetCancNFe

        Private _evento As System.Xml.XmlNode

        Private _retEvento As System.Xml.XmlNode

        Private _versao As Serializar.TVerNFe

        <System.Xml.Serialization.XmlAnyElementAttribute("evento")> _
        Public Property evento() As System.Xml.XmlNode
            Get
                Return Me._evento
            End Get
            Set(value As System.Xml.XmlNode)
                Me._evento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAnyElementAttribute("retEvento")> _
        Public Property retEvento() As System.Xml.XmlNode
            Get
                Return Me._retEvento
            End Get
            Set(value As System.Xml.XmlNode)
                Me._retEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As Serializar.TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As Serializar.TVerNFe)
                Me._versao = value
            End Set
        End Property

    End Class
End Namespace
