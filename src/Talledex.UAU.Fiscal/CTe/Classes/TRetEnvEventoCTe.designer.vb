Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retEnvEventoCTe", [Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
     System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
    Public Class TRetEnvEventoCTe

        Private DocumentoXMLRetornoField As List(Of System.Xml.XmlNode) = New List(Of System.Xml.XmlNode)

        Private _idLote As String

        Private _idLoteSpecified As Boolean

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

        Private _retEvento() As Serializar.TRetEventoCTe

        Private _retEventoSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        Public Sub New()
            Me.retEventoSpecified = False
        End Sub

        '''<remarks/>
        Public Property idLote() As String
            Get
                Return Me._idLote
            End Get
            Set
                Me._idLote = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idLoteSpecified() As Boolean
            Get
                Return Me._idLoteSpecified
            End Get
            Set
                Me._idLoteSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property cOrgao() As TCOrgaoIBGE
            Get
                Return Me._cOrgao
            End Get
            Set
                Me._cOrgao = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cOrgaoSpecified() As Boolean
            Get
                Return Me._cOrgaoSpecified
            End Get
            Set
                Me._cOrgaoSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAnyElementAttribute("retEvento")>
        Public Property DocumentoXMLRetorno As List(Of System.Xml.XmlNode)
            Get
                Return Me.DocumentoXMLRetornoField
            End Get
            Set
                Me.DocumentoXMLRetornoField = value
            End Set
        End Property

        Public Sub DeserializarRetEvento()
            Try
                Dim Serializador As New UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                Serializador.NameSpaceSerializarAdd(NameSpaceCTe, "")
                Dim ex As Exception = Nothing
                ReDim Preserve Me.retEvento(Me.DocumentoXMLRetorno.Count - 1)
                Dim retEvento As Serializar.TRetEventoCTe
                For inx As Integer = 0 To Me.DocumentoXMLRetorno.Count - 1
                    retEvento = New Serializar.TRetEventoCTe
                    If Serializador.Deserializar(Me.DocumentoXMLRetorno(inx).OuterXml, retEvento, ex) Then
                        Me.retEvento(inx) = retEvento
                        Me.retEventoSpecified = True
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property retEvento() As Serializar.TRetEventoCTe()
            Get
                Return Me._retEvento
            End Get
            Set
                Me._retEvento = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property retEventoSpecified() As Boolean
            Get
                Return Me._retEventoSpecified
            End Get
            Set
                Me._retEventoSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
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
