' Holds eight optional text values that XmlSerializer writes as child elements of an anonymous
' schema type in the evt4010PagtoBeneficiarioPF namespace. Each value is paired with a Boolean
' Specified flag marked XmlIgnore. The serializer reads the flag to decide whether the element is
' emitted, and sets it when reading a document that contains the element. The constructor clears
' every flag, so a caller must set both the value and its flag before serializing.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt
        ''' <summary>
        ''' Clearing all eight flags makes a new instance serialize as an empty element until flags
        ''' are turned on. For example, assigning cidade without setting cidadeSpecified to True
        ''' still writes no cidade element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dscLogradSpecified = False
            Me.nrLogradSpecified = False
            Me.complemSpecified = False
            Me.bairroSpecified = False
            Me.cidadeSpecified = False
            Me.estadoSpecified = False
            Me.codPostalSpecified = False
            Me.telefSpecified = False
        End Sub

        Public Property dscLograd() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dscLogradSpecified() As Boolean

        Public Property nrLograd() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrLogradSpecified() As Boolean

        Public Property complem() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property complemSpecified() As Boolean

        Public Property bairro() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property bairroSpecified() As Boolean

        Public Property cidade() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cidadeSpecified() As Boolean

        Public Property estado() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property estadoSpecified() As Boolean

        Public Property codPostal() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codPostalSpecified() As Boolean

        Public Property telef() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property telefSpecified() As Boolean
    End Class
End Namespace
