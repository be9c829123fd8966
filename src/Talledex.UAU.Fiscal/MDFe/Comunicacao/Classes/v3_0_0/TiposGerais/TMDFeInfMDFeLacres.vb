' Wraps one nLacre text value for XML serialization, and the value is written only while
' nLacreSpecified is True. A new instance leaves it off, and New(True) switches it on.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
'''Informações dos lacres
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=true)> _
Public Class TMDFeInfMDFeLacres

    ''' <summary>
    ''' The text is kept verbatim, and setting it doesn't raise the flag.
    ''' </summary>
    Private _nLacre As String

    Private _nLacreSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me._nLacreSpecified = false
    End Sub

    Public Sub New(ByVal specified As Boolean)
        MyBase.New()
        Me._nLacreSpecified = specified
    End Sub

    Public Property nLacre() As String
        Get
            Return Me._nLacre
        End Get
        Set
            Me._nLacre = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore hides the flag from the output, while the serializer still uses it to decide
    ''' whether to write nLacre.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nLacreSpecified() As Boolean
        Get
            Return Me._nLacreSpecified
        End Get
        Set
            Me._nLacreSpecified = value
        End Set
    End Property
End Class
End Namespace
