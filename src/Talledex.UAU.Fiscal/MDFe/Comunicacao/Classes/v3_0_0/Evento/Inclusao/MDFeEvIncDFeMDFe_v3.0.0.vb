' Models evIncDFeMDFe for XmlSerializer in the MDFe namespace. It has a header with descEvento,
' nProt, cMunCarrega and xMunCarrega, plus an array of evIncDFeMDFeInfDoc entries, each holding
' cMunDescarga, xMunDescarga and chNFe. Data passes from evIncDFeMDFe through its infDoc array
' into the item objects. Every field on both classes has an XmlIgnore Boolean with the same name
' plus Specified, and that flag decides whether the serializer writes the field. The flags are set
' separately on each object, so an item's fields are written only when the parent's
' infDocSpecified and the item's own flags are all True. Both classes start with all flags False
' unless built with New(True).
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.Evento.Inclusao
    
    ''' <summary>
    ''' A named type in the MDFe namespace with no XmlRoot attribute; within this file it appears
    ''' only as the item type of evIncDFeMDFe.infDoc.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class evIncDFeMDFeInfDoc
        
        ''' <summary>
        ''' Kept as text, so any leading zeros are kept; nothing here checks it against
        ''' xMunDescarga.
        ''' </summary>
        Private _cMunDescarga As String
        
        Private _cMunDescargaSpecified As Boolean
        
        Private _xMunDescarga As String
        
        Private _xMunDescargaSpecified As Boolean
        
        ''' <summary>
        ''' Held as a string with no conversion or length check; it is written exactly as assigned.
        ''' </summary>
        Private _chNFe As String
        
        Private _chNFeSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' A fresh item writes an empty element until its flags are raised, even inside an
            ' infDoc array whose own flag is True.
            MyBase.New
            Me.cMunDescargaSpecified = false
            Me.xMunDescargaSpecified = false
            Me.chNFeSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' New(True) marks all three fields of an item present in one step.
            MyBase.New
            Me.cMunDescargaSpecified = specified
            Me.xMunDescargaSpecified = specified
            Me.chNFeSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property cMunDescarga() As String
            Get
                Return Me._cMunDescarga
            End Get
            Set
                Me._cMunDescarga = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cMunDescargaSpecified() As Boolean
            Get
                Return Me._cMunDescargaSpecified
            End Get
            Set
                Me._cMunDescargaSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xMunDescarga() As String
            Get
                Return Me._xMunDescarga
            End Get
            Set
                Me._xMunDescarga = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMunDescargaSpecified() As Boolean
            Get
                Return Me._xMunDescargaSpecified
            End Get
            Set
                Me._xMunDescargaSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property chNFe() As String
            Get
                Return Me._chNFe
            End Get
            Set
                ' Assigning chNFe does not raise chNFeSpecified.
                Me._chNFe = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chNFeSpecified() As Boolean
            Get
                Return Me._chNFeSpecified
            End Get
            Set
                Me._chNFeSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class evIncDFeMDFe
        
        ''' <summary>
        ''' Unlike evCancMDFe and evEncMDFe, this class has no XmlRoot attribute, so when it is
        ''' serialized as a root the element takes the class name.
        ''' </summary>
        Private _descEvento As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evIncDFeMDFeDescEvento
        
        Private _descEventoSpecified As Boolean
        
        Private _nProt As String
        
        Private _nProtSpecified As Boolean
        
        Private _cMunCarrega As String
        
        Private _cMunCarregaSpecified As Boolean
        
        Private _xMunCarrega As String
        
        Private _xMunCarregaSpecified As Boolean
        
        ''' <summary>
        ''' With no XmlElement attribute, the serializer writes this array inside one wrapping
        ''' infDoc element, with one child element per item named after the item type
        ''' evIncDFeMDFeInfDoc.
        ''' </summary>
        Private _infDoc() As evIncDFeMDFeInfDoc
        
        ''' <summary>
        ''' Gates the whole array: while this is False, neither the infDoc wrapper nor any item is
        ''' written, whatever the array holds.
        ''' </summary>
        Private _infDocSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' All five flags start False, so both the header fields and the document list are left
            ' out until their flags are raised.
            MyBase.New
            Me.descEventoSpecified = false
            Me.nProtSpecified = false
            Me.cMunCarregaSpecified = false
            Me.xMunCarregaSpecified = false
            Me.infDocSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' One value for all five flags; this does not touch the flags inside the infDoc items,
            ' which each need their own.
            MyBase.New
            Me.descEventoSpecified = specified
            Me.nProtSpecified = specified
            Me.cMunCarregaSpecified = specified
            Me.xMunCarregaSpecified = specified
            Me.infDocSpecified = specified
        End Sub
        
        '''<remarks/>
        Public Property descEvento() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.evIncDFeMDFeDescEvento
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
        Public Property cMunCarrega() As String
            Get
                Return Me._cMunCarrega
            End Get
            Set
                ' Assigning cMunCarrega does not raise cMunCarregaSpecified.
                Me._cMunCarrega = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cMunCarregaSpecified() As Boolean
            Get
                Return Me._cMunCarregaSpecified
            End Get
            Set
                Me._cMunCarregaSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property xMunCarrega() As String
            Get
                Return Me._xMunCarrega
            End Get
            Set
                Me._xMunCarrega = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMunCarregaSpecified() As Boolean
            Get
                Return Me._xMunCarregaSpecified
            End Get
            Set
                Me._xMunCarregaSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property infDoc() As evIncDFeMDFeInfDoc()
            Get
                Return Me._infDoc
            End Get
            Set
                ' The array reference is stored as given, so items replaced in it later are what
                ' gets serialized.
                Me._infDoc = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infDocSpecified() As Boolean
            Get
                Return Me._infDocSpecified
            End Get
            Set
                ' Set by the serializer when an infDoc element is read in.
                Me._infDocSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
