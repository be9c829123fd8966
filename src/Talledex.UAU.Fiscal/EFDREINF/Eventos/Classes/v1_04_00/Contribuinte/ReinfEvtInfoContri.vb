' Maps the contributor-information event of the v1_04_00 schema onto classes that XmlSerializer
' writes to, and reads from, XML in the evtInfoContribuinte namespace. Reinf is the document root
' and holds one ReinfEvtInfoContri event plus an XML-DSig Signature. The event holds
' identification objects, an id attribute and an infoContri choice whose Item decides, by its
' runtime type, whether an inclusao, alteracao or exclusao element is written. Optional members
' have XmlIgnore'd Specified flags that start False; a member is written only when its flag is
' True, and a child appears only if every enclosing member's flag is also True.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos


Namespace EFDREINF.Eventos.Classes.v1_04_00.Contribuinte
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v1_04_00"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v1_04_00", IsNullable:=False)> _
    Partial Public Class Reinf

        ''' <summary>
        ''' Created by the constructor, so evtInfoContri is never Nothing on a new Reinf, but it is
        ''' written only once evtInfoContriSpecified is True.
        ''' </summary>
        Private _evtInfoContri As ReinfEvtInfoContri

        ''' <summary>
        ''' Left Nothing by the constructor; it has no Specified flag, so it is written whenever it
        ''' is non-null.
        ''' </summary>
        Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType

        Private _evtInfoContriSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._evtInfoContri = New ReinfEvtInfoContri()
            ' Must be set True before serializing; otherwise the root is written with no event
            ' inside, for example holding only a Signature if one was assigned.
            Me.evtInfoContriSpecified = False
        End Sub

        ''' <summary>
        ''' Replacing the constructor's instance with Nothing drops the event from the output even
        ''' when evtInfoContriSpecified is True.
        ''' </summary>
        Public Property evtInfoContri() As ReinfEvtInfoContri
            Get
                Return Me._evtInfoContri
            End Get
            Set(ByVal value As ReinfEvtInfoContri)
                Me._evtInfoContri = value
            End Set
        End Property

        ''' <summary>
        ''' This element namespace differs from the root's, so the signature is written in the XML
        ''' Signature namespace while its sibling stays in the evtInfoContribuinte namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtInfoContriSpecified() As Boolean
            Get
                Return Me._evtInfoContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._evtInfoContriSpecified = value
            End Set
        End Property
    End Class
#Region "Contribuinte"
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContri
        Private _ideEvento As TIdeEvento

        Private _ideEventoSpecified As Boolean

        Private _ideContri As TIdeContribuinte

        Private _ideContriSpecified As Boolean

        ''' <summary>
        ''' The only route to the inclusao, alteracao or exclusao content; it is written only when
        ''' infoContriSpecified is True and the object is assigned.
        ''' </summary>
        Private _infoContri As ReinfEvtInfoContriInfoContri

        Private _infoContriSpecified As Boolean

        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' Leaves ideEvento, ideContri and infoContri as Nothing, unlike Reinf, which builds its
        ''' child; callers must assign each object as well as setting its flag.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoContriSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' Written only when this object is non-null and ideEventoSpecified is True; either
        ''' condition alone produces no ideEvento element.
        ''' </summary>
        Public Property ideEvento() As TIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As TIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        Public Property infoContri() As ReinfEvtInfoContriInfoContri
            Get
                Return Me._infoContri
            End Get
            Set(ByVal value As ReinfEvtInfoContriInfoContri)
                Me._infoContri = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this True while infoContri is Nothing writes no infoContri element, because
        ''' XmlSerializer omits null child objects that are not marked nullable.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoContriSpecified() As Boolean
            Get
                Return Me._infoContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the event element, not as a child element, and only while
        ''' idSpecified is True. The XML ID data type needs an XML name, so the value must not start
        ''' with a digit or contain spaces.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContriIdeContri
        ''' <summary>
        ''' A value type, so it holds 0 until assigned; the flag, not the value, decides whether it
        ''' is written.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        ''' <summary>
        ''' For example, tpInsc = 1 with this flag still False writes no tpInsc element, and with
        ''' the flag True writes 1; a True flag with tpInsc never assigned writes 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text rather than a number, so leading zeros in the value survive serialization.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContriIdeEvento
        ''' <summary>
        ''' As a UInteger, tpAmb cannot be negative; it is written as its decimal digits when
        ''' tpAmbSpecified is True.
        ''' </summary>
        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so even a fully assigned instance writes no child elements
        ''' until each flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' procEmi and tpAmb have separate flags; for example, procEmiSpecified True with
        ''' tpAmbSpecified False writes only procEmi.
        ''' </summary>
        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text written exactly as given when verProcSpecified is True.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContriInfoContri
        ''' <summary>
        ''' Holds one of the three action objects, or Nothing.
        ''' </summary>
        Private _Item As Object

        Private _ItemSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.ItemSpecified = False
        End Sub

        ''' <summary>
        ''' The runtime type picks the element name: a ReinfEvtInfoContriInfoContriAlteracao
        ''' instance is written as alteracao, and likewise for inclusao and exclusao. Any other type
        ''' makes serialization fail with an exception. When reading, the element name picks which
        ''' class is created.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtInfoContriInfoContriInclusao)), _
         System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtInfoContriInfoContriAlteracao)), _
         System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtInfoContriInfoContriExclusao))> _
        Public Property Item() As Object
            Get
                Return Me._Item
            End Get
            Set(ByVal value As Object)
                Me._Item = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing is written for the choice until this is True, even if Item is assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemSpecified = value
            End Set
        End Property
    End Class
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContriInfoContriAlteracao
        ''' <summary>
        ''' The three children of alteracao, namely idePeriodo, infoCadastro and novaValidade, have
        ''' separate flags, so any subset of them can be written.
        ''' </summary>
        Private _idePeriodo As TIdePeriodo

        Private _idePeriodoSpecified As Boolean

        Private _infoCadastro As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro

        Private _infoCadastroSpecified As Boolean

        Private _novaValidade As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade

        Private _novaValidadeSpecified As Boolean

        ''' <summary>
        ''' All three children start unassigned with their flags False, so an alteracao held in Item
        ''' with ItemSpecified True is written as an empty element until some child is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.idePeriodoSpecified = False
            Me.infoCadastroSpecified = False
            Me.novaValidadeSpecified = False
        End Sub

        Public Property idePeriodo() As TIdePeriodo
            Get
                Return Me._idePeriodo
            End Get
            Set(ByVal value As TIdePeriodo)
                Me._idePeriodo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idePeriodoSpecified() As Boolean
            Get
                Return Me._idePeriodoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idePeriodoSpecified = value
            End Set
        End Property

        Public Property infoCadastro() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
            Get
                Return Me._infoCadastro
            End Get
            Set(ByVal value As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro)
                Me._infoCadastro = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoCadastroSpecified() As Boolean
            Get
                Return Me._infoCadastroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoCadastroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For example, setting idePeriodoSpecified and novaValidadeSpecified True while
        ''' infoCadastroSpecified stays False writes those two children and no infoCadastro.
        ''' </summary>
        Public Property novaValidade() As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
            Get
                Return Me._novaValidade
            End Get
            Set(ByVal value As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade)
                Me._novaValidade = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property novaValidadeSpecified() As Boolean
            Get
                Return Me._novaValidadeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._novaValidadeSpecified = value
            End Set
        End Property
    End Class
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo
        ''' <summary>
        ''' Stored as text with no parsing, so the caller's formatting is exactly what appears in
        ''' the XML.
        ''' </summary>
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        ''' <summary>
        ''' Clears both flags, so a new instance writes neither value.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._iniValidSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' fimValid can be left out while iniValid is written; for example, iniValidSpecified True
        ''' and fimValidSpecified False gives a period with only an iniValid element.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._fimValidSpecified = value
            End Set
        End Property
    End Class

#End Region

End Namespace
