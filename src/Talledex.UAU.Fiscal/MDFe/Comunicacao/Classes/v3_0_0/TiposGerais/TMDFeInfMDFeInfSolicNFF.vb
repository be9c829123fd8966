' Models the infSolicNFF element, whose single text child xSolic is written only while
' xSolicSpecified is True. New(True) sets that flag in one step, while New() leaves it False as
' XmlSerializer expects on read.
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
<System.Serializable(),  _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
System.Diagnostics.DebuggerStepThroughAttribute(),  _
System.ComponentModel.DesignerCategoryAttribute("code"),  _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class TMDFeInfMDFeInfSolicNFF
    
    Private _xSolic As String
    
    Private _xSolicSpecified As Boolean
    
    Public Sub New()
        Me.xSolicSpecified = False
    End Sub
    
    Public Sub New(ByVal specified As Boolean)
        Me.xSolicSpecified = specified
    End Sub
    
    '''<remarks/>
    Public Property xSolic() As String
        Get
            Return Me._xSolic
        End Get
        Set
            Me._xSolic = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xSolicSpecified() As Boolean
        Get
            Return Me._xSolicSpecified
        End Get
        Set
            Me._xSolicSpecified = value
        End Set
    End Property
End Class
End Namespace
