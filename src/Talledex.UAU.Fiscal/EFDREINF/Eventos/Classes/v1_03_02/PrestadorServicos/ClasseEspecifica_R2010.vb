' Holds the data of one event as a tree of mutable classes that XmlSerializer writes to XML and
' reads back. ReinfEvtServPrestInfoServPrest holds one
' ReinfEvtServPrestInfoServPrestIdeEstabPrest, which holds one
' ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador, which holds three lists of child records.
' ReinfEvtServPrestIdeEvento is a separate header block that none of the other classes references.
' Every class pairs each data property with a Boolean XxxSpecified property marked XmlIgnore, and
' the serializer uses that flag to decide whether to write the element and sets it when it reads
' one. Every constructor clears all of these flags, so the caller must set each value and its flag
' together. Nothing here validates or converts a value: the vlr and valor values are strings and
' are written exactly as set.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.PrestadorServicos

    ''' <summary>
    ''' Header block with six scalar members. Serializable lets runtime serialization copy the
    ''' private fields, including the flags, so a copy keeps the same choice of which elements will
    ''' be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestIdeEvento

        ''' <summary>
        ''' Backing fields come in value-and-flag pairs. A UInteger can never be Nothing, so once an
        ''' instance has been read back, a value of 0 can mean either a real 0 or an element that
        ''' was absent. Only indRetifSpecified tells the two cases apart.
        ''' </summary>
        Private _indRetif As UInteger

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        Private _perApur As Date

        Private _perApurSpecified As Boolean

        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' Setting these flags to False repeats the Boolean default, but it states the starting
        ''' point. With every flag off, a new instance serializes to its enclosing element with no
        ''' child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <summary>
        ''' Like every data property in this file, this is a plain get and set with no range or
        ''' format check, so any UInteger value is stored and later written unchanged.
        ''' </summary>
        Public Property indRetif As UInteger
            Get
                Return Me._indRetif
            End Get
            Set(value As UInteger)
                Me._indRetif = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer links this flag to indRetif by name. When the flag is False, indRetif is
        ''' skipped on write, and on read the flag becomes True only if the element is present. For
        ''' example, indRetif = 2 with the flag left False produces no indRetif element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property indRetifSpecified As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For a String member the paired flag still controls output. A non-Nothing nrRecibo with
        ''' nrReciboSpecified left False is dropped in the same way as a number.
        ''' </summary>
        Public Property nrRecibo As String
            Get
                Return Me._nrRecibo
            End Get
            Set(value As String)
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nrReciboSpecified As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a full Date. No DataType is set on this property, so the serializer uses its
        ''' default date-time form, and any narrower format has to come from somewhere outside this
        ''' class.
        ''' </summary>
        Public Property perApur As Date
            Get
                Return Me._perApur
            End Get
            Set(value As Date)
                Me._perApur = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other value-type members, a perApur that was never read stays at Date's
        ''' default value, so consumers check this flag before trusting the date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property perApurSpecified As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' tpAmb and procEmi are unsigned codes whose permitted values are not limited here.
        ''' Restricting them is up to whoever fills the object.
        ''' </summary>
        Public Property tpAmb As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property procEmiSpecified As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' String version value, written verbatim when verProcSpecified is True.
        ''' </summary>
        Public Property verProc As String
            Get
                Return Me._verProc
            End Get
            Set(value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property verProcSpecified As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wrapper that holds only the establishment block. If ideEstabPrestSpecified is False, the
    ''' nested object is not written even when it is assigned, so everything below it disappears
    ''' from the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestInfoServPrest

        Private _ideEstabPrest As ReinfEvtServPrestInfoServPrestIdeEstabPrest

        Private _ideEstabPrestSpecified As Boolean

        ''' <summary>
        ''' The constructor clears the flag but leaves ideEstabPrest as Nothing. Callers must create
        ''' the child and assign it before filling its fields.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEstabPrestSpecified = False
        End Sub

        Public Property ideEstabPrest As ReinfEvtServPrestInfoServPrestIdeEstabPrest
            Get
                Return Me._ideEstabPrest
            End Get
            Set(value As ReinfEvtServPrestInfoServPrestIdeEstabPrest)
                Me._ideEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property ideEstabPrestSpecified As Boolean
            Get
                Return Me._ideEstabPrestSpecified
            End Get
            Set(value As Boolean)
                Me._ideEstabPrestSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Identifies one establishment by the pair tpInscEstabPrest and nrInscEstabPrest, and carries
    ''' the ideTomador block beneath it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrest

        Private _tpInscEstabPrest As UInteger

        Private _tpInscEstabPrestSpecified As Boolean

        Private _nrInscEstabPrest As String

        Private _nrInscEstabPrestSpecified As Boolean

        ''' <summary>
        ''' A single reference, not a list, so this level can hold only one ideTomador. Assigning a
        ''' second one replaces the first.
        ''' </summary>
        Private _ideTomador As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador

        Private _ideTomadorSpecified As Boolean

        ''' <summary>
        ''' All three flags start cleared. The ideTomador child starts as Nothing, like
        ''' ideEstabPrest in the parent class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscEstabPrestSpecified = False
            Me.nrInscEstabPrestSpecified = False
            Me.ideTomadorSpecified = False
        End Sub

        Public Property tpInscEstabPrest As UInteger
            Get
                Return Me._tpInscEstabPrest
            End Get
            Set(value As UInteger)
                Me._tpInscEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property tpInscEstabPrestSpecified As Boolean
            Get
                Return Me._tpInscEstabPrestSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscEstabPrestSpecified = value
            End Set
        End Property

        Public Property nrInscEstabPrest As String
            Get
                Return Me._nrInscEstabPrest
            End Get
            Set(value As String)
                Me._nrInscEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nrInscEstabPrestSpecified As Boolean
            Get
                Return Me._nrInscEstabPrestSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscEstabPrestSpecified = value
            End Set
        End Property

        Public Property ideTomador As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
            Get
                Return Me._ideTomador
            End Get
            Set(value As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador)
                Me._ideTomador = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether the whole ideTomador subtree is written. Turning it off hides all
        ''' totals and lists below it, whatever their own flags say.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property ideTomadorSpecified As Boolean
            Get
                Return Me._ideTomadorSpecified
            End Get
            Set(value As Boolean)
                Me._ideTomadorSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Deepest level of the tree: three scalar identifiers, six vlrTotal strings and three
    ''' repeatable child lists. No total is computed from the list items. Each vlrTotal value is
    ''' written exactly as set, so the caller must keep it consistent with the list contents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador

        Private _tpInscTomador As UInteger

        Private _tpInscTomadorSpecified As Boolean

        Private _nrInscTomador As String

        Private _nrInscTomadorSpecified As Boolean

        ''' <summary>
        ''' Unsigned code with its own flag, following the same rule as tpInscTomador above it.
        ''' </summary>
        Private _indObra As UInteger

        Private _indObraSpecified As Boolean

        ''' <summary>
        ''' The vlrTotal values are Strings, not Decimals, so the decimal separator and the number
        ''' of digits pass to the XML unchanged. For example, "1500,00" and "1500.00" are written as
        ''' two different texts, and neither is rejected here.
        ''' </summary>
        Private _vlrTotalBruto As String

        Private _vlrTotalBrutoSpecified As Boolean

        Private _vlrTotalBaseRet As String

        Private _vlrTotalBaseRetSpecified As Boolean

        Private _vlrTotalRetPrinc As String

        Private _vlrTotalRetPrincSpecified As Boolean

        Private _vlrTotalRetAdic As String

        Private _vlrTotalRetAdicSpecified As Boolean

        Private _vlrTotalNRetPrinc As String

        Private _vlrTotalNRetPrincSpecified As Boolean

        Private _vlrTotalNRetAdic As String

        Private _vlrTotalNRetAdicSpecified As Boolean

        ''' <summary>
        ''' None of the three lists is created by the constructor, so each starts as Nothing. Code
        ''' that adds items must first assign a List, or Add throws a NullReferenceException.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)

        Private _nfsSpecified As Boolean

        Private _infoProcRetPr As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)

        Private _infoProcRetPrSpecified As Boolean

        Private _infoProcRetAd As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)

        Private _infoProcRetAdSpecified As Boolean

        ''' <summary>
        ''' Twelve flags are cleared: nine for the scalar members and three for the lists.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscTomadorSpecified = False
            Me.nrInscTomadorSpecified = False
            Me.indObraSpecified = False
            Me.vlrTotalBrutoSpecified = False
            Me.vlrTotalBaseRetSpecified = False
            Me.vlrTotalRetPrincSpecified = False
            Me.vlrTotalRetAdicSpecified = False
            Me.vlrTotalNRetPrincSpecified = False
            Me.vlrTotalNRetAdicSpecified = False
            Me.nfsSpecified = False
            Me.infoProcRetPrSpecified = False
            Me.infoProcRetAdSpecified = False
        End Sub

        Public Property tpInscTomador As UInteger
            Get
                Return Me._tpInscTomador
            End Get
            Set(value As UInteger)
                Me._tpInscTomador = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property tpInscTomadorSpecified As Boolean
            Get
                Return Me._tpInscTomadorSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscTomadorSpecified = value
            End Set
        End Property

        Public Property nrInscTomador As String
            Get
                Return Me._nrInscTomador
            End Get
            Set(value As String)
                Me._nrInscTomador = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nrInscTomadorSpecified As Boolean
            Get
                Return Me._nrInscTomadorSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscTomadorSpecified = value
            End Set
        End Property

        Public Property indObra As UInteger
            Get
                Return Me._indObra
            End Get
            Set(value As UInteger)
                Me._indObra = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property indObraSpecified As Boolean
            Get
                Return Me._indObraSpecified
            End Get
            Set(value As Boolean)
                Me._indObraSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when vlrTotalBrutoSpecified is True. The same holds for each of the five
        ''' vlrTotal strings that follow.
        ''' </summary>
        Public Property vlrTotalBruto As String
            Get
                Return Me._vlrTotalBruto
            End Get
            Set(value As String)
                Me._vlrTotalBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalBrutoSpecified As Boolean
            Get
                Return Me._vlrTotalBrutoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalBrutoSpecified = value
            End Set
        End Property

        Public Property vlrTotalBaseRet As String
            Get
                Return Me._vlrTotalBaseRet
            End Get
            Set(value As String)
                Me._vlrTotalBaseRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalBaseRetSpecified As Boolean
            Get
                Return Me._vlrTotalBaseRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalBaseRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetPrinc As String
            Get
                Return Me._vlrTotalRetPrinc
            End Get
            Set(value As String)
                Me._vlrTotalRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalRetPrincSpecified As Boolean
            Get
                Return Me._vlrTotalRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetAdic As String
            Get
                Return Me._vlrTotalRetAdic
            End Get
            Set(value As String)
                Me._vlrTotalRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalRetAdicSpecified As Boolean
            Get
                Return Me._vlrTotalRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRetAdicSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetPrinc As String
            Get
                Return Me._vlrTotalNRetPrinc
            End Get
            Set(value As String)
                Me._vlrTotalNRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalNRetPrincSpecified As Boolean
            Get
                Return Me._vlrTotalNRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalNRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetAdic As String
            Get
                Return Me._vlrTotalNRetAdic
            End Get
            Set(value As String)
                Me._vlrTotalNRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property vlrTotalNRetAdicSpecified As Boolean
            Get
                Return Me._vlrTotalNRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalNRetAdicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item its own nfs element directly inside ideTomador,
        ''' with no wrapping element. Three items give three sibling nfs elements, and an empty list
        ''' gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nfs")>
        Public Property nfs As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)
            Get
                Return Me._nfs
            End Get
            Set(value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs))
                Me._nfs = value
            End Set
        End Property

        ''' <summary>
        ''' This flag also controls the whole list, so a filled nfs list is not written while it is
        ''' False. When XML is read, it turns True once any nfs element is found.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nfsSpecified As Boolean
            Get
                Return Me._nfsSpecified
            End Get
            Set(value As Boolean)
                Me._nfsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same flat layout as nfs: each InfoProcRetPr record becomes one infoProcRetPr element
        ''' placed alongside the nfs elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")>
        Public Property infoProcRetPr As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)
            Get
                Return Me._infoProcRetPr
            End Get
            Set(value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr))
                Me._infoProcRetPr = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True, and the list non-empty, for any infoProcRetPr element to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property infoProcRetPrSpecified As Boolean
            Get
                Return Me._infoProcRetPrSpecified
            End Get
            Set(value As Boolean)
                Me._infoProcRetPrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Flat list of InfoProcRetAd records, one infoProcRetAd element each. It works
        ''' independently of infoProcRetPr, so either list can be written without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")>
        Public Property infoProcRetAd As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)
            Get
                Return Me._infoProcRetAd
            End Get
            Set(value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd))
                Me._infoProcRetAd = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property infoProcRetAdSpecified As Boolean
            Get
                Return Me._infoProcRetAdSpecified
            End Get
            Set(value As Boolean)
                Me._infoProcRetAdSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One record of the infoProcRetAd list: a type code, a number, a ULong code and a string
    ''' value. It has the same four-member shape as the InfoProcRetPr record, with Adic names in
    ''' place of Princ names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd

        Private _tpProcRetAdic As UInteger

        Private _tpProcRetAdicSpecified As Boolean

        Private _nrProcRetAdic As String

        Private _nrProcRetAdicSpecified As Boolean

        ''' <summary>
        ''' Held as ULong, which is wider than the UInteger codes beside it. Being a value type, it
        ''' needs its flag to tell a real 0 from an absent element.
        ''' </summary>
        Private _codSuspAdic As ULong

        Private _codSuspAdicSpecified As Boolean

        ''' <summary>
        ''' Written as given, like the vlrTotal strings in ideTomador. No sum across records is kept
        ''' or checked.
        ''' </summary>
        Private _valorAdic As String

        Private _valorAdicSpecified As Boolean

        ''' <summary>
        ''' All four flags are cleared, so a record added to infoProcRetAd writes an empty
        ''' infoProcRetAd element until its members are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetAdicSpecified = False
            Me.nrProcRetAdicSpecified = False
            Me.codSuspAdicSpecified = False
            Me.valorAdicSpecified = False
        End Sub

        Public Property tpProcRetAdic As UInteger
            Get
                Return Me._tpProcRetAdic
            End Get
            Set(value As UInteger)
                Me._tpProcRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property tpProcRetAdicSpecified As Boolean
            Get
                Return Me._tpProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcRetAdicSpecified = value
            End Set
        End Property

        Public Property nrProcRetAdic As String
            Get
                Return Me._nrProcRetAdic
            End Get
            Set(value As String)
                Me._nrProcRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nrProcRetAdicSpecified As Boolean
            Get
                Return Me._nrProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcRetAdicSpecified = value
            End Set
        End Property

        Public Property codSuspAdic As ULong
            Get
                Return Me._codSuspAdic
            End Get
            Set(value As ULong)
                Me._codSuspAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property codSuspAdicSpecified As Boolean
            Get
                Return Me._codSuspAdicSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspAdicSpecified = value
            End Set
        End Property

        Public Property valorAdic As String
            Get
                Return Me._valorAdic
            End Get
            Set(value As String)
                Me._valorAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property valorAdicSpecified As Boolean
            Get
                Return Me._valorAdicSpecified
            End Get
            Set(value As Boolean)
                Me._valorAdicSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record type of the infoProcRetPr list. Its members match InfoProcRetAd one for one, but the
    ''' two classes share no base type, so a change to one shape has to be made in the other by
    ''' hand.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.SerializableAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr

        ''' <summary>
        ''' Value-and-flag pairs declared without blank lines between them. They behave exactly like
        ''' the spaced pairs in the other classes.
        ''' </summary>
        Private _tpProcRetPrinc As UInteger
        Private _tpProcRetPrincSpecified As Boolean
        Private _nrProcRetPrinc As String
        Private _nrProcRetPrincSpecified As Boolean
        Private _codSuspPrinc As ULong
        Private _codSuspPrincSpecified As Boolean
        Private _valorPrinc As String
        Private _valorPrincSpecified As Boolean

        ''' <summary>
        ''' Same starting state as the other record type: nothing is written until each member's
        ''' flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetPrincSpecified = False
            Me.nrProcRetPrincSpecified = False
            Me.codSuspPrincSpecified = False
            Me.valorPrincSpecified = False
        End Sub

        Public Property tpProcRetPrinc As UInteger
            Get
                Return Me._tpProcRetPrinc
            End Get
            Set(value As UInteger)
                Me._tpProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property tpProcRetPrincSpecified As Boolean
            Get
                Return Me._tpProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcRetPrincSpecified = value
            End Set
        End Property

        Public Property nrProcRetPrinc As String
            Get
                Return Me._nrProcRetPrinc
            End Get
            Set(value As String)
                Me._nrProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property nrProcRetPrincSpecified As Boolean
            Get
                Return Me._nrProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcRetPrincSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' ULong code, with codSuspPrincSpecified used to tell a real 0 from an absent element.
        ''' </summary>
        Public Property codSuspPrinc As ULong
            Get
                Return Me._codSuspPrinc
            End Get
            Set(value As ULong)
                Me._codSuspPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property codSuspPrincSpecified As Boolean
            Get
                Return Me._codSuspPrincSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspPrincSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' String value, written as given. As with the vlrTotal strings, no parsing or sum is done
        ''' here.
        ''' </summary>
        Public Property valorPrinc As String
            Get
                Return Me._valorPrinc
            End Get
            Set(value As String)
                Me._valorPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute>
        Public Property valorPrincSpecified As Boolean
            Get
                Return Me._valorPrincSpecified
            End Get
            Set(value As Boolean)
                Me._valorPrincSpecified = value
            End Set
        End Property

    End Class

End Namespace
