' Groups one ideEstab child object and a list of infoProc children for XmlSerializer, each gated
' by its own Specified flag. It sits above the establishment data in
' ReinfEvtComProdInfoComProdIdeEstab and the process entries in
' ReinfEvtComProdInfoComProdInfoProc. Serializing it therefore walks down into both.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdInfoComProd
    
    Private ideEstabField As ReinfEvtComProdInfoComProdIdeEstab
    
    Private ideEstabFieldSpecified As Boolean
    
    Private infoProcField As List(Of ReinfEvtComProdInfoComProdInfoProc)
    
    Private infoProcFieldSpecified As Boolean
    
    Public Sub New()
        Me.ideEstabSpecified = False
        Me.infoProcSpecified = False
    End Sub
    
    Public Property ideEstab() As ReinfEvtComProdInfoComProdIdeEstab
        Get
            Return Me.ideEstabField
        End Get
        Set
            Me.ideEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me.ideEstabFieldSpecified
        End Get
        Set
            Me.ideEstabFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The list is written as repeated sibling infoProc elements with no wrapping element. A list
    ''' of three entries yields three infoProc elements, and the whole run is left out while
    ''' infoProcSpecified is False.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProc")> _
    Public Property infoProc() As List(Of ReinfEvtComProdInfoComProdInfoProc)
        Get
            Return Me.infoProcField
        End Get
        Set
            Me.infoProcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoProcSpecified() As Boolean
        Get
            Return Me.infoProcFieldSpecified
        End Get
        Set
            Me.infoProcFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
