' Holds the periodic-closing event as a tree of plain classes that the .NET XmlSerializer turns
' into XML and back. ReinfEvtFechaEvPer carries the event header, the taxpayer identity, the
' responsible-person block, the closing indicators and an id attribute, and the other classes here
' hold child groups. Every data property has a matching Boolean ...Specified property marked
' XmlIgnore. The serializer writes a member only while its flag is True, and sets the flag to True
' when it reads that member from a document. Each constructor starts all flags at False, so a new
' object serializes with none of its members until the caller assigns a value and also sets the
' flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Fechamento

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtFechaEvPer

        ''' <summary>
        ''' Event header group whose child layout is defined by Tipos.TIdeEventoPeriodico, not by
        ''' the classes in this file.
        ''' </summary>
        Private _ideEvento As Tipos.TIdeEventoPeriodico
        ''' <summary>
        ''' Paired flag for ideEvento; assigning ideEvento does not change it, so an assigned header
        ''' is still left out of the output while this stays False.
        ''' </summary>
        Private _ideEventoSpecified As Boolean
        Private _ideContri As Tipos.TIdeContribuinte
        Private _ideContriSpecified As Boolean
        Private _ideRespInf As ReinfEvtFechaEvPerIdeRespInf
        Private _ideRespInfSpecified As Boolean
        Private _infoFech As ReinfEvtFechaEvPerInfoFech
        Private _infoFechSpecified As Boolean
        ''' <summary>
        ''' Value of the id attribute on the event element; it is written as an attribute, not as a
        ''' child element.
        ''' </summary>
        Private _id As String
        ''' <summary>
        ''' Controls the id attribute the same way the other flags control elements, so an assigned
        ''' id is not written unless this is True.
        ''' </summary>
        Private _idSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' Explicitly starts all five flags at False, the same as the Boolean default, so an
            ' object built here and serialized at once yields an element with no children and no
            ' id attribute.
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.ideRespInfSpecified = False
            Me.infoFechSpecified = False
            Me.idSpecified = False
        End Sub

        '''<remarks/>
        Public Property ideEvento() As Tipos.TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Tipos.TIdeEventoPeriodico)
                ' Only stores the reference and leaves ideEventoSpecified untouched, so callers
                ' must set both the value and the flag.
                Me._ideEvento = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                ' Read by XmlSerializer before it writes ideEvento; the XmlIgnore attribute keeps
                ' the flag itself out of the XML.
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                ' During deserialization the serializer calls this with True when the ideEvento
                ' element is present, so after reading a document the flag shows which groups it
                ' contained.
                Me._ideEventoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ideContri() As Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Tipos.TIdeContribuinte)
                ' Same pairing as ideEvento: ideContriSpecified must also be True for the taxpayer
                ' block to appear.
                Me._ideContri = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ideRespInf() As ReinfEvtFechaEvPerIdeRespInf
            Get
                Return Me._ideRespInf
            End Get
            Set(ByVal value As ReinfEvtFechaEvPerIdeRespInf)
                ' Holds the responsible-person group defined further down this file; assigning it
                ' does not set ideRespInfSpecified.
                Me._ideRespInf = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideRespInfSpecified() As Boolean
            Get
                Return Me._ideRespInfSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideRespInfSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property infoFech() As ReinfEvtFechaEvPerInfoFech
            Get
                Return Me._infoFech
            End Get
            Set(ByVal value As ReinfEvtFechaEvPerInfoFech)
                ' Holds the closing-indicator group; infoFechSpecified must also be set for it to
                ' be written.
                Me._infoFech = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoFechSpecified() As Boolean
            Get
                Return Me._infoFechSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoFechSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                ' Because of DataType ID the value is written as an xs:ID attribute, and that XML
                ' type accepts only a name, so it cannot start with a digit or contain spaces or
                ' colons.
                Me._id = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Set to True by the serializer when the id attribute is read from a document.
                Me._idSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtFechaEvPerIdeContri

        ''' <summary>
        ''' Unsigned value type, so it is never Nothing and starts at 0; the flag is what tells an
        ''' unset field (flag False, nothing written) from a real 0 (flag True, 0 written).
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        ''' <summary>
        ''' Kept as a string, so any leading zeros in the number are written unchanged.
        ''' </summary>
        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' Both flags start False, so neither tpInsc nor nrInsc is written until the caller
            ' turns them on.
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                ' Negative values cannot be stored because the type is unsigned; converting a
                ' negative Integer into it raises an overflow error under Visual Basic's default
                ' checked arithmetic.
                Me._tpInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Set to True on reading when nrInsc is present in the document.
                Me._nrInscSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtFechaEvPerIdeEvento

        ''' <summary>
        ''' Held as free text with no format check here, so whatever string is assigned is written
        ''' as it is once perApurSpecified is True.
        ''' </summary>
        Private _perApur As String

        Private _perApurSpecified As Boolean

        ''' <summary>
        ''' Unsigned number that, like tpInsc, starts at 0 and is written only when tpAmbSpecified
        ''' is True.
        ''' </summary>
        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' Follows the same unsigned-number and flag rules as tpAmb.
        ''' </summary>
        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        ''' <summary>
        ''' A Nothing value with verProcSpecified False simply leaves the element out.
        ''' </summary>
        Private _verProc As String

        Private _verProcSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' All four header flags start False.
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        '''<remarks/>
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As String)
                Me._perApur = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInteger)
                ' Example: setting tpAmb to 2 without setting tpAmbSpecified leaves the element
                ' out; setting the flag as well writes the element with the value 2.
                Me._tpAmb = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtFechaEvPerIdeRespInf

        ''' <summary>
        ''' All contact fields are strings with their own flags, so any subset of name, CPF, phone
        ''' and e-mail can be sent.
        ''' </summary>
        Private _nmResp As String

        Private _nmRespSpecified As Boolean

        ''' <summary>
        ''' Kept as text so leading zeros survive; this class does no digit or length check.
        ''' </summary>
        Private _cpfResp As String

        Private _cpfRespSpecified As Boolean

        Private _telefone As String

        Private _telefoneSpecified As Boolean

        Private _email As String

        Private _emailSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' All four contact flags start False, so if the parent sets only ideRespInfSpecified,
            ' this block is written as an empty element.
            Me.nmRespSpecified = False
            Me.cpfRespSpecified = False
            Me.telefoneSpecified = False
            Me.emailSpecified = False
        End Sub

        '''<remarks/>
        Public Property nmResp() As String
            Get
                Return Me._nmResp
            End Get
            Set(ByVal value As String)
                Me._nmResp = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nmRespSpecified() As Boolean
            Get
                Return Me._nmRespSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nmRespSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property cpfResp() As String
            Get
                Return Me._cpfResp
            End Get
            Set(ByVal value As String)
                Me._cpfResp = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cpfRespSpecified() As Boolean
            Get
                Return Me._cpfRespSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cpfRespSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property telefone() As String
            Get
                Return Me._telefone
            End Get
            Set(ByVal value As String)
                Me._telefone = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me._telefoneSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._telefoneSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property email() As String
            Get
                Return Me._email
            End Get
            Set(ByVal value As String)
                ' No address format is checked here; the string is written as assigned.
                Me._email = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property emailSpecified() As Boolean
            Get
                Return Me._emailSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._emailSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtFechaEvPerInfoFech

        ''' <summary>
        ''' Each evt... field holds an enum from Enumeradores, which the serializer writes as text
        ''' and which starts at the value 0, so the paired flag decides whether that default goes
        ''' out.
        ''' </summary>
        Private _evtServTm As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServTm

        Private _evtServTmSpecified As Boolean

        Private _evtServPr As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServPr

        Private _evtServPrSpecified As Boolean

        Private _evtAssDespRec As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRec

        Private _evtAssDespRecSpecified As Boolean

        Private _evtAssDespRep As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRep

        Private _evtAssDespRepSpecified As Boolean

        Private _evtComProd As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtComProd

        Private _evtComProdSpecified As Boolean

        Private _evtCPRB As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtCPRB

        Private _evtCPRBSpecified As Boolean

        Private _evtPgtos As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtPgtos

        Private _evtPgtosSpecified As Boolean

        ''' <summary>
        ''' Unlike the enum fields, this one is plain text, so any string is accepted and written
        ''' once compSemMovtoSpecified is True.
        ''' </summary>
        Private _compSemMovto As String

        Private _compSemMovtoSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' All eight indicator flags start False, so a new block sends none of its indicators
            ' until each one is switched on.
            Me.evtServTmSpecified = False
            Me.evtServPrSpecified = False
            Me.evtAssDespRecSpecified = False
            Me.evtAssDespRepSpecified = False
            Me.evtComProdSpecified = False
            Me.evtCPRBSpecified = False
            Me.evtPgtosSpecified = False
            Me.compSemMovtoSpecified = False
        End Sub

        '''<remarks/>
        Public Property evtServTm() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServTm
            Get
                Return Me._evtServTm
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServTm)
                ' Example: assigning evtServTm and setting evtServTmSpecified to True writes one
                ' child element, while the other seven stay absent as long as their flags remain
                ' False.
                Me._evtServTm = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtServTmSpecified() As Boolean
            Get
                Return Me._evtServTmSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Set to True on reading when evtServTm is present; a member missing from the
                ' document keeps its default value and leaves this flag False.
                Me._evtServTmSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtServPr() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServPr
            Get
                Return Me._evtServPr
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServPr)
                Me._evtServPr = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtServPrSpecified() As Boolean
            Get
                Return Me._evtServPrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtServPrSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtAssDespRec() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRec
            Get
                Return Me._evtAssDespRec
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRec)
                Me._evtAssDespRec = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtAssDespRecSpecified() As Boolean
            Get
                Return Me._evtAssDespRecSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtAssDespRecSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtAssDespRep() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRep
            Get
                Return Me._evtAssDespRep
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRep)
                Me._evtAssDespRep = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtAssDespRepSpecified() As Boolean
            Get
                Return Me._evtAssDespRepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtAssDespRepSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtComProd() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtComProd
            Get
                Return Me._evtComProd
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtComProd)
                Me._evtComProd = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtComProdSpecified() As Boolean
            Get
                Return Me._evtComProdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtComProdSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtCPRB() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtCPRB
            Get
                Return Me._evtCPRB
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtCPRB)
                Me._evtCPRB = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtCPRBSpecified() As Boolean
            Get
                Return Me._evtCPRBSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtCPRBSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evtPgtos() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtPgtos
            Get
                Return Me._evtPgtos
            End Get
            Set(ByVal value As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtPgtos)
                Me._evtPgtos = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtPgtosSpecified() As Boolean
            Get
                Return Me._evtPgtosSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtPgtosSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property compSemMovto() As String
            Get
                Return Me._compSemMovto
            End Get
            Set(ByVal value As String)
                Me._compSemMovto = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property compSemMovtoSpecified() As Boolean
            Get
                Return Me._compSemMovtoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._compSemMovtoSpecified = value
            End Set
        End Property

    End Class

End Namespace
