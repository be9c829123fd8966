Option Strict Off
Option Explicit On

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("envEventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TEnvEventoCTe
        
        Private DocumentoEventoField As System.Xml.XmlNode
        
        Private eventoField() As Serializar.TEventoCTe
        
        Private _idLote As String
        
        Private _DocumentoEventoSpecified As Boolean
        
        Private _eventoSpecified As Boolean
        
        Private _versao As String

        Public Sub New()
            Me.DocumentoEventoSpecified = false
            Me.eventoSpecified = false
        End Sub
        
        '''<remarks/>
        Public Property idLote() As String
            Get
                Return Me._idLote
            End Get
            Set
                Me._idLote = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyElementAttribute("")>  _
        Public Property DocumentoEvento() As System.Xml.XmlNode
            Get
                Return Me.DocumentoEventoField
            End Get
            Set
                Me.DocumentoEventoSpecified = true
                Me.DocumentoEventoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DocumentoEventoSpecified() As Boolean
            Get
                Return Me._DocumentoEventoSpecified
            End Get
            Set
                Me._DocumentoEventoSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("evento")>  _
        Public Property evento() As Serializar.TEventoCTe()
            Get
                Return Me.eventoField
            End Get
            Set
                Me.eventoSpecified = true
                Me.eventoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventoSpecified
            End Get
            Set
                Me._eventoSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property
    End Class
    
End Namespace
