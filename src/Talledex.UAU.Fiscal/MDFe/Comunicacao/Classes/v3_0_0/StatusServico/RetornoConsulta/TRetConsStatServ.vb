' Defines TRetConsStatServ, the XmlSerializer binding for the retConsStatServMDFe reply to a
' status query. The reply reports environment, application version, status code and reason, state
' code, receipt and return times, average time and an observation, plus a versao attribute. Each
' member has an XmlIgnore Specified flag that the serializer sets True for each element it reads
' and checks before writing, so callers test the flag to tell a missing element from a default
' value. Every value except the two enums is kept as a string, so no date or number parsing
' happens here.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.StatusServico.RetornoConsulta
    
    ''' <summary>
    ''' Root type for retConsStatServMDFe. Its property order, with cUF after xMotivo, differs from
    ''' TRetMDFe, and reordering these properties can change the element order the serializer
    ''' writes.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retConsStatServMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class TRetConsStatServ
        
        Private _tpAmb As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb
        
        Private _tpAmbSpecified As Boolean
        
        Private _verAplic As String
        
        Private _verAplicSpecified As Boolean
        
        Private _cStat As String
        
        Private _cStatSpecified As Boolean
        
        Private _xMotivo As String
        
        Private _xMotivoSpecified As Boolean
        
        Private _cUF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE
        
        Private _cUFSpecified As Boolean
        
        Private _dhRecbto As String
        
        Private _dhRecbtoSpecified As Boolean
        
        Private _tMed As String
        
        Private _tMedSpecified As Boolean
        
        Private _dhRetorno As String
        
        Private _dhRetornoSpecified As Boolean
        
        Private _xObs As String
        
        Private _xObsSpecified As Boolean
        
        Private _versao As String
        
        Private _versaoSpecified As Boolean
        
        ''' <summary>
        ''' Clears all ten flags; the serializer starts a reply object in this state and then sets
        ''' the flags for the elements it finds.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpAmbSpecified = false
            Me.verAplicSpecified = false
            Me.cStatSpecified = false
            Me.xMotivoSpecified = false
            Me.cUFSpecified = false
            Me.dhRecbtoSpecified = false
            Me.tMedSpecified = false
            Me.dhRetornoSpecified = false
            Me.xObsSpecified = false
            Me.versaoSpecified = false
        End Sub
        
        ''' <summary>
        ''' Sets all ten flags to the same value. With True, the enum members are written even if
        ''' unassigned, while the string members still need a non-Nothing value to appear.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.tpAmbSpecified = specified
            Me.verAplicSpecified = specified
            Me.cStatSpecified = specified
            Me.xMotivoSpecified = specified
            Me.cUFSpecified = specified
            Me.dhRecbtoSpecified = specified
            Me.tMedSpecified = specified
            Me.dhRetornoSpecified = specified
            Me.xObsSpecified = specified
            Me.versaoSpecified = specified
        End Sub
        
        ''' <summary>
        ''' An absent tpAmb element leaves the enum at its zero value with tpAmbSpecified False, so
        ''' check the flag before trusting the value.
        ''' </summary>
        Public Property tpAmb() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb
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
        
        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set
                Me._verAplic = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as text, so the status code keeps the exact characters received and is compared
        ''' as a string.
        ''' </summary>
        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set
                Me._cStat = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = value
            End Set
        End Property
        
        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set
                Me._xMotivo = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Enum-typed like tpAmb, so a state code in the reply that matches no enum value fails
        ''' deserialization instead of landing here.
        ''' </summary>
        Public Property cUF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set
                Me._cUF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set
                Me._cUFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String, unlike the Date dhRecbto of TRetEnviMDFeInfRec, so the timestamp text,
        ''' including any offset, comes back unchanged and any parsing is left to the caller.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me._dhRecbto
            End Get
            Set
                Me._dhRecbto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dhRecbtoSpecified() As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set
                Me._dhRecbtoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String mapped to xs:integer, so the reported average time stays as its digits and is
        ''' not converted to a numeric type here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property tMed() As String
            Get
                Return Me._tMed
            End Get
            Set
                Me._tMed = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tMedSpecified() As Boolean
            Get
                Return Me._tMedSpecified
            End Get
            Set
                Me._tMedSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also plain text; together with dhRecbto it gives two separate timestamps that this class
        ''' never compares or converts.
        ''' </summary>
        Public Property dhRetorno() As String
            Get
                Return Me._dhRetorno
            End Get
            Set
                Me._dhRetorno = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dhRetornoSpecified() As Boolean
            Get
                Return Me._dhRetornoSpecified
            End Get
            Set
                Me._dhRetornoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Optional free text; when the reply lacks it, xObs stays Nothing and xObsSpecified stays
        ''' False.
        ''' </summary>
        Public Property xObs() As String
            Get
                Return Me._xObs
            End Get
            Set
                Me._xObs = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xObsSpecified() As Boolean
            Get
                Return Me._xObsSpecified
            End Get
            Set
                Me._xObsSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as the versao attribute on the root element rather than as a child, and
        ''' governed by versaoSpecified like the elements.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = value
            End Set
        End Property
        
    End Class
    
End Namespace
