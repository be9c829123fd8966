' Models evEncMDFe as a root element in the MDFe namespace for XmlSerializer, holding descEvento,
' nProt, dtEnc, cUF and cMun. Each field has an XmlIgnore Boolean with the same name plus
' Specified, and that flag decides whether the serializer writes the field. On reading, the
' serializer sets the flag for each field it finds. The parameterless constructor clears all five
' flags and New(specified) sets all five to the given value; nothing else here links a field to
' its flag.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.Evento.Encerramento
    
    ''' <summary>
    ''' XmlRoot makes this class serializable on its own as the evEncMDFe element, which is never
    ''' marked xsi:nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class evEncMDFe
        
        Private _descEvento As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evEncMDFeDescEvento
        
        Private _descEventoSpecified As Boolean
        
        Private _nProt As String
        
        Private _nProtSpecified As Boolean
        
        ''' <summary>
        ''' Kept as raw text with no parsing or format check, so the string the caller assigns is
        ''' exactly what gets written.
        ''' </summary>
        Private _dtEnc As String
        
        Private _dtEncSpecified As Boolean
        
        ''' <summary>
        ''' An enum always holds some member, so cUFSpecified alone decides whether it is written.
        ''' </summary>
        Private _cUF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE_EX
        
        Private _cUFSpecified As Boolean
        
        ''' <summary>
        ''' Kept as text, so any leading zeros in the code are written as given.
        ''' </summary>
        Private _cMun As String
        
        Private _cMunSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Every flag starts False, so a fresh instance writes an empty evEncMDFe element.
            MyBase.New
            Me.descEventoSpecified = false
            Me.nProtSpecified = false
            Me.dtEncSpecified = false
            Me.cUFSpecified = false
            Me.cMunSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' New(True) marks all five fields present; a string still left as Nothing supplies no
            ' value of its own.
            MyBase.New
            Me.descEventoSpecified = specified
            Me.nProtSpecified = specified
            Me.dtEncSpecified = specified
            Me.cUFSpecified = specified
            Me.cMunSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property descEvento() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evEncMDFeDescEvento
            Get
                Return Me._descEvento
            End Get
            Set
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
        Public Property dtEnc() As String
            Get
                Return Me._dtEnc
            End Get
            Set
                ' Assigning dtEnc leaves dtEncSpecified unchanged; both must be set for the date
                ' to be written.
                Me._dtEnc = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dtEncSpecified() As Boolean
            Get
                Return Me._dtEncSpecified
            End Get
            Set
                Me._dtEncSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property cUF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE_EX
            Get
                Return Me._cUF
            End Get
            Set
                ' Setting cUF leaves cUFSpecified as it was, so a chosen member is still dropped
                ' while the flag is False.
                Me._cUF = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set
                Me._cUFSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set
                Me._cMun = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set
                ' Set to True by the serializer when cMun is found in the input.
                Me._cMunSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
