' Declares, with auto-implemented properties, the XML shape XmlSerializer uses for a Reinf root
' that holds an evtAssocDespRec event and a signature. Below the event come its identification
' data and a taxpayer block whose establishment carries a list of recursosRec entries. Each
' optional member has a Specified flag that the constructors clear. As a result, nothing below the
' root is written until the caller sets both the value and its flag.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.RecursoRecebidoAssociacao
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class Reinf

        Public Sub New()
        End Sub

        Public Property evtAssocDespRec As ReinfEvtAssocDespRec

        <XmlElement(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

    End Class

    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRec

        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento As ReinfEvtAssocDespRecIdeEvento

        <XmlIgnore()>
        Public Property ideEventoSpecified As Boolean

        Public Property ideContri As ReinfEvtAssocDespRecIdeContri

        <XmlIgnore()>
        Public Property ideContriSpecified As Boolean

        ''' <summary>
        ''' No DataType is given, so id is written as a plain string attribute.
        ''' </summary>
        <XmlAttribute()>
        Public Property id As String

        <XmlIgnore()>
        Public Property idSpecified As Boolean

    End Class

    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRecIdeContri

        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
            Me.ideEstabSpecified = False
        End Sub

        Public Property tpInsc As Byte

        <XmlIgnore()>
        Public Property tpInscSpecified As Boolean

        Public Property nrInsc As String

        <XmlIgnore()>
        Public Property nrInscSpecified As Boolean

        Public Property ideEstab As ReinfEvtAssocDespRecIdeContriIdeEstab

        <XmlIgnore()>
        Public Property ideEstabSpecified As Boolean

    End Class

    <Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
     DesignerCategory("code")>
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstab

        Public Sub New()
            Me.tpInscEstabSpecified = False
            Me.nrInscEstabSpecified = False
            Me.recursosRecSpecified = False
        End Sub

        Public Property tpInscEstab As Byte

        <XmlIgnore()>
        Public Property tpInscEstabSpecified As Boolean

        Public Property nrInscEstab As String

        <XmlIgnore()>
        Public Property nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' XmlElement on a List writes each item as its own recursosRec element directly inside the
        ''' establishment, with no wrapping element; the list is Nothing until one is created.
        ''' </summary>
        <XmlElement("recursosRec")>
        Public Property recursosRec As List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)

        <XmlIgnore()>
        Public Property recursosRecSpecified As Boolean

    End Class

End Namespace
