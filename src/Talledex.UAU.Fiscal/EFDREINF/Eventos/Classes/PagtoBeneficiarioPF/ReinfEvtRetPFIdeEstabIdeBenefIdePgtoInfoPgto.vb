' Holds one payment-information element of the event schema for XmlSerializer. Each element value
' sits in a private field behind a plain property, paired with an XmlIgnore'd Boolean property of
' the same name plus Specified. The serializer reads that flag to decide whether to write the
' element, and sets it to True when it reads the element back. Every flag starts False, so a new
' instance writes none of these elements until the caller sets both a value and its flag. Scalars,
' three repeating lists and three nested child objects hang off this class, and the other classes
' in this folder model those children the same way. No property validates or converts anything;
' what the caller stores is exactly what gets written.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF

    ''' <summary>
    ''' The XmlType attribute marks the type as anonymous, so no schema type name is written for it,
    ''' and its elements are placed in the namespace given there. Changing that namespace means
    ''' documents written and read here no longer match elements in the schema's namespace.
    ''' Serializable lets runtime serializers copy the private fields directly, flags included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Diagnostics.DebuggerStepThroughAttribute()> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")> _
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgto
        Inherits Object

        ''' <summary>
        ''' _dtFG and _dtEscrCont are Date value types, so they can never be Nothing. Unset, they
        ''' hold Date.MinValue, and only their Specified flags keep that value out of the XML.
        ''' </summary>
        Private _dtFG As Date

        ''' <summary>
        ''' Every Specified field here defaults to False, which the serializer reads as omit this
        ''' element. Assigning a value alone is therefore not enough to make it appear in the
        ''' output.
        ''' </summary>
        Private _dtFGSpecified As Boolean = False

        Private _compFP As String

        Private _compFPSpecified As Boolean = False

        Private _indDecTerc As String

        Private _indDecTercSpecified As Boolean = False

        ''' <summary>
        ''' Amounts are kept as String, so the serializer copies the text verbatim and the caller
        ''' owns number formatting. For example, setting vlrRendBruto to "1500.00" and
        ''' vlrRendBrutoSpecified to True writes a vlrRendBruto element whose text is 1500.00. No
        ''' rounding or decimal-separator conversion happens in this class.
        ''' </summary>
        Private _vlrRendBruto As String

        Private _vlrRendBrutoSpecified As Boolean = False

        Private _vlrRendTrib As String

        Private _vlrRendTribSpecified As Boolean = False

        Private _vlrIR As String

        Private _vlrIRSpecified As Boolean = False

        Private _indRRA As String

        Private _indRRASpecified As Boolean = False

        ''' <summary>
        ''' _indFciScp is a Byte, so it holds 0 rather than being absent. With its flag False the 0
        ''' is not written; with the flag True a real 0 is written as the text 0.
        ''' </summary>
        Private _indFciScp As Byte

        Private _indFciScpSpecified As Boolean = False

        Private _nrInscFciScp As String

        Private _nrInscFciScpSpecified As Boolean = False

        Private _percSCP As String

        Private _percSCPSpecified As Boolean = False

        Private _indJud As String

        Private _indJudSpecified As Boolean = False

        Private _paisResidExt As String

        Private _paisResidExtSpecified As Boolean = False

        Private _dtEscrCont As Date

        Private _dtEscrContSpecified As Boolean = False

        Private _observ As String

        Private _observSpecified As Boolean = False

        ''' <summary>
        ''' The three lists start as Nothing and nothing here creates them. A caller building an
        ''' instance by hand must assign a List before adding items.
        ''' </summary>
        Private _detDed As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed)

        Private _detDedSpecified As Boolean = False

        Private _rendIsento As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento)

        Private _rendIsentoSpecified As Boolean = False

        Private _infoProcRet As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet)

        Private _infoProcRetSpecified As Boolean = False

        ''' <summary>
        ''' The three child objects also start as Nothing; each must be created and filled by the
        ''' caller before its flag is set.
        ''' </summary>
        Private _infoRRA As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA

        Private _infoRRASpecified As Boolean = False

        Private _infoProcJud As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud

        Private _infoProcJudSpecified As Boolean = False

        Private _infoPgtoExt As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt

        Private _infoPgtoExtSpecified As Boolean = False

        ''' <summary>
        ''' DataType date makes the serializer write only the year-month-day part in xsd:date form.
        ''' Any time of day stored in _dtFG is dropped, so it does not survive a write-then-read
        ''' round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtFG() As Date
            Get
                Return Me._dtFG
            End Get
            Set(ByVal value As Date)
                Me._dtFG = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still pairs it with dtFG
        ''' purely by the name dtFG plus Specified. Renaming either property breaks the pairing, and
        ''' dtFG would then be written on every serialization, even as Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtFGSpecified() As Boolean
            Get
                Return Me._dtFGSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dtFGSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For String members such as compFP, the flag decides output even when the string is
        ''' filled in. A value with its flag left False is silently dropped.
        ''' </summary>
        Public Property compFP() As String
            Get
                Return Me._compFP
            End Get
            Set(ByVal value As String)
                Me._compFP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property compFPSpecified() As Boolean
            Get
                Return Me._compFPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._compFPSpecified = value
            End Set
        End Property

        Public Property indDecTerc() As String
            Get
                Return Me._indDecTerc
            End Get
            Set(ByVal value As String)
                Me._indDecTerc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indDecTercSpecified() As Boolean
            Get
                Return Me._indDecTercSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indDecTercSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The caller must set vlrRendBrutoSpecified alongside vlrRendBruto; on reading, the flag
        ''' reports whether the element was present in the document.
        ''' </summary>
        Public Property vlrRendBruto() As String
            Get
                Return Me._vlrRendBruto
            End Get
            Set(ByVal value As String)
                Me._vlrRendBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRendBrutoSpecified() As Boolean
            Get
                Return Me._vlrRendBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRendBrutoSpecified = value
            End Set
        End Property

        Public Property vlrRendTrib() As String
            Get
                Return Me._vlrRendTrib
            End Get
            Set(ByVal value As String)
                Me._vlrRendTrib = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRendTribSpecified() As Boolean
            Get
                Return Me._vlrRendTribSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRendTribSpecified = value
            End Set
        End Property

        Public Property vlrIR() As String
            Get
                Return Me._vlrIR
            End Get
            Set(ByVal value As String)
                Me._vlrIR = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrIRSpecified() As Boolean
            Get
                Return Me._vlrIRSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrIRSpecified = value
            End Set
        End Property

        Public Property indRRA() As String
            Get
                Return Me._indRRA
            End Get
            Set(ByVal value As String)
                Me._indRRA = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRRASpecified() As Boolean
            Get
                Return Me._indRRASpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRRASpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Byte is written as its decimal text. A document carrying a number above 255 or a
        ''' non-numeric text here makes deserialization fail rather than truncating the value.
        ''' </summary>
        Public Property indFciScp() As Byte
            Get
                Return Me._indFciScp
            End Get
            Set(ByVal value As Byte)
                Me._indFciScp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indFciScpSpecified() As Boolean
            Get
                Return Me._indFciScpSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indFciScpSpecified = value
            End Set
        End Property

        Public Property nrInscFciScp() As String
            Get
                Return Me._nrInscFciScp
            End Get
            Set(ByVal value As String)
                Me._nrInscFciScp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscFciScpSpecified() As Boolean
            Get
                Return Me._nrInscFciScpSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscFciScpSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' percSCP is a String like the amounts, so the caller decides its decimal format and the
        ''' text is written unchanged.
        ''' </summary>
        Public Property percSCP() As String
            Get
                Return Me._percSCP
            End Get
            Set(ByVal value As String)
                Me._percSCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property percSCPSpecified() As Boolean
            Get
                Return Me._percSCPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._percSCPSpecified = value
            End Set
        End Property

        Public Property indJud() As String
            Get
                Return Me._indJud
            End Get
            Set(ByVal value As String)
                Me._indJud = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indJudSpecified() As Boolean
            Get
                Return Me._indJudSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indJudSpecified = value
            End Set
        End Property

        Public Property paisResidExt() As String
            Get
                Return Me._paisResidExt
            End Get
            Set(ByVal value As String)
                Me._paisResidExt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property paisResidExtSpecified() As Boolean
            Get
                Return Me._paisResidExtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._paisResidExtSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The same date-only mapping as dtFG applies: only the calendar date is written, and the
        ''' Date.MinValue default is kept out solely by dtEscrContSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtEscrCont() As Date
            Get
                Return Me._dtEscrCont
            End Get
            Set(ByVal value As Date)
                Me._dtEscrCont = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtEscrContSpecified() As Boolean
            Get
                Return Me._dtEscrContSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dtEscrContSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' observ is free text. The serializer escapes XML special characters in it, so the caller
        ''' passes plain text, not pre-escaped markup.
        ''' </summary>
        Public Property observ() As String
            Get
                Return Me._observ
            End Get
            Set(ByVal value As String)
                Me._observ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property observSpecified() As Boolean
            Get
                Return Me._observSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._observSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement with an element name on a List makes each item a repeated detDed element
        ''' placed directly inside this element, with no wrapping list element around them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("detDed")> _
        Public Property detDed() As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed)
            Get
                Return Me._detDed
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed))
                Me._detDed = value
            End Set
        End Property

        ''' <summary>
        ''' This flag gates the whole sequence. With it False, no detDed element is written even if
        ''' the list holds entries, so adding items requires setting it as well.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property detDedSpecified() As Boolean
            Get
                Return Me._detDedSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._detDedSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This list uses the same repeated-element mapping as detDed, each item becoming its own
        ''' rendIsento element, and its flag likewise gates the whole list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rendIsento")> _
        Public Property rendIsento() As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento)
            Get
                Return Me._rendIsento
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento))
                Me._rendIsento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rendIsentoSpecified() As Boolean
            Get
                Return Me._rendIsentoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._rendIsentoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' infoProcRet items are written as repeated infoProcRet elements with no wrapper, gated by
        ''' infoProcRetSpecified in the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRet")> _
        Public Property infoProcRet() As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet)
            Get
                Return Me._infoProcRet
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet))
                Me._infoProcRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcRetSpecified() As Boolean
            Get
                Return Me._infoProcRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' infoRRA has no XmlElement attribute, so its element takes the property name. Inside it,
        ''' the child object's own Specified flags decide which of its members appear.
        ''' </summary>
        Public Property infoRRA() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA
            Get
                Return Me._infoRRA
            End Get
            Set(ByVal value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA)
                Me._infoRRA = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoRRASpecified() As Boolean
            Get
                Return Me._infoRRASpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoRRASpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This child follows the same pattern: setting infoProcJudSpecified writes the element,
        ''' and the child's flags control its contents.
        ''' </summary>
        Public Property infoProcJud() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud
            Get
                Return Me._infoProcJud
            End Get
            Set(ByVal value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud)
                Me._infoProcJud = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcJudSpecified() As Boolean
            Get
                Return Me._infoProcJudSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcJudSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' infoPgtoExt is the last member, so its element comes after all the others. Its contents
        ''' are controlled by the flags on ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt.
        ''' </summary>
        Public Property infoPgtoExt() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt
            Get
                Return Me._infoPgtoExt
            End Get
            Set(ByVal value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt)
                Me._infoPgtoExt = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag in this class, this one is set to True by the serializer when it reads
        ''' an infoPgtoExt element. Code reading a document can test it before touching infoPgtoExt.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoPgtoExtSpecified() As Boolean
            Get
                Return Me._infoPgtoExtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoPgtoExtSpecified = value
            End Set
        End Property
    End Class
End Namespace
