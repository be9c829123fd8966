Option Strict Off
Option Explicit On

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=false, ElementName:="distDFeInt")>
Public Class distDFeIntCTe

    Private _tpAmb As TAmbCTe

    Private _cUFAutor As TCodUfIBGECTe

    Private _CpfCnpj As String

    Private _CpfCnpjElementName As ItemChoiceTypeCNPJCPFCTe

    Private _consNSU As distDFeIntConsNSUCTe

    Private _consNSUSpecified As Boolean

    Private _distNSU As distDFeIntDistNSUCTe

    Private _distNSUSpecified As Boolean

    Private _versao As TVerDistDFe

    Public Sub New()
        MyBase.New()
        Me.distNSU = New distDFeIntDistNSUCTe()
        Me.consNSU = New distDFeIntConsNSUCTe()
        Me.consNSUSpecified = false
        Me.distNSUSpecified = false
    End Sub

    '''<remarks/>
    Public Property tpAmb() As TAmbCTe
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property

    '''<remarks/>
    Public Property cUFAutor() As TCodUfIBGECTe
        Get
            Return Me._cUFAutor
        End Get
        Set
            Me._cUFAutor = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CNPJ"),
     System.Xml.Serialization.XmlElementAttribute("CPF"),
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")>
    Public Property CpfCnpj() As String
        Get
            Return Me._CpfCnpj
        End Get
        Set
            Me._CpfCnpj = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CpfCnpjElementName() As ItemChoiceTypeCNPJCPFCTe
        Get
            Return Me._CpfCnpjElementName
        End Get
        Set
            Me._CpfCnpjElementName = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("consNSU", GetType(distDFeIntConsNSUCTe))>
    Public Property consNSU() As distDFeIntConsNSUCTe
        Get
            Return Me._consNSU
        End Get
        Set
            Me._consNSU = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property consNSUSpecified() As Boolean
        Get
            Return Me._consNSUSpecified
        End Get
        Set
            Me._consNSUSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("distNSU", GetType(distDFeIntDistNSUCTe))>
    Public Property distNSU() As distDFeIntDistNSUCTe
        Get
            Return Me._distNSU
        End Get
        Set
            Me._distNSU = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property distNSUSpecified() As Boolean
        Get
            Return Me._distNSUSpecified
        End Get
        Set
            Me._distNSUSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property versao() As TVerDistDFe
        Get
            Return Me._versao
        End Get
        Set
            Me._versao = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=false, ElementName:="retDistDFeInt")>
Public Class retDistDFeIntCTe

    Private tpAmbField As TAmbCTe

    Private verAplicField As String

    Private cStatField As String

    Private xMotivoField As String

    Private dhRespField As String

    Private ultNSUField As String

    Private maxNSUField As String

    Private loteDistDFeIntField As retDistDFeIntLoteDistDFeIntCTe

    Private versaoField As TVerDistDFeCTe

    Private _tpAmb As TAmbCTe

    Private _verAplic As String

    Private _cStat As String

    Private _xMotivo As String

    Private _dhResp As String

    Private _ultNSU As String

    Private _maxNSU As String

    Private _loteDistDFeInt As retDistDFeIntLoteDistDFeIntCTe

    Private _loteDistDFeIntSpecified As Boolean

    Private _versao As TVerDistDFeCTe

    Public Sub New()
        MyBase.New()
        Me._loteDistDFeInt = New retDistDFeIntLoteDistDFeIntCTe()
    End Sub

    '''<remarks/>
    Public Property tpAmb() As TAmbCTe
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property

    '''<remarks/>
    Public Property verAplic() As String
        Get
            Return Me._verAplic
        End Get
        Set
            Me._verAplic = value
        End Set
    End Property

    '''<remarks/>
    Public Property cStat() As String
        Get
            Return Me._cStat
        End Get
        Set
            Me._cStat = value
        End Set
    End Property

    '''<remarks/>
    Public Property xMotivo() As String
        Get
            Return Me._xMotivo
        End Get
        Set
            Me._xMotivo = value
        End Set
    End Property

    '''<remarks/>
    Public Property dhResp() As String
        Get
            Return Me._dhResp
        End Get
        Set
            Me._dhResp = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>
    Public Property ultNSU() As String
        Get
            Return Me._ultNSU
        End Get
        Set
            Me._ultNSU = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>
    Public Property maxNSU() As String
        Get
            Return Me._maxNSU
        End Get
        Set
            Me._maxNSU = value
        End Set
    End Property

    '''<remarks/>
    Public Property loteDistDFeInt() As retDistDFeIntLoteDistDFeIntCTe
        Get
            Return Me._loteDistDFeInt
        End Get
        Set
            Me._loteDistDFeInt = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property loteDistDFeIntSpecified() As Boolean
        Get
            Return Me._loteDistDFeIntSpecified
        End Get
        Set
            Me._loteDistDFeIntSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property versao() As TVerDistDFeCTe
        Get
            Return Me._versao
        End Get
        Set
            Me._versao = value
        End Set
    End Property
End Class

End Namespace
