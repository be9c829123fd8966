' Maps one product element of an XML document to and from objects through XmlSerializer, holding
' plain text values, enum values, single nested child objects and repeatable child lists. Each
' value property is paired with a Boolean flag marked XmlIgnore, and XmlSerializer finds that flag
' by the name pattern value name plus Specified. When the flag is False the element is left out of
' the output, and when an element is read back the flag is set to True. The constructor starts
' every listed flag at False and pre-creates most lists and child objects, so a new instance
' writes an empty product element until a caller both assigns a value and turns its flag on. The
' one property whose XML name differs from its member name, cBarrra, is gated through a
' ShouldSerialize method rather than a Specified flag.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type libraries, so only .NET callers use it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetProd
        ''' <summary>
        ''' With no XmlElement attribute, cProd is written under its own property name; it appears
        ''' only while cProdSpecified is True, and a Nothing value writes no element even when the
        ''' flag is True.
        ''' </summary>
        Public Property cProd() As String
            Get
                Return Me._cProd
            End Get
            Set(value As String)
                Me._cProd = Value
            End Set
        End Property
        Private _cProd As String

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, but XmlSerializer still pairs it with
        ''' cProd by name: when serializing, False suppresses cProd whatever its value, and after
        ''' deserializing it is True only if a cProd element was read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cProdSpecified() As Boolean
            Get
                Return Me._cProdSpecified
            End Get
            Set(value As Boolean)
                Me._cProdSpecified = value
            End Set
        End Property
        Private _cProdSpecified As Boolean

        ''' <summary>
        ''' Gated by cEANSpecified; with the flag True, an empty string still produces an empty cEAN
        ''' element, while Nothing produces none, so callers choose between the two deliberately.
        ''' </summary>
        Public Property cEAN() As String
            Get
                Return Me._cEAN
            End Get
            Set(value As String)
                Me._cEAN = Value
            End Set
        End Property
        Private _cEAN As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cEANSpecified() As Boolean
            Get
                Return Me._cEANSpecified
            End Get
            Set(value As Boolean)
                Me._cEANSpecified = value
            End Set
        End Property
        Private _cEANSpecified As Boolean

        ''' <summary>
        ''' The XML element is named cBarra while the member is cBarrra, so the Specified name rule,
        ''' which matches the member name, does not tie cBarraSpecified to this property;
        ''' ShouldSerializecBarrra below supplies that tie.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("cBarra")>
        Public Property cBarrra() As String
            Get
                Return Me._cBarrra
            End Get
            Set(value As String)
                Me._cBarrra = Value
            End Set
        End Property
        Private _cBarrra As String

        ''' <summary>
        ''' XmlSerializer calls a public method named ShouldSerialize plus the member name before
        ''' writing that member; this one returns the cBarraSpecified backing field, so cBarra is
        ''' written only while that flag is True. Reading XML does not call anything that sets the
        ''' flag, so after a deserialize cBarraSpecified stays False and a caller that writes the
        ''' object back must set it again.
        ''' </summary>
        Public Function ShouldSerializecBarrra() As Boolean
            Return Me._cBarraSpecified
        End Function

        ''' <summary>
        ''' This flag is read only through ShouldSerializecBarrra, not by the Specified name rule;
        ''' the constructor starts it at False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cBarraSpecified() As Boolean
            Get
                Return Me._cBarraSpecified
            End Get
            Set(value As Boolean)
                Me._cBarraSpecified = value
            End Set
        End Property
        Private _cBarraSpecified As Boolean

        ''' <summary>
        ''' Text is copied into the element as given; the serializer does not trim or check length,
        ''' and xProdSpecified must be True for it to appear.
        ''' </summary>
        Public Property xProd() As String
            Get
                Return Me._xProd
            End Get
            Set(value As String)
                Me._xProd = Value
            End Set
        End Property
        Private _xProd As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xProdSpecified() As Boolean
            Get
                Return Me._xProdSpecified
            End Get
            Set(value As Boolean)
                Me._xProdSpecified = value
            End Set
        End Property
        Private _xProdSpecified As Boolean

        ''' <summary>
        ''' Gated by NCMSpecified like every value here; a value set without the flag is silently
        ''' left out of the output.
        ''' </summary>
        Public Property NCM() As String
            Get
                Return Me._NCM
            End Get
            Set(value As String)
                Me._NCM = Value
            End Set
        End Property
        Private _NCM As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NCMSpecified() As Boolean
            Get
                Return Me._NCMSpecified
            End Get
            Set(value As Boolean)
                Me._NCMSpecified = value
            End Set
        End Property
        Private _NCMSpecified As Boolean

        ''' <summary>
        ''' XmlElement on a list writes each entry as its own sibling NVE element with no wrapping
        ''' element; for example a list holding "A" and "B" yields two consecutive NVE elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("NVE")>
        Public Property NVE() As List(Of String)
            Get
                Return Me._NVE
            End Get
            Set(value As List(Of String))
                Me._NVE = Value
            End Set
        End Property
        Private _NVE As List(Of String)

        ''' <summary>
        ''' The flag gates the whole NVE list: entries added to the list produce nothing until this
        ''' is True, and with the flag True an empty list still writes no NVE elements.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NVESpecified() As Boolean
            Get
                Return Me._NVESpecified
            End Get
            Set(value As Boolean)
                Me._NVESpecified = value
            End Set
        End Property
        Private _NVESpecified As Boolean

        ''' <summary>
        ''' Gated by CESTSpecified, whose backing field is spelled _cESTSpecified; VB names ignore
        ''' case, so either spelling reaches the same member.
        ''' </summary>
        Public Property CEST() As String
            Get
                Return Me._CEST
            End Get
            Set(value As String)
                Me._CEST = Value
            End Set
        End Property
        Private _CEST As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CESTSpecified() As Boolean
            Get
                Return Me._cESTSpecified
            End Get
            Set(value As Boolean)
                Me._cESTSpecified = value
            End Set
        End Property
        Private _cESTSpecified As Boolean

        ''' <summary>
        ''' indEscala is an enum and so a value type that is never Nothing; without
        ''' indEscalaSpecified its default member would always be written, so the flag is the only
        ''' thing that keeps it out.
        ''' </summary>
        Public Property indEscala() As TNFeInfNFeDetProdIndEscala
            Get
                Return Me._indEscala
            End Get
            Set(value As TNFeInfNFeDetProdIndEscala)
                Me._indEscala = Value
            End Set
        End Property
        Private _indEscala As TNFeInfNFeDetProdIndEscala

        ''' <summary>
        ''' The setter uses the implicit Value parameter; behaviour matches the other flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indEscalaSpecified() As Boolean
            Get
                Return Me._indEscalaSpecified
            End Get
            Set
                Me._indEscalaSpecified = Value
            End Set
        End Property
        Private _indEscalaSpecified As Boolean

        ''' <summary>
        ''' Written only when CNPJFabSpecified is True; the serializer does no formatting, so the
        ''' text goes out exactly as assigned.
        ''' </summary>
        Public Property CNPJFab() As String
            Get
                Return Me._CNPJFab
            End Get
            Set(value As String)
                Me._CNPJFab = Value
            End Set
        End Property
        Private _CNPJFab As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJFabSpecified() As Boolean
            Get
                Return Me._CNPJFabSpecified
            End Get
            Set
                Me._CNPJFabSpecified = Value
            End Set
        End Property
        Private _CNPJFabSpecified As Boolean

        ''' <summary>
        ''' Gated by cBenefSpecified, which the constructor resets to False.
        ''' </summary>
        Public Property cBenef() As String
            Get
                Return Me._cBenef
            End Get
            Set(value As String)
                Me._cBenef = Value
            End Set
        End Property
        Private _cBenef As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cBenefSpecified() As Boolean
            Get
                Return Me._cBenefSpecified
            End Get
            Set
                Me._cBenefSpecified = Value
            End Set
        End Property
        Private _cBenefSpecified As Boolean

        ''' <summary>
        ''' Each TNFeInfNFeDetProdGCred in the list becomes a repeated gCred element; the
        ''' constructor supplies an empty list so items can be added at once, but gCredSpecified
        ''' must be True for any to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("gCred")>
        Public Property gCred() As List(Of TNFeInfNFeDetProdGCred)
            Get
                Return Me._gCred
            End Get
            Set(value As List(Of TNFeInfNFeDetProdGCred))
                Me._gCred = Value
            End Set
        End Property
        Private _gCred As List(Of TNFeInfNFeDetProdGCred)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property gCredSpecified() As Boolean
            Get
                Return Me._gCredSpecified
            End Get
            Set(value As Boolean)
                Me._gCredSpecified = value
            End Set
        End Property
        Private _gCredSpecified As Boolean

        ''' <summary>
        ''' Written only when EXTIPISpecified is True; Nothing is skipped even then.
        ''' </summary>
        Public Property EXTIPI() As String
            Get
                Return Me._EXTIPI
            End Get
            Set(value As String)
                Me._EXTIPI = Value
            End Set
        End Property
        Private _EXTIPI As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EXTIPISpecified() As Boolean
            Get
                Return Me._EXTIPISpecified
            End Get
            Set(value As Boolean)
                Me._EXTIPISpecified = value
            End Set
        End Property
        Private _EXTIPISpecified As Boolean

        ''' <summary>
        ''' TCfop is serialized with whatever mapping that type declares, and like the other values
        ''' it is suppressed until CFOPSpecified is True.
        ''' </summary>
        Public Property CFOP() As TCfop
            Get
                Return Me._CFOP
            End Get
            Set(value As TCfop)
                Me._CFOP = Value
            End Set
        End Property
        Private _CFOP As TCfop

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CFOPSpecified() As Boolean
            Get
                Return Me._CFOPSpecified
            End Get
            Set(value As Boolean)
                Me._CFOPSpecified = value
            End Set
        End Property
        Private _CFOPSpecified As Boolean

        ''' <summary>
        ''' Text gated by uComSpecified; the constructor resets that flag to False.
        ''' </summary>
        Public Property uCom() As String
            Get
                Return Me._uCom
            End Get
            Set(value As String)
                Me._uCom = Value
            End Set
        End Property
        Private _uCom As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property uComSpecified() As Boolean
            Get
                Return Me._uComSpecified
            End Get
            Set(value As Boolean)
                Me._uComSpecified = value
            End Set
        End Property
        Private _uComSpecified As Boolean

        ''' <summary>
        ''' Quantities and amounts here are strings, so no numeric formatting happens on output; a
        ''' value assigned as "1.5000" is written exactly so, and the caller is responsible for
        ''' decimal separator and scale.
        ''' </summary>
        Public Property qCom() As String
            Get
                Return Me._qCom
            End Get
            Set(value As String)
                Me._qCom = Value
            End Set
        End Property
        Private _qCom As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qComSpecified() As Boolean
            Get
                Return Me._qComSpecified
            End Get
            Set(value As Boolean)
                Me._qComSpecified = value
            End Set
        End Property
        Private _qComSpecified As Boolean

        ''' <summary>
        ''' Like qCom, the unit value is passed through verbatim and written only while
        ''' vUnComSpecified is True.
        ''' </summary>
        Public Property vUnCom() As String
            Get
                Return Me._vUnCom
            End Get
            Set(value As String)
                Me._vUnCom = Value
            End Set
        End Property
        Private _vUnCom As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vUnComSpecified() As Boolean
            Get
                Return Me._vUnComSpecified
            End Get
            Set(value As Boolean)
                Me._vUnComSpecified = value
            End Set
        End Property
        Private _vUnComSpecified As Boolean

        ''' <summary>
        ''' Written verbatim when vProdSpecified is True; nothing here checks that it agrees with
        ''' qCom times vUnCom.
        ''' </summary>
        Public Property vProd() As String
            Get
                Return Me._vProd
            End Get
            Set(value As String)
                Me._vProd = Value
            End Set
        End Property
        Private _vProd As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vProdSpecified() As Boolean
            Get
                Return Me._vProdSpecified
            End Get
            Set(value As Boolean)
                Me._vProdSpecified = value
            End Set
        End Property
        Private _vProdSpecified As Boolean

        ''' <summary>
        ''' Gated by cEANTribSpecified under the usual Specified name rule.
        ''' </summary>
        Public Property cEANTrib() As String
            Get
                Return Me._cEANTrib
            End Get
            Set(value As String)
                Me._cEANTrib = Value
            End Set
        End Property
        Private _cEANTrib As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cEANTribSpecified() As Boolean
            Get
                Return Me._cEANTribSpecified
            End Get
            Set(value As Boolean)
                Me._cEANTribSpecified = value
            End Set
        End Property
        Private _cEANTribSpecified As Boolean

        ''' <summary>
        ''' Unlike cBarrra, the member name cBarraTrib matches its flag cBarraTribSpecified, so the
        ''' standard Specified rule gates it and deserialization sets that flag.
        ''' </summary>
        Public Property cBarraTrib() As String
            Get
                Return Me._cBarraTrib
            End Get
            Set(value As String)
                Me._cBarraTrib = Value
            End Set
        End Property
        Private _cBarraTrib As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cBarraTribSpecified() As Boolean
            Get
                Return Me._cBarraTribSpecified
            End Get
            Set(value As Boolean)
                Me._cBarraTribSpecified = value
            End Set
        End Property
        Private _cBarraTribSpecified As Boolean

        ''' <summary>
        ''' Text gated by uTribSpecified.
        ''' </summary>
        Public Property uTrib() As String
            Get
                Return Me._uTrib
            End Get
            Set(value As String)
                Me._uTrib = Value
            End Set
        End Property
        Private _uTrib As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property uTribSpecified() As Boolean
            Get
                Return Me._uTribSpecified
            End Get
            Set(value As Boolean)
                Me._uTribSpecified = value
            End Set
        End Property
        Private _uTribSpecified As Boolean

        ''' <summary>
        ''' A string like qCom: written as assigned when qTribSpecified is True.
        ''' </summary>
        Public Property qTrib() As String
            Get
                Return Me._qTrib
            End Get
            Set(value As String)
                Me._qTrib = Value
            End Set
        End Property
        Private _qTrib As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qTribSpecified() As Boolean
            Get
                Return Me._qTribSpecified
            End Get
            Set(value As Boolean)
                Me._qTribSpecified = value
            End Set
        End Property
        Private _qTribSpecified As Boolean

        ''' <summary>
        ''' A string like vUnCom: written as assigned when vUnTribSpecified is True.
        ''' </summary>
        Public Property vUnTrib() As String
            Get
                Return Me._vUnTrib
            End Get
            Set(value As String)
                Me._vUnTrib = Value
            End Set
        End Property
        Private _vUnTrib As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vUnTribSpecified() As Boolean
            Get
                Return Me._vUnTribSpecified
            End Get
            Set(value As Boolean)
                Me._vUnTribSpecified = value
            End Set
        End Property
        Private _vUnTribSpecified As Boolean

        ''' <summary>
        ''' vFrete, vSeg, vDesc and vOutro are independent strings, each written only when its own
        ''' flag is True; the code does not combine them with vProd.
        ''' </summary>
        Public Property vFrete() As String
            Get
                Return Me._vFrete
            End Get
            Set(value As String)
                Me._vFrete = Value
            End Set
        End Property
        Private _vFrete As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFreteSpecified() As Boolean
            Get
                Return Me._vFreteSpecified
            End Get
            Set(value As Boolean)
                Me._vFreteSpecified = value
            End Set
        End Property
        Private _vFreteSpecified As Boolean

        ''' <summary>
        ''' Written verbatim while vSegSpecified is True.
        ''' </summary>
        Public Property vSeg() As String
            Get
                Return Me._vSeg
            End Get
            Set(value As String)
                Me._vSeg = Value
            End Set
        End Property
        Private _vSeg As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vSegSpecified() As Boolean
            Get
                Return Me._vSegSpecified
            End Get
            Set(value As Boolean)
                Me._vSegSpecified = value
            End Set
        End Property
        Private _vSegSpecified As Boolean

        ''' <summary>
        ''' Written verbatim while vDescSpecified is True.
        ''' </summary>
        Public Property vDesc() As String
            Get
                Return Me._vDesc
            End Get
            Set(value As String)
                Me._vDesc = Value
            End Set
        End Property
        Private _vDesc As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vDescSpecified() As Boolean
            Get
                Return Me._vDescSpecified
            End Get
            Set(value As Boolean)
                Me._vDescSpecified = value
            End Set
        End Property
        Private _vDescSpecified As Boolean

        ''' <summary>
        ''' Written verbatim while vOutroSpecified is True.
        ''' </summary>
        Public Property vOutro() As String
            Get
                Return Me._vOutro
            End Get
            Set(value As String)
                Me._vOutro = Value
            End Set
        End Property
        Private _vOutro As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vOutroSpecified() As Boolean
            Get
                Return Me._vOutroSpecified
            End Get
            Set(value As Boolean)
                Me._vOutroSpecified = value
            End Set
        End Property
        Private _vOutroSpecified As Boolean

        ''' <summary>
        ''' An enum value type, so the element would always carry a default member if
        ''' indTotSpecified did not gate it.
        ''' </summary>
        Public Property indTot() As TNFeInfNFeDetProdIndTot
            Get
                Return Me._indTot
            End Get
            Set(value As TNFeInfNFeDetProdIndTot)
                Me._indTot = Value
            End Set
        End Property
        Private _indTot As TNFeInfNFeDetProdIndTot

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indTotSpecified() As Boolean
            Get
                Return Me._indTotSpecified
            End Get
            Set(value As Boolean)
                Me._indTotSpecified = value
            End Set
        End Property
        Private _indTotSpecified As Boolean

        ''' <summary>
        ''' Another enum, kept out of the XML until indBemMovelUsadoSpecified is set True.
        ''' </summary>
        Public Property indBemMovelUsado() As TNFeInfNFeDetProdIndBemMovelUsado
            Get
                Return Me._indBemMovelUsado
            End Get
            Set
                Me._indBemMovelUsado = Value
            End Set
        End Property
        Private _indBemMovelUsado As TNFeInfNFeDetProdIndBemMovelUsado

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indBemMovelUsadoSpecified() As Boolean
            Get
                Return Me._indBemMovelUsadoSpecified
            End Get
            Set
                Me._indBemMovelUsadoSpecified = Value
            End Set
        End Property
        Private _indBemMovelUsadoSpecified As Boolean

        ''' <summary>
        ''' Each TNFeInfNFeDetProdDI becomes a repeated DI element; the list starts empty from the
        ''' constructor and is written only when DISpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("DI")>
        Public Property DI() As List(Of TNFeInfNFeDetProdDI)
            Get
                Return Me._DI
            End Get
            Set(value As List(Of TNFeInfNFeDetProdDI))
                Me._DI = Value
            End Set
        End Property
        Private _DI As List(Of TNFeInfNFeDetProdDI)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DISpecified() As Boolean
            Get
                Return Me._DISpecified
            End Get
            Set(value As Boolean)
                Me._DISpecified = value
            End Set
        End Property
        Private _DISpecified As Boolean

        ''' <summary>
        ''' Repeated detExport elements, one per list entry, gated by detExportSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("detExport")>
        Public Property detExport() As List(Of TNFeInfNFeDetProdDetExport)
            Get
                Return Me._detExport
            End Get
            Set(value As List(Of TNFeInfNFeDetProdDetExport))
                Me._detExport = Value
            End Set
        End Property
        Private _detExport As List(Of TNFeInfNFeDetProdDetExport)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property detExportSpecified() As Boolean
            Get
                Return Me._detExportSpecified
            End Get
            Set(value As Boolean)
                Me._detExportSpecified = value
            End Set
        End Property
        Private _detExportSpecified As Boolean

        ''' <summary>
        ''' Text gated by xPedSpecified.
        ''' </summary>
        Public Property xPed() As String
            Get
                Return Me._xPed
            End Get
            Set(value As String)
                Me._xPed = Value
            End Set
        End Property
        Private _xPed As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xPedSpecified() As Boolean
            Get
                Return Me._xPedSpecified
            End Get
            Set(value As Boolean)
                Me._xPedSpecified = value
            End Set
        End Property
        Private _xPedSpecified As Boolean

        ''' <summary>
        ''' Kept as a string, so any leading zeros are written unchanged when nItemPedSpecified is
        ''' True.
        ''' </summary>
        Public Property nItemPed() As String
            Get
                Return Me._nItemPed
            End Get
            Set(value As String)
                Me._nItemPed = Value
            End Set
        End Property
        Private _nItemPed As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nItemPedSpecified() As Boolean
            Get
                Return Me._nItemPedSpecified
            End Get
            Set(value As Boolean)
                Me._nItemPedSpecified = value
            End Set
        End Property
        Private _nItemPedSpecified As Boolean

        ''' <summary>
        ''' The explicit element name equals the property name, so the output is the same as with no
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nFCI")>
        Public Property nFCI() As String
            Get
                Return Me._nFCI
            End Get
            Set(value As String)
                Me._nFCI = Value
            End Set
        End Property
        Private _nFCI As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nFCISpecified() As Boolean
            Get
                Return Me._nFCISpecified
            End Get
            Set(value As Boolean)
                Me._nFCISpecified = value
            End Set
        End Property
        Private _nFCISpecified As Boolean

        ''' <summary>
        ''' Repeated rastro elements, one per entry; the constructor does not create this list, so
        ''' it stays Nothing until a caller assigns one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rastro")>
        Public Property rastro() As List(Of TNFeInfNFeDetProdRastro)
            Get
                Return Me._rastro
            End Get
            Set(value As List(Of TNFeInfNFeDetProdRastro))
                Me._rastro = Value
            End Set
        End Property
        Private _rastro As List(Of TNFeInfNFeDetProdRastro)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rastroSpecified() As Boolean
            Get
                Return Me._rastroSpecified
            End Get
            Set(value As Boolean)
                Me._rastroSpecified = value
            End Set
        End Property
        Private _rastroSpecified As Boolean


        ''' <summary>
        ''' A single child object written as one infProdNFF element; the constructor pre-creates an
        ''' empty instance, which stays out of the XML until infProdNFFSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infProdNFF")>
        Public Property infProdNFF() As TNFeInfNFeDetProdNFF
            Get
                Return Me._infProdNFF
            End Get
            Set(value As TNFeInfNFeDetProdNFF)
                Me._infProdNFF = Value
            End Set
        End Property
        Private _infProdNFF As TNFeInfNFeDetProdNFF

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infProdNFFSpecified() As Boolean
            Get
                Return Me._infProdNFFSpecified
            End Get
            Set(value As Boolean)
                Me._infProdNFFSpecified = value
            End Set
        End Property
        Private _infProdNFFSpecified As Boolean


        '<'infProdEmb><qEmb>5</qEmb></infProdEmb>
        <System.Xml.Serialization.XmlElementAttribute("infProdEmb")>
        Public Property infProdEmb() As TNFeInfNFeDetProdEmb
            Get
                ' Returns the instance the constructor created unless a caller replaced it, so
                ' nested values can be filled in place without a null check.
                Return Me._infProdEmb
            End Get
            Set(value As TNFeInfNFeDetProdEmb)
                Me._infProdEmb = Value
            End Set
        End Property
        Private _infProdEmb As TNFeInfNFeDetProdEmb

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infProdEmbSpecified() As Boolean
            Get
                Return Me._infProdEmbSpecified
            End Get
            Set(value As Boolean)
                Me._infProdEmbSpecified = value
            End Set
        End Property
        Private _infProdEmbSpecified As Boolean

        ''' <summary>
        ''' One veicProd child, pre-created empty by the constructor and written only when
        ''' veicProdSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("veicProd")>
        Public Property veicProd() As TNFeInfNFeDetProdVeicProd
            Get
                Return Me._veicProd
            End Get
            Set(value As TNFeInfNFeDetProdVeicProd)
                Me._veicProd = Value
            End Set
        End Property
        Private _veicProd As TNFeInfNFeDetProdVeicProd

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property veicProdSpecified() As Boolean
            Get
                Return Me._veicProdSpecified
            End Get
            Set(value As Boolean)
                Me._veicProdSpecified = value
            End Set
        End Property
        Private _veicProdSpecified As Boolean

        ''' <summary>
        ''' Repeated med elements, one per TNFeInfNFeDetProdMed, gated by medSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("med")>
        Public Property med() As List(Of TNFeInfNFeDetProdMed)
            Get
                Return Me._med
            End Get
            Set(value As List(Of TNFeInfNFeDetProdMed))
                Me._med = Value
            End Set
        End Property
        Private _med As List(Of TNFeInfNFeDetProdMed)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property medSpecified() As Boolean
            Get
                Return Me._medSpecified
            End Get
            Set(value As Boolean)
                Me._medSpecified = value
            End Set
        End Property
        Private _medSpecified As Boolean

        ''' <summary>
        ''' Repeated arma elements, one per TNFeInfNFeDetProdArma, gated by armaSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("arma")>
        Public Property arma() As List(Of TNFeInfNFeDetProdArma)
            Get
                Return Me._arma
            End Get
            Set(value As List(Of TNFeInfNFeDetProdArma))
                Me._arma = Value
            End Set
        End Property
        Private _arma As List(Of TNFeInfNFeDetProdArma)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property armaSpecified() As Boolean
            Get
                Return Me._armaSpecified
            End Get
            Set(value As Boolean)
                Me._armaSpecified = value
            End Set
        End Property
        Private _armaSpecified As Boolean

        ''' <summary>
        ''' One comb child, pre-created by the constructor and gated by combSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("comb")>
        Public Property comb() As TNFeInfNFeDetProdComb
            Get
                Return Me._comb
            End Get
            Set(value As TNFeInfNFeDetProdComb)
                Me._comb = Value
            End Set
        End Property
        Private _comb As TNFeInfNFeDetProdComb

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property combSpecified() As Boolean
            Get
                Return Me._combSpecified
            End Get
            Set(value As Boolean)
                Me._combSpecified = value
            End Set
        End Property
        Private _combSpecified As Boolean

        ''' <summary>
        ''' Text gated by nRECOPISpecified.
        ''' </summary>
        Public Property nRECOPI() As String
            Get
                Return Me._nRECOPI
            End Get
            Set(value As String)
                Me._nRECOPI = Value
            End Set
        End Property
        Private _nRECOPI As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nRECOPISpecified() As Boolean
            Get
                Return Me._nRECOPISpecified
            End Get
            Set(value As Boolean)
                Me._nRECOPISpecified = value
            End Set
        End Property
        Private _nRECOPISpecified As Boolean

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor and runs this one before filling
        ''' in members on deserialize. Flags are set to False, which equals the Boolean default, so
        ''' only elements actually read, or flags a caller sets, become True.
        ''' </summary>
        Public Sub New()
            Me.cProdSpecified = False
            Me.cBarraSpecified = False
            Me.cEANSpecified = False
            Me.xProdSpecified = False
            Me.NCMSpecified = False
            ' Pre-creating the list lets callers Add entries directly; the empty list writes
            ' nothing regardless of NVESpecified.
            Me.NVE = New List(Of String)()
            ' cESTSpecified resolves to the CESTSpecified property because VB identifiers are
            ' case-insensitive.
            Me.cESTSpecified = False
            Me.NVESpecified = False
            Me.EXTIPISpecified = False
            Me.CFOPSpecified = False
            Me.uComSpecified = False
            Me.qComSpecified = False
            Me.vUnComSpecified = False
            Me.vProdSpecified = False
            Me.cEANTribSpecified = False
            Me.uTribSpecified = False
            Me.qTribSpecified = False
            Me.vUnTribSpecified = False
            Me.vFreteSpecified = False
            Me.vSegSpecified = False
            Me.vDescSpecified = False
            Me.vOutroSpecified = False
            Me.indTotSpecified = False
            Me.indBemMovelUsadoSpecified = False
            ' DI and detExport start as empty lists for the same reason as NVE.
            Me.DI = New List(Of TNFeInfNFeDetProdDI)()
            Me.DISpecified = False
            Me.detExport = New List(Of TNFeInfNFeDetProdDetExport)()
            Me.detExportSpecified = False
            Me.xPedSpecified = False
            Me.nItemPedSpecified = False
            Me.nFCISpecified = False
            ' veicProd and comb are created as empty objects so nested fields can be set without
            ' first assigning a parent; their flags keep them out of the XML until the caller opts
            ' in.
            Me.veicProd = New TNFeInfNFeDetProdVeicProd()
            Me.veicProdSpecified = False
            Me.med = New List(Of TNFeInfNFeDetProdMed)()
            Me.medSpecified = False
            Me.arma = New List(Of TNFeInfNFeDetProdArma)()
            Me.armaSpecified = False
            Me.comb = New TNFeInfNFeDetProdComb()
            Me.combSpecified = False
            Me.nRECOPISpecified = False
            Me.CNPJFabSpecified = False
            Me.cBenefSpecified = False
            Me.indEscalaSpecified = False
            ' Only the flag is reset here; the rastro list itself is left as Nothing.
            Me.rastroSpecified = False
            Me.gCredSpecified = False
            ' The gCred list is created after its flag is reset; the order does not matter because
            ' the two are independent members.
            Me.gCred = New List(Of TNFeInfNFeDetProdGCred)()
            ' cBarraTribSpecified is reset here, while the flag for cBarrra was reset earlier as
            ' cBarraSpecified.
            Me.cBarraTribSpecified = False

            ' infProdNFF starts as an empty object with its flag False, so it is present in memory
            ' but absent from output.
            Me.infProdNFF = New TNFeInfNFeDetProdNFF()
            Me.infProdNFFSpecified = False

            Me.infProdEmbSpecified = False
            ' infProdEmb is created after its flag is reset; like the other child objects it is
            ' written only once infProdEmbSpecified is True.
            Me.infProdEmb = New TNFeInfNFeDetProdEmb()

        End Sub


    End Class

End Namespace
