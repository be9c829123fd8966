' Defines the ideEstab and ideEvento blocks of the evt4040 event, and everything nested under
' ideEstab, in the shape XmlSerializer needs to write and read them. Data runs downward: an
' ideEstab holds a list of ideNat groups, each ideNat holds a list of infoPgto entries, and each
' infoPgto holds a list of infoProcRet entries. All of these lists serialize as repeated sibling
' elements with no wrapper element. Every value has a Boolean companion marked XmlIgnore that
' starts False; XmlSerializer writes a value only while that companion is True, and sets it True
' when the value is read back. The vlr values travel as strings, and the two infoPgto dates as
' Date values written without a time of day.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBenefNaoIdentificado
    
    ''' <summary>
    ''' The block held by the root's ideEstab property: a Byte, two text values and the list of
    ''' ideNat groups beneath it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")>  _
    Public Class ReinfEvtBenefNIdIdeEstab
        
        ''' <summary>
        ''' Byte limits the value to 0 through 255; a 0 is still written when tpInscEstabSpecified
        ''' is True, because the flag, not the value, decides output.
        ''' </summary>
        Private _tpInscEstab As Byte
        
        Private _tpInscEstabSpecified As Boolean
        
        ''' <summary>
        ''' Stored and written as plain text, so leading zeros or punctuation in the value survive
        ''' unchanged.
        ''' </summary>
        Private _nrInscEstab As String
        
        Private _nrInscEstabSpecified As Boolean
        
        Private _ideEvtAdic As String
        
        Private _ideEvtAdicSpecified As Boolean
        
        ''' <summary>
        ''' Starts as Nothing because the constructor creates no list; calling Add before assigning
        ''' a List throws NullReferenceException.
        ''' </summary>
        Private _ideNat As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNat)
        
        Private _ideNatSpecified As Boolean
        
        ''' <summary>
        ''' Only the flags are reset here; every reference field stays Nothing and tpInscEstab stays
        ''' 0 until a caller assigns them.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._tpInscEstabSpecified = false
            Me._nrInscEstabSpecified = false
            Me._ideEvtAdicSpecified = false
            Me._ideNatSpecified = false
        End Sub
        
        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set
                Me._tpInscEstab = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True alongside tpInscEstab; because a Byte cannot be Nothing, this flag is
        ''' the only way to tell an unset value from a real 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set
                Me._tpInscEstabSpecified = value
            End Set
        End Property
        
        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set
                Me._nrInscEstab = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set
                Me._nrInscEstabSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when ideEvtAdicSpecified is True; otherwise the element is omitted whatever
        ''' the field holds.
        ''' </summary>
        Public Property ideEvtAdic() As String
            Get
                Return Me._ideEvtAdic
            End Get
            Set
                Me._ideEvtAdic = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEvtAdicSpecified() As Boolean
            Get
                Return Me._ideEvtAdicSpecified
            End Get
            Set
                Me._ideEvtAdicSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each list item is written as its own ideNat element directly inside this block, in list
        ''' order, so two items give two sibling ideNat elements; on reading, each ideNat element
        ''' found is appended to this list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideNat")>  _
        Public Property ideNat() As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNat)
            Get
                Return Me._ideNat
            End Get
            Set
                Me._ideNat = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates the whole list: while False, no ideNat element is written even if the list holds
        ''' items, and a Nothing list with the flag True also writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideNatSpecified() As Boolean
            Get
                Return Me._ideNatSpecified
            End Get
            Set
                Me._ideNatSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One ideNat group inside an ideEstab: a natRend text plus the infoPgto entries listed under
    ''' it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")> _
    Public Class ReinfEvtBenefNIdIdeEstabIdeNat
        
        ''' <summary>
        ''' Kept as a string, so the serializer writes whatever text is stored without checking its
        ''' form or length.
        ''' </summary>
        Private _natRend As String
        
        Private _natRendSpecified As Boolean
        
        Private _infoPgto As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNatInfoPgto)
        
        Private _infoPgtoSpecified As Boolean
        
        ''' <summary>
        ''' Resets both flags; infoPgto stays Nothing, so a List must be assigned before entries are
        ''' added.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._natRendSpecified = false
            Me._infoPgtoSpecified = false
        End Sub
        
        Public Property natRend() As String
            Get
                Return Me._natRend
            End Get
            Set
                Me._natRend = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property natRendSpecified() As Boolean
            Get
                Return Me._natRendSpecified
            End Get
            Set
                Me._natRendSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps every item to a sibling infoPgto element inside this group, in list order, with no
        ''' enclosing container element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoPgto")>  _
        Public Property infoPgto() As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNatInfoPgto)
            Get
                Return Me._infoPgto
            End Get
            Set
                Me._infoPgto = value
            End Set
        End Property
        
        ''' <summary>
        ''' While False, the infoPgto entries are dropped from output entirely, regardless of how
        ''' many the list contains.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoPgtoSpecified() As Boolean
            Get
                Return Me._infoPgtoSpecified
            End Get
            Set
                Me._infoPgtoSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One infoPgto entry within an ideNat group: two Date values, three vlr strings, a descr text
    ''' and its list of infoProcRet entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")>  _
    Public Class ReinfEvtBenefNIdIdeEstabIdeNatInfoPgto
        
        ''' <summary>
        ''' A Date always holds a value; if dtFGSpecified is True but dtFG was never set, the
        ''' default Date.MinValue is written as 0001-01-01.
        ''' </summary>
        Private _dtFG As Date
        
        Private _dtFGSpecified As Boolean
        
        ''' <summary>
        ''' The vlr values are strings, so no number formatting is applied: a value set to "1500.00"
        ''' is written as &lt;vlrLiq&gt;1500.00&lt;/vlrLiq&gt;, and the decimal separator and digit
        ''' count are whatever the caller put in.
        ''' </summary>
        Private _vlrLiq As String
        
        Private _vlrLiqSpecified As Boolean
        
        ''' <summary>
        ''' Same string handling as vlrLiq; nothing here ties its value to vlrLiq or vlrIR, so any
        ''' consistency among the three is left to the caller.
        ''' </summary>
        Private _vlrBaseIR As String
        
        Private _vlrBaseIRSpecified As Boolean
        
        Private _vlrIR As String
        
        Private _vlrIRSpecified As Boolean
        
        Private _dtEscrCont As Date
        
        Private _dtEscrContSpecified As Boolean
        
        Private _descr As String
        
        Private _descrSpecified As Boolean
        
        Private _infoProcRet As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNatInfoPgtoInfoProcRet)
        
        Private _infoProcRetSpecified As Boolean
        
        ''' <summary>
        ''' Lowers all seven flags; the infoProcRet list and both dates keep their defaults, Nothing
        ''' and Date.MinValue.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._dtFGSpecified = false
            Me._vlrLiqSpecified = false
            Me._vlrBaseIRSpecified = false
            Me._vlrIRSpecified = false
            Me._dtEscrContSpecified = false
            Me._descrSpecified = false
            Me._infoProcRetSpecified = false
        End Sub
        
        ''' <summary>
        ''' DataType date makes the serializer write only yyyy-MM-dd, so any time of day on the
        ''' value is lost on output and comes back as midnight on reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dtFG() As Date
            Get
                Return Me._dtFG
            End Get
            Set
                Me._dtFG = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dtFGSpecified() As Boolean
            Get
                Return Me._dtFGSpecified
            End Get
            Set
                Me._dtFGSpecified = value
            End Set
        End Property
        
        Public Property vlrLiq() As String
            Get
                Return Me._vlrLiq
            End Get
            Set
                Me._vlrLiq = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrLiqSpecified() As Boolean
            Get
                Return Me._vlrLiqSpecified
            End Get
            Set
                Me._vlrLiqSpecified = value
            End Set
        End Property
        
        Public Property vlrBaseIR() As String
            Get
                Return Me._vlrBaseIR
            End Get
            Set
                Me._vlrBaseIR = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrBaseIRSpecified() As Boolean
            Get
                Return Me._vlrBaseIRSpecified
            End Get
            Set
                Me._vlrBaseIRSpecified = value
            End Set
        End Property
        
        Public Property vlrIR() As String
            Get
                Return Me._vlrIR
            End Get
            Set
                Me._vlrIR = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrIRSpecified() As Boolean
            Get
                Return Me._vlrIRSpecified
            End Get
            Set
                Me._vlrIRSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written the same way as dtFG, as a date without a time, and omitted unless
        ''' dtEscrContSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property dtEscrCont() As Date
            Get
                Return Me._dtEscrCont
            End Get
            Set
                Me._dtEscrCont = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dtEscrContSpecified() As Boolean
            Get
                Return Me._dtEscrContSpecified
            End Get
            Set
                Me._dtEscrContSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text written as is; the serializer escapes characters such as &amp; and &lt; so
        ''' they do not break the XML.
        ''' </summary>
        Public Property descr() As String
            Get
                Return Me._descr
            End Get
            Set
                Me._descr = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property descrSpecified() As Boolean
            Get
                Return Me._descrSpecified
            End Get
            Set
                Me._descrSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each entry becomes a sibling infoProcRet element inside this infoPgto, so one infoPgto
        ''' may carry zero, one or many of them, in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRet")>  _
        Public Property infoProcRet() As System.Collections.Generic.List(Of ReinfEvtBenefNIdIdeEstabIdeNatInfoPgtoInfoProcRet)
            Get
                Return Me._infoProcRet
            End Get
            Set
                Me._infoProcRet = value
            End Set
        End Property
        
        ''' <summary>
        ''' While False, no infoProcRet element is written, so entries added to the list stay out of
        ''' the XML until this is set True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoProcRetSpecified() As Boolean
            Get
                Return Me._infoProcRetSpecified
            End Get
            Set
                Me._infoProcRetSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Entry attached to one infoPgto through its infoProcRet list; it holds a Byte, two text
    ''' values and three vlr strings, each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")>  _
    Public Class ReinfEvtBenefNIdIdeEstabIdeNatInfoPgtoInfoProcRet
        
        ''' <summary>
        ''' Byte-typed, so on reading, element text outside 0 to 255 makes Deserialize throw
        ''' InvalidOperationException instead of truncating the value.
        ''' </summary>
        Private _tpProcRet As Byte
        
        Private _tpProcRetSpecified As Boolean
        
        Private _nrProcRet As String
        
        Private _nrProcRetSpecified As Boolean
        
        ''' <summary>
        ''' Written only when codSuspSpecified is True; a Nothing value with the flag True still
        ''' writes no element, since the serializer skips null strings.
        ''' </summary>
        Private _codSusp As String
        
        Private _codSuspSpecified As Boolean
        
        ''' <summary>
        ''' These three vlr values are strings written exactly as stored; nothing here checks that
        ''' they parse as numbers.
        ''' </summary>
        Private _vlrBaseSuspIR As String
        
        Private _vlrBaseSuspIRSpecified As Boolean
        
        Private _vlrNIR As String
        
        Private _vlrNIRSpecified As Boolean
        
        Private _vlrDepIR As String
        
        Private _vlrDepIRSpecified As Boolean
        
        ''' <summary>
        ''' Clears all six flags, so a new entry in the list writes an empty infoProcRet element
        ''' until values and flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._tpProcRetSpecified = false
            Me._nrProcRetSpecified = false
            Me._codSuspSpecified = false
            Me._vlrBaseSuspIRSpecified = false
            Me._vlrNIRSpecified = false
            Me._vlrDepIRSpecified = false
        End Sub
        
        Public Property tpProcRet() As Byte
            Get
                Return Me._tpProcRet
            End Get
            Set
                Me._tpProcRet = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpProcRetSpecified() As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set
                Me._tpProcRetSpecified = value
            End Set
        End Property
        
        Public Property nrProcRet() As String
            Get
                Return Me._nrProcRet
            End Get
            Set
                Me._nrProcRet = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrProcRetSpecified() As Boolean
            Get
                Return Me._nrProcRetSpecified
            End Get
            Set
                Me._nrProcRetSpecified = value
            End Set
        End Property
        
        Public Property codSusp() As String
            Get
                Return Me._codSusp
            End Get
            Set
                Me._codSusp = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set
                Me._codSuspSpecified = value
            End Set
        End Property
        
        Public Property vlrBaseSuspIR() As String
            Get
                Return Me._vlrBaseSuspIR
            End Get
            Set
                Me._vlrBaseSuspIR = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrBaseSuspIRSpecified() As Boolean
            Get
                Return Me._vlrBaseSuspIRSpecified
            End Get
            Set
                Me._vlrBaseSuspIRSpecified = value
            End Set
        End Property
        
        Public Property vlrNIR() As String
            Get
                Return Me._vlrNIR
            End Get
            Set
                Me._vlrNIR = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrNIRSpecified() As Boolean
            Get
                Return Me._vlrNIRSpecified
            End Get
            Set
                Me._vlrNIRSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the three vlr values; like the others, it is written only when its own flag is
        ''' True, independent of the other two flags.
        ''' </summary>
        Public Property vlrDepIR() As String
            Get
                Return Me._vlrDepIR
            End Get
            Set
                Me._vlrDepIR = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrDepIRSpecified() As Boolean
            Get
                Return Me._vlrDepIRSpecified
            End Get
            Set
                Me._vlrDepIRSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The block held by the root's ideEvento property: three Byte values and three strings, each
    ''' paired with a flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")>  _
    Public Class ReinfEvtBenefNIdIdeEvento
        
        ''' <summary>
        ''' As a Byte, 0 is a valid stored value that is still written when indRetifSpecified is
        ''' True; only the flag suppresses it.
        ''' </summary>
        Private _indRetif As Byte
        
        Private _indRetifSpecified As Boolean
        
        ''' <summary>
        ''' Text written as is; setting it without raising nrReciboSpecified leaves it out of the
        ''' XML.
        ''' </summary>
        Private _nrRecibo As String
        
        Private _nrReciboSpecified As Boolean
        
        ''' <summary>
        ''' perApur is a string rather than a Date, so its format is neither checked nor converted
        ''' here; the stored text goes into the element unchanged.
        ''' </summary>
        Private _perApur As String
        
        Private _perApurSpecified As Boolean
        
        ''' <summary>
        ''' tpAmb and procEmi share the Byte rules of indRetif: 0 to 255 in memory, a numeric
        ''' element on output, and InvalidOperationException from Deserialize for out-of-range text.
        ''' </summary>
        Private _tpAmb As Byte
        
        Private _tpAmbSpecified As Boolean
        
        Private _procEmi As Byte
        
        Private _procEmiSpecified As Boolean
        
        Private _verProc As String
        
        Private _verProcSpecified As Boolean
        
        ''' <summary>
        ''' Lowers all six flags, so a fresh ideEvento writes as an empty element until its values
        ''' are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._indRetifSpecified = false
            Me._nrReciboSpecified = false
            Me._perApurSpecified = false
            Me._tpAmbSpecified = false
            Me._procEmiSpecified = false
            Me._verProcSpecified = false
        End Sub
        
        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set
                Me._indRetif = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set
                Me._indRetifSpecified = value
            End Set
        End Property
        
        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set
                Me._nrRecibo = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set
                Me._nrReciboSpecified = value
            End Set
        End Property
        
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set
                Me._perApur = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set
                Me._perApurSpecified = value
            End Set
        End Property
        
        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        
        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set
                Me._procEmi = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set
                Me._procEmiSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text copied to output unchanged when verProcSpecified is True.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set
                Me._verProc = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last flag of the block; like the others it carries XmlIgnore, so it never appears in the
        ''' XML itself and only controls whether verProc does.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set
                Me._verProcSpecified = value
            End Set
        End Property
    End Class
End Namespace
