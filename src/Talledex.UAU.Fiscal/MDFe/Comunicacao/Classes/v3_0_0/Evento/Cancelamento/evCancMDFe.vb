' Models evCancMDFe as a root element in the MDFe namespace for XmlSerializer, with the fields
' descEvento, nProt and xJust. Each field has an XmlIgnore Boolean with the same name plus
' Specified, and the serializer writes the field only while that flag is True. Both constructors
' do nothing but set all three flags to one value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.Evento.Cancelamento
    
    ''' <summary>
    ''' XmlRoot lets the class be serialized on its own as the evCancMDFe element; IsNullable False
    ''' means the root is never written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class evCancMDFe
        
        ''' <summary>
        ''' An enum always holds some member, so only descEventoSpecified decides whether it
        ''' appears.
        ''' </summary>
        Private _descEvento As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evCancMDFeDescEvento
        
        Private _descEventoSpecified As Boolean
        
        ''' <summary>
        ''' Kept as text, so leading zeros survive and no numeric check is made here.
        ''' </summary>
        Private _nProt As String
        
        Private _nProtSpecified As Boolean
        
        Private _xJust As String
        
        Private _xJustSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' With every flag False, the instance serializes to an empty evCancMDFe element.
            MyBase.New
            Me.descEventoSpecified = false
            Me.nProtSpecified = false
            Me.xJustSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' New(True) marks all three fields present at once; a string still left as Nothing
            ' carries no value of its own.
            MyBase.New
            Me.descEventoSpecified = specified
            Me.nProtSpecified = specified
            Me.xJustSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property descEvento() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evCancMDFeDescEvento
            Get
                Return Me._descEvento
            End Get
            Set
                ' Assigning a value does not raise descEventoSpecified.
                Me._descEvento = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property descEventoSpecified() As Boolean
            Get
                Return Me._descEventoSpecified
            End Get
            Set
                Me._descEventoSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property nProt() As String
            Get
                Return Me._nProt
            End Get
            Set
                ' Assigning nProt does not raise nProtSpecified; both must be set for it to be
                ' written.
                Me._nProt = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nProtSpecified() As Boolean
            Get
                Return Me._nProtSpecified
            End Get
            Set
                Me._nProtSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xJust() As String
            Get
                Return Me._xJust
            End Get
            Set
                Me._xJust = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xJustSpecified() As Boolean
            Get
                Return Me._xJustSpecified
            End Get
            Set
                ' Set to True by the serializer when xJust is present in the input being read.
                Me._xJustSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
