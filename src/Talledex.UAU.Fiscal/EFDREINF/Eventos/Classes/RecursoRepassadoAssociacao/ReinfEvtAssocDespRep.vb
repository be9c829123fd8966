' These classes give an object model that XmlSerializer turns into and back from an XML event. A
' ReinfEvtAssocDespRep holds an event identification and a contributor block, the contributor
' holds one establishment, and the establishment holds a list of transfer records that each carry
' lists of resource lines and process lines. Each data property has a matching XmlIgnore Boolean
' named with a Specified suffix, and XmlSerializer writes that data member only while its flag is
' True. On reading, the serializer sets the flag to True for each member it finds. Every flag
' starts False, so callers must set a value and its flag together.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.RecursoRepassadoAssociacao
    ''' <summary>
    ''' Event identification block: correction indicator, receipt number, period, environment,
    ''' emission process and version. The root class below types its ideEvento member as
    ''' TIdeEventoRecibo, not as this class.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeEvento

        Private _indRetif As Byte
        Private _indRetifSpecified As Boolean
        Private _nrRecibo As String
        Private _nrReciboSpecified As Boolean
        Private _perApur As Date
        Private _perApurSpecified As Boolean
        Private _tpAmb As Byte
        Private _tpAmbSpecified As Boolean
        Private _procEmi As Byte
        Private _procEmiSpecified As Boolean
        Private _verProc As String
        Private _verProcSpecified As Boolean
        ''' <summary>
        ''' Each flag is cleared here, so a new instance serializes to an element with no children
        ''' until the caller sets the flags of the members it fills. Boolean fields already default
        ''' to False, so these calls set that state out loud and do not change it.
        ''' </summary>
        Public Sub New()
            MyBase.New

            Me.indRetifSpecified = false

            Me.nrReciboSpecified = false

            Me.perApurSpecified = false

            Me.tpAmbSpecified = false

            Me.procEmiSpecified = false

            Me.verProcSpecified = false

        End Sub
        ''' <summary>
        ''' Byte value, written as decimal text within 0 to 255. Example: indRetif = 1 with
        ''' indRetifSpecified False writes nothing; with the flag True it writes an indRetif element
        ''' containing 1.
        ''' </summary>
        Public Property indRetif As Byte
            Get
                Return Me._indRetif
            End Get
            Set
                Me._indRetif = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer pairs a property named X with the Boolean XSpecified. XmlIgnore keeps the
        ''' flag itself out of the XML, so it only decides whether indRetif is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set
                Me._indRetifSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Reference types are gated the same way, so a receipt number that is set still does not
        ''' appear while nrReciboSpecified is False.
        ''' </summary>
        Public Property nrRecibo As String
            Get
                Return Me._nrRecibo
            End Get
            Set
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set
                Me._nrReciboSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' No DataType is given, so XmlSerializer writes this Date in its default xs:dateTime form,
        ''' including the time portion. It does not cut the value to a year and month.
        ''' </summary>
        Public Property perApur As Date
            Get
                Return Me._perApur
            End Get
            Set
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set
                Me._perApurSpecified = value
            End Set
        End Property
        Public Property tpAmb As Byte
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        Public Property procEmi As Byte
            Get
                Return Me._procEmi
            End Get
            Set
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set
                Me._procEmiSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' The text is written as given. The class checks no length or format.
        ''' </summary>
        Public Property verProc As String
            Get
                Return Me._verProc
            End Get
            Set
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set
                Me._verProcSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Root event object. Its ideEvento and ideContri child blocks become elements, and id becomes
    ''' an attribute on the event element. Deserialization fills this graph top-down through the
    ''' nested classes.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRep

        ''' <summary>
        ''' The type comes from the imported Tipos namespace, and its layout is set there.
        ''' </summary>
        Private _ideEvento As TIdeEventoRecibo
        Private _ideEventoSpecified As Boolean
        Private _ideContri As ReinfEvtAssocDespRepIdeContri
        Private _ideContriSpecified As Boolean

        Private _id As String
        Private _idSpecified As Boolean
        ''' <summary>
        ''' All three flags start False. A fresh event therefore serializes with no child blocks and
        ''' no id attribute until the caller sets each flag.
        ''' </summary>
        Public Sub New()
            MyBase.New

            Me.ideEventoSpecified = false

            Me.ideContriSpecified = false

            Me.idSpecified = false

        End Sub
        ''' <summary>
        ''' The child object is serialized only when ideEventoSpecified is True. If the flag is True
        ''' and the property is Nothing, the serializer has no object to write.
        ''' </summary>
        Public Property ideEvento As TIdeEventoRecibo
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' This is the entry to the contributor, establishment and transfers chain. The chain is
        ''' omitted in full while ideContriSpecified is False.
        ''' </summary>
        Public Property ideContri As ReinfEvtAssocDespRepIdeContri
            Get
                Return Me._ideContri
            End Get
            Set
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an XML attribute of schema type ID rather than as a child element. A document
        ''' may not hold two attributes of type ID with the same value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id As String
            Get
                Return Me._id
            End Get
            Set
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' Gates the id attribute the same way the element flags gate their elements.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set
                Me._idSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Contributor identification: registration type, registration number and one establishment
    ''' block.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeContri

        Private _tpInsc As UInt32
        Private _tpInscSpecified As Boolean
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean
        Private _ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab
        Private _ideEstabSpecified As Boolean
        ''' <summary>
        ''' Only two flags are cleared here. ideEstabSpecified is still False because Boolean fields
        ''' default to False, so ideEstab is also omitted until it is flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New

            Me.tpInscSpecified = false

            Me.nrInscSpecified = false

        End Sub
        ''' <summary>
        ''' UInt32 rejects negative values at compile or conversion time, and the value is written
        ''' as plain decimal text.
        ''' </summary>
        Public Property tpInsc As UInt32
            Get
                Return Me._tpInsc
            End Get
            Set
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set
                Me._tpInscSpecified = value
            End Set
        End Property
        Public Property nrInsc As String
            Get
                Return Me._nrInsc
            End Get
            Set
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set
                Me._nrInscSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Single establishment object, not a list, so one contributor carries at most one ideEstab
        ''' element.
        ''' </summary>
        Public Property ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set
                Me._ideEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEstabSpecified As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set
                Me._ideEstabSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Establishment identification plus the list of transfer records that belong to it.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstab

        Private _tpInscEstab As UInt32
        Private _tpInscEstabSpecified As Boolean
        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean
        ''' <summary>
        ''' The list field is not created by the constructor, so recursosRep is Nothing until a list
        ''' is assigned. Calling Add before assigning one throws NullReferenceException.
        ''' </summary>
        Private _recursosRep As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
        Private _recursosRepSpecified As Boolean
        Public Sub New()
            MyBase.New

            Me.tpInscEstabSpecified = false

            Me.nrInscEstabSpecified = false

        End Sub
        Public Property tpInscEstab As UInt32
            Get
                Return Me._tpInscEstab
            End Get
            Set
                Me._tpInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscEstabSpecified As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set
                Me._tpInscEstabSpecified = value
            End Set
        End Property
        Public Property nrInscEstab As String
            Get
                Return Me._nrInscEstab
            End Get
            Set
                Me._nrInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscEstabSpecified As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set
                Me._nrInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list writes one recursosRep element per item directly inside ideEstab,
        ''' with no wrapper element. Example: two items and the flag True give two sibling
        ''' recursosRep elements, in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("recursosRep")>
        Public Property recursosRep As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
            Get
                Return Me._recursosRep
            End Get
            Set
                Me._recursosRep = value
            End Set
        End Property

        ''' <summary>
        ''' Gates the whole list: when False, no recursosRep element is written even if the list has
        ''' items.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property recursosRepSpecified As Boolean
            Get
                Return Me._recursosRepSpecified
            End Get
            Set
                Me._recursosRepSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' One transfer record: the recipient's CNPJ, three totals, and the resource and process lists
    ''' that explain them.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep

        Private _cnpjAssocDesp As String
        Private _cnpjAssocDespSpecified As Boolean
        ''' <summary>
        ''' The totals are strings, so the text goes out exactly as the caller formats it. No
        ''' decimal rounding, separator or total check is applied here, and the three totals are not
        ''' worked out from the lines below.
        ''' </summary>
        Private _vlrTotalRep As String
        Private _vlrTotalRepSpecified As Boolean
        Private _vlrTotalRet As String
        Private _vlrTotalRetSpecified As Boolean
        Private _vlrTotalNRet As String
        Private _vlrTotalNRetSpecified As Boolean
        Private _infoRecurso As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)
        Private _infoRecursoSpecified As Boolean
        Private _infoProc As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc)
        Private _infoProcSpecified As Boolean
        ''' <summary>
        ''' The infoProc flag is not cleared here, but it starts False by default like the others,
        ''' so infoProc is also omitted until it is flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New

            Me.cnpjAssocDespSpecified = false

            Me.vlrTotalRepSpecified = false

            Me.vlrTotalRetSpecified = false

            Me.vlrTotalNRetSpecified = false

            Me.infoRecursoSpecified = false

        End Sub
        Public Property cnpjAssocDesp As String
            Get
                Return Me._cnpjAssocDesp
            End Get
            Set
                Me._cnpjAssocDesp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjAssocDespSpecified As Boolean
            Get
                Return Me._cnpjAssocDespSpecified
            End Get
            Set
                Me._cnpjAssocDespSpecified = value
            End Set
        End Property
        Public Property vlrTotalRep As String
            Get
                Return Me._vlrTotalRep
            End Get
            Set
                Me._vlrTotalRep = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRepSpecified As Boolean
            Get
                Return Me._vlrTotalRepSpecified
            End Get
            Set
                Me._vlrTotalRepSpecified = value
            End Set
        End Property
        Public Property vlrTotalRet As String
            Get
                Return Me._vlrTotalRet
            End Get
            Set
                Me._vlrTotalRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRetSpecified As Boolean
            Get
                Return Me._vlrTotalRetSpecified
            End Get
            Set
                Me._vlrTotalRetSpecified = value
            End Set
        End Property
        Public Property vlrTotalNRet As String
            Get
                Return Me._vlrTotalNRet
            End Get
            Set
                Me._vlrTotalNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalNRetSpecified As Boolean
            Get
                Return Me._vlrTotalNRetSpecified
            End Get
            Set
                Me._vlrTotalNRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes an infoRecurso element directly inside recursosRep. The field starts
        ''' as Nothing, and the list is written only while infoRecursoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("infoRecurso")>
        Public Property infoRecurso As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)
            Get
                Return Me._infoRecurso
            End Get
            Set
                Me._infoRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoRecursoSpecified As Boolean
            Get
                Return Me._infoRecursoSpecified
            End Get
            Set
                Me._infoRecursoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes an infoProc element after the infoRecurso elements, because
        ''' XmlSerializer writes members in declaration order. The field starts as Nothing and is
        ''' gated by infoProcSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("infoProc")>
        Public Property infoProc As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc)
            Get
                Return Me._infoProc
            End Get
            Set
                Me._infoProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcSpecified As Boolean
            Get
                Return Me._infoProcSpecified
            End Get
            Set
                Me._infoProcSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' One resource line: transfer type, description, gross amount and withheld amount. Amounts are
    ''' strings, as in the parent record.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso

        ''' <summary>
        ''' Byte limits the type code to 0 to 255, and each value is written as decimal text.
        ''' </summary>
        Private _tpRepasse As Byte
        Private _tpRepasseSpecified As Boolean
        Private _descRecurso As String
        Private _descRecursoSpecified As Boolean
        Private _vlrBruto As String
        Private _vlrBrutoSpecified As Boolean
        Private _vlrRetApur As String
        Private _vlrRetApurSpecified As Boolean
        Public Sub New()
            MyBase.New

            Me.tpRepasseSpecified = false

            Me.descRecursoSpecified = false

            Me.vlrBrutoSpecified = false

            Me.vlrRetApurSpecified = false

        End Sub
        Public Property tpRepasse As Byte
            Get
                Return Me._tpRepasse
            End Get
            Set
                Me._tpRepasse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpRepasseSpecified As Boolean
            Get
                Return Me._tpRepasseSpecified
            End Get
            Set
                Me._tpRepasseSpecified = value
            End Set
        End Property
        Public Property descRecurso As String
            Get
                Return Me._descRecurso
            End Get
            Set
                Me._descRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descRecursoSpecified As Boolean
            Get
                Return Me._descRecursoSpecified
            End Get
            Set
                Me._descRecursoSpecified = value
            End Set
        End Property
        Public Property vlrBruto As String
            Get
                Return Me._vlrBruto
            End Get
            Set
                Me._vlrBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBrutoSpecified As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set
                Me._vlrBrutoSpecified = value
            End Set
        End Property
        Public Property vlrRetApur As String
            Get
                Return Me._vlrRetApur
            End Get
            Set
                Me._vlrRetApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetApurSpecified As Boolean
            Get
                Return Me._vlrRetApurSpecified
            End Get
            Set
                Me._vlrRetApurSpecified = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' One process line: process type, process number, suspension code and the amount not withheld
    ''' under that process.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc

        ''' <summary>
        ''' The flag field's name does not match its property. The serializer finds the flag through
        ''' the tpProcSpecified property below, not through this field's name.
        ''' </summary>
        Private _tpProc As UInt32
        Private _tpProcRetSpecified As Boolean
        Private _nrProc As String
        Private _nrProcSpecified As Boolean
        Private _codSusp As String
        Private _codSuspSpecified As Boolean
        Private _vlrNRet As String
        Private _vlrNRetSpecified As Boolean
        Public Sub New()
            MyBase.New

            Me.tpProcRetSpecified = false

            Me.nrProcSpecified = false

            Me.codSuspSpecified = false

            Me.vlrNRetSpecified = false

        End Sub
        Public Property tpProc As UInt32
            Get
                Return Me._tpProc
            End Get
            Set
                Me._tpProc = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the same field as tpProcSpecified, so setting either property to True
        ''' makes tpProc appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetSpecified As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set
                Me._tpProcRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this name with tpProc. Because it shares a field with
        ''' tpProcRetSpecified, deserializing a tpProc element also makes tpProcRetSpecified read
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcSpecified As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set
                Me._tpProcRetSpecified = value
            End Set
        End Property
        Public Property nrProc As String
            Get
                Return Me._nrProc
            End Get
            Set
                Me._nrProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcSpecified As Boolean
            Get
                Return Me._nrProcSpecified
            End Get
            Set
                Me._nrProcSpecified = value
            End Set
        End Property
        Public Property codSusp As String
            Get
                Return Me._codSusp
            End Get
            Set
                Me._codSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set
                Me._codSuspSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Written as given, like the other amounts, and omitted while vlrNRetSpecified is False.
        ''' </summary>
        Public Property vlrNRet As String
            Get
                Return Me._vlrNRet
            End Get
            Set
                Me._vlrNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetSpecified As Boolean
            Get
                Return Me._vlrNRetSpecified
            End Get
            Set
                Me._vlrNRetSpecified = value
            End Set
        End Property
    End Class
End Namespace
