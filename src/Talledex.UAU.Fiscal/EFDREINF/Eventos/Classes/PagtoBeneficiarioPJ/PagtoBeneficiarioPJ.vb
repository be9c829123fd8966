' Holds retention amounts, process-linked amounts and event identification data as plain objects
' that XmlSerializer turns into XML elements and reads back. Each value property stores into a
' private field and is paired with a Boolean property named after it plus "Specified", which
' XmlIgnore keeps out of the XML itself. The serializer writes a value only while its flag is
' True, and when reading it sets the flag True for each element it finds. The constructors clear
' every flag, so a new object serializes with no optional children until the caller fills a value
' and raises its flag.
Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    ''' <summary>
    ''' Retention amounts as five base-and-value pairs, all kept as strings. No XmlElement attribute
    ''' renames anything, so each element name is the property name exactly as written, and renaming
    ''' a property changes the XML that is produced and accepted. AnonymousType means the class has
    ''' no XML type name of its own and is placed in the event namespace.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoRetencoes
        ''' <summary>
        ''' All ten flags start False, which matches the Boolean default. An amount stays out of the
        ''' output until the caller turns its flag on, even if text has been assigned.
        ''' </summary>
        Public Sub New()
            vlrBaseIRSpecified = False
            vlrIRSpecified = False
            vlrBaseAgregSpecified = False
            vlrAgregSpecified = False
            vlrBaseCSLLSpecified = False
            vlrCSLLSpecified = False
            vlrBaseCofinsSpecified = False
            vlrCofinsSpecified = False
            vlrBasePPSpecified = False
            vlrPPSpecified = False
        End Sub

        ''' <summary>
        ''' Text is stored and written exactly as given, with no parsing or formatting. For example,
        ''' "1500,00" and "1500.00" go out unchanged, so the caller must supply the number form the
        ''' schema requires.
        ''' </summary>
        Public Property vlrBaseIR As [String]
            Get
                Return m_vlrBaseIR
            End Get
            Set(value As String)
                m_vlrBaseIR = value
            End Set
        End Property
        ''' <summary>
        ''' Backing field for vlrBaseIR. It stays Nothing until assigned or read from XML.
        ''' </summary>
        Private m_vlrBaseIR As [String]

        ''' <summary>
        ''' While this is False the serializer skips vlrBaseIR whatever it holds. Deserializing XML
        ''' that contains a vlrBaseIR element turns it True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseIRSpecified As Boolean
            Get
                Return m_vlrBaseIRSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseIRSpecified = value
            End Set
        End Property
        Private m_vlrBaseIRSpecified As Boolean

        ''' <summary>
        ''' No check ties vlrIR to vlrBaseIR. Each is stored and written on its own, so keeping the
        ''' value consistent with its base is left to the caller.
        ''' </summary>
        Public Property vlrIR As [String]
            Get
                Return m_vlrIR
            End Get
            Set(value As String)
                m_vlrIR = value
            End Set
        End Property
        Private m_vlrIR As [String]

        ''' <summary>
        ''' Assigning vlrIR is not enough to emit it. For example, vlrIR = "30,00" with this flag
        ''' still False produces no vlrIR element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrIRSpecified As Boolean
            Get
                Return m_vlrIRSpecified
            End Get
            Set(value As Boolean)
                m_vlrIRSpecified = value
            End Set
        End Property
        Private m_vlrIRSpecified As Boolean

        ''' <summary>
        ''' vlrBaseAgreg and vlrAgreg follow the same string-plus-flag pattern as the pair above.
        ''' Each flag is independent, so a base can be written without its value or the reverse.
        ''' </summary>
        Public Property vlrBaseAgreg As [String]
            Get
                Return m_vlrBaseAgreg
            End Get
            Set(value As String)
                m_vlrBaseAgreg = value
            End Set
        End Property
        Private m_vlrBaseAgreg As [String]

        ''' <summary>
        ''' Flag for vlrBaseAgreg. It is set by the serializer on read and must be set by the caller
        ''' before writing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseAgregSpecified As Boolean
            Get
                Return m_vlrBaseAgregSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseAgregSpecified = value
            End Set
        End Property
        Private m_vlrBaseAgregSpecified As Boolean

        ''' <summary>
        ''' The amount is stored verbatim as text. An empty string with its flag True is still a
        ''' present value, unlike Nothing.
        ''' </summary>
        Public Property vlrAgreg As [String]
            Get
                Return m_vlrAgreg
            End Get
            Set(value As String)
                m_vlrAgreg = value
            End Set
        End Property
        Private m_vlrAgreg As [String]

        ''' <summary>
        ''' Controls only vlrAgreg. Raising it leaves the other flags untouched.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAgregSpecified As Boolean
            Get
                Return m_vlrAgregSpecified
            End Get
            Set(value As Boolean)
                m_vlrAgregSpecified = value
            End Set
        End Property
        Private m_vlrAgregSpecified As Boolean

        ''' <summary>
        ''' Base for the CSLL pair. Like every amount here, it is text and is never converted to a
        ''' number inside this class.
        ''' </summary>
        Public Property vlrBaseCSLL As [String]
            Get
                Return m_vlrBaseCSLL
            End Get
            Set(value As String)
                m_vlrBaseCSLL = value
            End Set
        End Property
        Private m_vlrBaseCSLL As [String]

        ''' <summary>
        ''' Flag for vlrBaseCSLL, following the same write and read rule as the other flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseCSLLSpecified As Boolean
            Get
                Return m_vlrBaseCSLLSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseCSLLSpecified = value
            End Set
        End Property
        Private m_vlrBaseCSLLSpecified As Boolean

        ''' <summary>
        ''' Value of the CSLL pair, stored and emitted independently of vlrBaseCSLL.
        ''' </summary>
        Public Property vlrCSLL As [String]
            Get
                Return m_vlrCSLL
            End Get
            Set(value As String)
                m_vlrCSLL = value
            End Set
        End Property
        Private m_vlrCSLL As [String]

        ''' <summary>
        ''' The flag must be True for vlrCSLL to appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCSLLSpecified As Boolean
            Get
                Return m_vlrCSLLSpecified
            End Get
            Set(value As Boolean)
                m_vlrCSLLSpecified = value
            End Set
        End Property
        Private m_vlrCSLLSpecified As Boolean

        ''' <summary>
        ''' Base for the Cofins pair, kept as unparsed text.
        ''' </summary>
        Public Property vlrBaseCofins As [String]
            Get
                Return m_vlrBaseCofins
            End Get
            Set(value As String)
                m_vlrBaseCofins = value
            End Set
        End Property
        Private m_vlrBaseCofins As [String]

        ''' <summary>
        ''' Flag for vlrBaseCofins, set True on read when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseCofinsSpecified As Boolean
            Get
                Return m_vlrBaseCofinsSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseCofinsSpecified = value
            End Set
        End Property
        Private m_vlrBaseCofinsSpecified As Boolean

        ''' <summary>
        ''' Value of the Cofins pair. No relation to vlrBaseCofins is computed or checked.
        ''' </summary>
        Public Property vlrCofins As [String]
            Get
                Return m_vlrCofins
            End Get
            Set(value As String)
                m_vlrCofins = value
            End Set
        End Property
        Private m_vlrCofins As [String]

        ''' <summary>
        ''' The flag must be raised for vlrCofins to be serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCofinsSpecified As Boolean
            Get
                Return m_vlrCofinsSpecified
            End Get
            Set(value As Boolean)
                m_vlrCofinsSpecified = value
            End Set
        End Property
        Private m_vlrCofinsSpecified As Boolean

        ''' <summary>
        ''' Base for the PP pair, the last pair in this class.
        ''' </summary>
        Public Property vlrBasePP As [String]
            Get
                Return m_vlrBasePP
            End Get
            Set(value As String)
                m_vlrBasePP = value
            End Set
        End Property
        Private m_vlrBasePP As [String]

        ''' <summary>
        ''' Flag for vlrBasePP. It is independent of vlrPPSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBasePPSpecified As Boolean
            Get
                Return m_vlrBasePPSpecified
            End Get
            Set(value As Boolean)
                m_vlrBasePPSpecified = value
            End Set
        End Property
        Private m_vlrBasePPSpecified As Boolean

        ''' <summary>
        ''' Value of the PP pair, stored as text exactly as assigned.
        ''' </summary>
        Public Property vlrPP As [String]
            Get
                Return m_vlrPP
            End Get
            Set(value As String)
                m_vlrPP = value
            End Set
        End Property
        Private m_vlrPP As [String]

        ''' <summary>
        ''' The last flag in this class. Leaving it False drops vlrPP from the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrPPSpecified As Boolean
            Get
                Return m_vlrPPSpecified
            End Get
            Set(value As Boolean)
                m_vlrPPSpecified = value
            End Set
        End Property
        Private m_vlrPPSpecified As Boolean
    End Class

    ''' <summary>
    ''' Process-linked retention data: tpProcRet as a Byte, nrProcRet and codSusp as strings, then
    ''' three strings (vlrBaseSusp, vlrN, vlrDep) for each of IR, CSLL, Cofins and PP. That makes
    ''' fifteen value properties, each with its own flag, and element names again match the property
    ''' names exactly.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet
        ''' <summary>
        ''' Clears all fifteen flags, so a fresh object writes none of its children.
        ''' </summary>
        Public Sub New()
            tpProcRetSpecified = False
            nrProcRetSpecified = False
            codSuspSpecified = False
            vlrBaseSuspIRSpecified = False
            vlrNIRSpecified = False
            vlrDepIRSpecified = False
            vlrBaseSuspCSLLSpecified = False
            vlrNCSLLSpecified = False
            vlrDepCSLLSpecified = False
            vlrBaseSuspCofinsSpecified = False
            vlrNCofinsSpecified = False
            vlrDepCofinsSpecified = False
            vlrBaseSuspPPSpecified = False
            vlrNPPSpecified = False
            vlrDepPPSpecified = False
        End Sub

        ''' <summary>
        ''' tpProcRet is a Byte, so it always holds a number, 0 on a new object. For a value type
        ''' the flag is the only way to leave the element out, and a 0 is written if the flag is
        ''' True and nothing was assigned. When reading, text that is not a whole number in 0 to 255
        ''' makes deserialization fail.
        ''' </summary>
        Public Property tpProcRet As Byte
            Get
                Return m_tpProcRet
            End Get
            Set(value As Byte)
                m_tpProcRet = value
            End Set
        End Property
        Private m_tpProcRet As Byte

        ''' <summary>
        ''' Decides whether tpProcRet is emitted, since its Byte value cannot be Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetSpecified As Boolean
            Get
                Return m_tpProcRetSpecified
            End Get
            Set(value As Boolean)
                m_tpProcRetSpecified = Value
            End Set
        End Property
        Private m_tpProcRetSpecified As Boolean

        ''' <summary>
        ''' nrProcRet is stored verbatim. Its content and length are not validated here.
        ''' </summary>
        Public Property nrProcRet As [String]
            Get
                Return m_nrProcRet
            End Get
            Set(value As String)
                m_nrProcRet = Value
            End Set
        End Property
        Private m_nrProcRet As [String]

        ''' <summary>
        ''' Flag for nrProcRet. It can be True while tpProcRetSpecified is False, because nothing
        ''' here couples them.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetSpecified As Boolean
            Get
                Return m_nrProcRetSpecified
            End Get
            Set(value As Boolean)
                m_nrProcRetSpecified = Value
            End Set
        End Property
        Private m_nrProcRetSpecified As Boolean
        ''' <summary>
        ''' codSusp is text and is not required together with nrProcRet. Any combination of these
        ''' flags can be serialized.
        ''' </summary>
        Public Property codSusp As [String]
            Get
                Return m_codSusp
            End Get
            Set(value As String)
                m_codSusp = Value
            End Set
        End Property
        Private m_codSusp As [String]

        ''' <summary>
        ''' Flag for codSusp, raised by the serializer when the element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified As Boolean
            Get
                Return m_codSuspSpecified
            End Get
            Set(value As Boolean)
                m_codSuspSpecified = Value
            End Set
        End Property
        Private m_codSuspSpecified As Boolean
        ''' <summary>
        ''' First of the IR triple. The three strings of each triple are stored and written
        ''' independently, with no sum or comparison between them.
        ''' </summary>
        Public Property vlrBaseSuspIR As [String]
            Get
                Return m_vlrBaseSuspIR
            End Get
            Set(value As String)
                m_vlrBaseSuspIR = Value
            End Set
        End Property
        Private m_vlrBaseSuspIR As [String]

        ''' <summary>
        ''' Flag for vlrBaseSuspIR.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseSuspIRSpecified As Boolean
            Get
                Return m_vlrBaseSuspIRSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseSuspIRSpecified = Value
            End Set
        End Property
        Private m_vlrBaseSuspIRSpecified As Boolean
        ''' <summary>
        ''' Second of the IR triple, plain text like the others.
        ''' </summary>
        Public Property vlrNIR As [String]
            Get
                Return m_vlrNIR
            End Get
            Set(value As String)
                m_vlrNIR = Value
            End Set
        End Property
        Private m_vlrNIR As [String]

        ''' <summary>
        ''' Flag for vlrNIR. Its attribute shares the property's line but has the same effect as on
        ''' the other flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property vlrNIRSpecified As Boolean
            Get
                Return m_vlrNIRSpecified
            End Get
            Set(value As Boolean)
                m_vlrNIRSpecified = Value
            End Set
        End Property

        Private m_vlrNIRSpecified As Boolean

        ''' <summary>
        ''' Third of the IR triple.
        ''' </summary>
        Public Property vlrDepIR As [String]
            Get
                Return m_vlrDepIR
            End Get
            Set(value As String)
                m_vlrDepIR = Value
            End Set
        End Property
        Private m_vlrDepIR As [String]

        ''' <summary>
        ''' Flag for vlrDepIR. It is independent of the other two IR flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepIRSpecified As Boolean
            Get
                Return m_vlrDepIRSpecified
            End Get
            Set(value As Boolean)
                m_vlrDepIRSpecified = Value
            End Set
        End Property
        Private m_vlrDepIRSpecified As Boolean
        ''' <summary>
        ''' First of the CSLL triple, with the same layout as the IR triple.
        ''' </summary>
        Public Property vlrBaseSuspCSLL As [String]
            Get
                Return m_vlrBaseSuspCSLL
            End Get
            Set(value As String)
                m_vlrBaseSuspCSLL = Value
            End Set
        End Property
        Private m_vlrBaseSuspCSLL As [String]

        ''' <summary>
        ''' Flag for vlrBaseSuspCSLL.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseSuspCSLLSpecified As Boolean
            Get
                Return m_vlrBaseSuspCSLLSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseSuspCSLLSpecified = Value
            End Set
        End Property
        Private m_vlrBaseSuspCSLLSpecified As Boolean
        ''' <summary>
        ''' Second of the CSLL triple.
        ''' </summary>
        Public Property vlrNCSLL As [String]
            Get
                Return m_vlrNCSLL
            End Get
            Set(value As String)
                m_vlrNCSLL = Value
            End Set
        End Property
        Private m_vlrNCSLL As [String]

        ''' <summary>
        ''' Flag for vlrNCSLL.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNCSLLSpecified As Boolean
            Get
                Return m_vlrNCSLLSpecified
            End Get
            Set(value As Boolean)
                m_vlrNCSLLSpecified = Value
            End Set
        End Property
        Private m_vlrNCSLLSpecified As Boolean
        ''' <summary>
        ''' Third of the CSLL triple.
        ''' </summary>
        Public Property vlrDepCSLL As [String]
            Get
                Return m_vlrDepCSLL
            End Get
            Set(value As String)
                m_vlrDepCSLL = Value
            End Set
        End Property
        Private m_vlrDepCSLL As [String]

        ''' <summary>
        ''' Flag for vlrDepCSLL.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepCSLLSpecified As Boolean
            Get
                Return m_vlrDepCSLLSpecified
            End Get
            Set(value As Boolean)
                m_vlrDepCSLLSpecified = Value
            End Set
        End Property
        Private m_vlrDepCSLLSpecified As Boolean
        ''' <summary>
        ''' First of the Cofins triple.
        ''' </summary>
        Public Property vlrBaseSuspCofins As [String]
            Get
                Return m_vlrBaseSuspCofins
            End Get
            Set(value As String)
                m_vlrBaseSuspCofins = Value
            End Set
        End Property
        Private m_vlrBaseSuspCofins As [String]

        ''' <summary>
        ''' Flag for vlrBaseSuspCofins.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseSuspCofinsSpecified As Boolean
            Get
                Return m_vlrBaseSuspCofinsSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseSuspCofinsSpecified = Value
            End Set
        End Property
        Private m_vlrBaseSuspCofinsSpecified As Boolean
        ''' <summary>
        ''' Second of the Cofins triple.
        ''' </summary>
        Public Property vlrNCofins As [String]
            Get
                Return m_vlrNCofins
            End Get
            Set(value As String)
                m_vlrNCofins = Value
            End Set
        End Property
        Private m_vlrNCofins As [String]

        ''' <summary>
        ''' Flag for vlrNCofins.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNCofinsSpecified As Boolean
            Get
                Return m_vlrNCofinsSpecified
            End Get
            Set(value As Boolean)
                m_vlrNCofinsSpecified = Value
            End Set
        End Property
        Private m_vlrNCofinsSpecified As Boolean
        ''' <summary>
        ''' Third of the Cofins triple.
        ''' </summary>
        Public Property vlrDepCofins As [String]
            Get
                Return m_vlrDepCofins
            End Get
            Set(value As String)
                m_vlrDepCofins = Value
            End Set
        End Property
        Private m_vlrDepCofins As [String]

        ''' <summary>
        ''' Flag for vlrDepCofins.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepCofinsSpecified As Boolean
            Get
                Return m_vlrDepCofinsSpecified
            End Get
            Set(value As Boolean)
                m_vlrDepCofinsSpecified = Value
            End Set
        End Property
        Private m_vlrDepCofinsSpecified As Boolean
        ''' <summary>
        ''' First of the PP triple, the last group in this class.
        ''' </summary>
        Public Property vlrBaseSuspPP As [String]
            Get
                Return m_vlrBaseSuspPP
            End Get
            Set(value As String)
                m_vlrBaseSuspPP = Value
            End Set
        End Property
        Private m_vlrBaseSuspPP As [String]

        ''' <summary>
        ''' Flag for vlrBaseSuspPP.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseSuspPPSpecified As Boolean
            Get
                Return m_vlrBaseSuspPPSpecified
            End Get
            Set(value As Boolean)
                m_vlrBaseSuspPPSpecified = Value
            End Set
        End Property
        Private m_vlrBaseSuspPPSpecified As Boolean
        ''' <summary>
        ''' Second of the PP triple.
        ''' </summary>
        Public Property vlrNPP As [String]
            Get
                Return m_vlrNPP
            End Get
            Set(value As String)
                m_vlrNPP = Value
            End Set
        End Property
        Private m_vlrNPP As [String]

        ''' <summary>
        ''' Flag for vlrNPP.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNPPSpecified As Boolean
            Get
                Return m_vlrNPPSpecified
            End Get
            Set(value As Boolean)
                m_vlrNPPSpecified = Value
            End Set
        End Property
        Private m_vlrNPPSpecified As Boolean
        ''' <summary>
        ''' Third of the PP triple.
        ''' </summary>
        Public Property vlrDepPP As [String]
            Get
                Return m_vlrDepPP
            End Get
            Set(value As String)
                m_vlrDepPP = Value
            End Set
        End Property
        Private m_vlrDepPP As [String]

        ''' <summary>
        ''' The last of the fifteen flags in this class. Leaving it False drops vlrDepPP.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepPPSpecified As Boolean
            Get
                Return m_vlrDepPPSpecified
            End Get
            Set(value As Boolean)
                m_vlrDepPPSpecified = Value
            End Set
        End Property
        Private m_vlrDepPPSpecified As Boolean
    End Class

    ''' <summary>
    ''' Event identification with six values: indRetif, tpAmb and procEmi as Byte, and nrRecibo,
    ''' perApur and verProc as strings, each with a flag.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>
    Public Class ReinfEvtRetPJIdeEvento
        ''' <summary>
        ''' Clears all six flags. The three Byte fields keep their default of 0, which is written
        ''' only if the matching flag is raised.
        ''' </summary>
        Public Sub New()
            indRetifSpecified = False
            nrReciboSpecified = False
            perApurSpecified = False
            tpAmbSpecified = False
            procEmiSpecified = False
            verProcSpecified = False
        End Sub

        ''' <summary>
        ''' A Byte, so it is never empty. Its flag alone decides whether the element is written, and
        ''' incoming values outside 0 to 255 fail deserialization.
        ''' </summary>
        Public Property indRetif As Byte
            Get
                Return m_indRetif
            End Get
            Set(value As Byte)
                m_indRetif = Value
            End Set
        End Property
        Private m_indRetif As Byte

        ''' <summary>
        ''' Flag for indRetif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified As Boolean
            Get
                Return m_indRetifSpecified
            End Get
            Set(value As Boolean)
                m_indRetifSpecified = Value
            End Set
        End Property
        Private m_indRetifSpecified As Boolean

        ''' <summary>
        ''' Nothing here links nrRecibo to indRetif. The receipt text is written whenever its flag
        ''' is True, whatever indRetif holds.
        ''' </summary>
        Public Property nrRecibo As [String]
            Get
                Return m_nrRecibo
            End Get
            Set(value As String)
                m_nrRecibo = Value
            End Set
        End Property
        Private m_nrRecibo As [String]

        ''' <summary>
        ''' Flag for nrRecibo.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified As Boolean
            Get
                Return m_nrReciboSpecified
            End Get
            Set(value As Boolean)
                m_nrReciboSpecified = Value
            End Set
        End Property
        Private m_nrReciboSpecified As Boolean

        ''' <summary>
        ''' The period is plain text, written verbatim with no date parsing or range check.
        ''' </summary>
        Public Property perApur As [String]
            Get
                Return m_perApur
            End Get
            Set(value As String)
                m_perApur = Value
            End Set
        End Property
        Private m_perApur As [String]

        ''' <summary>
        ''' Flag for perApur.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified As Boolean
            Get
                Return m_perApurSpecified
            End Get
            Set(value As Boolean)
                m_perApurSpecified = Value
            End Set
        End Property
        Private m_perApurSpecified As Boolean

        ''' <summary>
        ''' Another Byte with the same default-0 behaviour as indRetif.
        ''' </summary>
        Public Property tpAmb As Byte
            Get
                Return m_tpAmb
            End Get
            Set(value As Byte)
                m_tpAmb = Value
            End Set
        End Property
        Private m_tpAmb As Byte

        ''' <summary>
        ''' Flag for tpAmb. Without it, a caller setting tpAmb produces no element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified As Boolean
            Get
                Return m_tpAmbSpecified
            End Get
            Set(value As Boolean)
                m_tpAmbSpecified = Value
            End Set
        End Property
        Private m_tpAmbSpecified As Boolean

        ''' <summary>
        ''' Byte value stored as assigned. Which numbers are accepted is not checked here.
        ''' </summary>
        Public Property procEmi As Byte
            Get
                Return m_procEmi
            End Get
            Set(value As Byte)
                m_procEmi = Value
            End Set
        End Property
        Private m_procEmi As Byte

        ''' <summary>
        ''' Flag for procEmi.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified As Boolean
            Get
                Return m_procEmiSpecified
            End Get
            Set(value As Boolean)
                m_procEmiSpecified = Value
            End Set
        End Property
        Private m_procEmiSpecified As Boolean

        ''' <summary>
        ''' Text stored verbatim, like the other string fields.
        ''' </summary>
        Public Property verProc As [String]
            Get
                Return m_verProc
            End Get
            Set(value As String)
                m_verProc = Value
            End Set
        End Property
        Private m_verProc As [String]

        ''' <summary>
        ''' The last flag in this class. It controls only verProc.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified As Boolean
            Get
                Return m_verProcSpecified
            End Get
            Set(value As Boolean)
                m_verProcSpecified = Value
            End Set
        End Property
        Private m_verProcSpecified As Boolean
    End Class

End Namespace
