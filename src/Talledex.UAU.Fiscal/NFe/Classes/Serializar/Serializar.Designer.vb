Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
 System.Xml.Serialization.XmlRootAttribute("retEvento", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
Public Class TRetEvento
    
    Private _infEvento As TretEventoInfEvento
    
    Private _infEventoSpecified As Boolean
    
    Private _versao As TVerNFe
    
    Private _versaoSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me._infEvento = New TretEventoInfEvento()
        Me._infEventoSpecified = false
        Me._versaoSpecified = false
    End Sub
    
    Public Property infEvento() As TretEventoInfEvento
        Get
            Return Me._infEvento
        End Get
        Set
            Me._infEvento = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property infEventoSpecified() As Boolean
        Get
            Return Me._infEventoSpecified
        End Get
        Set
            Me._infEventoSpecified = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property versao() As TVerNFe
        Get
            Return Me._versao
        End Get
        Set
            Me._versao = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property versaoSpecified() As Boolean
        Get
            Return Me._versaoSpecified
        End Get
        Set
            Me._versaoSpecified = Value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
Public Class TretEventoInfEvento
    
    Private _tpAmb As TAmb
    
    Private _tpAmbSpecified As Boolean
    
    Private _verAplic As String
    
    Private _verAplicSpecified As Boolean
    
    Private _cOrgao As TCOrgaoIBGE
    
    Private _cOrgaoSpecified As Boolean
    
    Private _cStat As String
    
    Private _cStatSpecified As Boolean
    
    Private _xMotivo As String
    
    Private _xMotivoSpecified As Boolean
    
    Private _chNFe As String
    
    Private _chNFeSpecified As Boolean
    
    Private _tpEvento As String
    
    Private _tpEventoSpecified As Boolean
    
    Private _xEvento As String
    
    Private _xEventoSpecified As Boolean
    
    Private _nSeqEvento As String
    
    Private _nSeqEventoSpecified As Boolean
    
    Private _CNPJDest As String
    
    Private _CNPJDestSpecified As Boolean
    
    Private _CPFDest As String
    
    Private _CPFDestSpecified As Boolean
    
    Private _emailDest As String
    
    Private _emailDestSpecified As Boolean
    
    Private _dhRegEvento As String
    
    Private _dhRegEventoSpecified As Boolean
    
    Private _nProt As String
    
    Private _nProtSpecified As Boolean
    
    Private _Id As String
    
    Private _IdSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me._tpAmbSpecified = false
        Me._verAplicSpecified = false
        Me._cOrgaoSpecified = false
        Me._cStatSpecified = false
        Me._xMotivoSpecified = false
        Me._chNFeSpecified = false
        Me._tpEventoSpecified = false
        Me._xEventoSpecified = false
        Me._nSeqEventoSpecified = false
        Me._CNPJDestSpecified = false
        Me._CPFDestSpecified = false
        Me._emailDestSpecified = false
        Me._dhRegEventoSpecified = false
        Me._nProtSpecified = false
        Me._IdSpecified = false
    End Sub
    
    Public Property tpAmb() As TAmb
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = Value
        End Set
    End Property
    
    Public Property verAplic() As String
        Get
            Return Me._verAplic
        End Get
        Set
            Me._verAplic = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property verAplicSpecified() As Boolean
        Get
            Return Me._verAplicSpecified
        End Get
        Set
            Me._verAplicSpecified = Value
        End Set
    End Property
    
    Public Property cOrgao() As TCOrgaoIBGE
        Get
            Return Me._cOrgao
        End Get
        Set
            Me._cOrgao = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property cOrgaoSpecified() As Boolean
        Get
            Return Me._cOrgaoSpecified
        End Get
        Set
            Me._cOrgaoSpecified = Value
        End Set
    End Property
    
    Public Property cStat() As String
        Get
            Return Me._cStat
        End Get
        Set
            Me._cStat = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property cStatSpecified() As Boolean
        Get
            Return Me._cStatSpecified
        End Get
        Set
            Me._cStatSpecified = Value
        End Set
    End Property
    
    Public Property xMotivo() As String
        Get
            Return Me._xMotivo
        End Get
        Set
            Me._xMotivo = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xMotivoSpecified() As Boolean
        Get
            Return Me._xMotivoSpecified
        End Get
        Set
            Me._xMotivoSpecified = Value
        End Set
    End Property
    
    Public Property chNFe() As String
        Get
            Return Me._chNFe
        End Get
        Set
            Me._chNFe = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property chNFeSpecified() As Boolean
        Get
            Return Me._chNFeSpecified
        End Get
        Set
            Me._chNFeSpecified = Value
        End Set
    End Property
    
    Public Property tpEvento() As String
        Get
            Return Me._tpEvento
        End Get
        Set
            Me._tpEvento = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property tpEventoSpecified() As Boolean
        Get
            Return Me._tpEventoSpecified
        End Get
        Set
            Me._tpEventoSpecified = Value
        End Set
    End Property
    
    Public Property xEvento() As String
        Get
            Return Me._xEvento
        End Get
        Set
            Me._xEvento = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property xEventoSpecified() As Boolean
        Get
            Return Me._xEventoSpecified
        End Get
        Set
            Me._xEventoSpecified = Value
        End Set
    End Property
    
    Public Property nSeqEvento() As String
        Get
            Return Me._nSeqEvento
        End Get
        Set
            Me._nSeqEvento = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property nSeqEventoSpecified() As Boolean
        Get
            Return Me._nSeqEventoSpecified
        End Get
        Set
            Me._nSeqEventoSpecified = Value
        End Set
    End Property
    
    <XmlElementAttribute("CNPJDest", GetType(String))>  _
    Public Property CNPJDest() As String
        Get
            Return Me._CNPJDest
        End Get
        Set
            Me._CNPJDest = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property CNPJDestSpecified() As Boolean
        Get
            Return Me._CNPJDestSpecified
        End Get
        Set
            Me._CNPJDestSpecified = Value
        End Set
    End Property
    
    <XmlElementAttribute("CPFDest", GetType(String))>  _
    Public Property CPFDest() As String
        Get
            Return Me._CPFDest
        End Get
        Set
            Me._CPFDest = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property CPFDestSpecified() As Boolean
        Get
            Return Me._CPFDestSpecified
        End Get
        Set
            Me._CPFDestSpecified = Value
        End Set
    End Property
    
    Public Property emailDest() As String
        Get
            Return Me._emailDest
        End Get
        Set
            Me._emailDest = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property emailDestSpecified() As Boolean
        Get
            Return Me._emailDestSpecified
        End Get
        Set
            Me._emailDestSpecified = Value
        End Set
    End Property
    
    Public Property dhRegEvento() As String
        Get
            Return Me._dhRegEvento
        End Get
        Set
            Me._dhRegEvento = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property dhRegEventoSpecified() As Boolean
        Get
            Return Me._dhRegEventoSpecified
        End Get
        Set
            Me._dhRegEventoSpecified = Value
        End Set
    End Property
    
    Public Property nProt() As String
        Get
            Return Me._nProt
        End Get
        Set
            Me._nProt = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property nProtSpecified() As Boolean
        Get
            Return Me._nProtSpecified
        End Get
        Set
            Me._nProtSpecified = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property Id() As String
        Get
            Return Me._Id
        End Get
        Set
            Me._Id = Value
        End Set
    End Property
    
    <XmlIgnoreAttribute()>  _
    Public Property IdSpecified() As Boolean
        Get
            Return Me._IdSpecified
        End Get
        Set
            Me._IdSpecified = Value
        End Set
    End Property
End Class
End Namespace
