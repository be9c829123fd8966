' Holds the data for closing a reporting period's events as plain properties for XmlSerializer.
' ReinfEvtFechaEvPerIdeRespInf carries the responsible person's name, CPF, phone and email.
' ReinfEvtFechaEvPerInfoFech holds one optional child object per event group, plus a compSemMovto
' string. Each value is paired with an XmlIgnore'd ...Specified flag, which XmlSerializer reads by
' naming convention to decide whether to write that element. Both constructors clear every flag,
' so a new instance writes none of these elements, and callers must set a value and its flag to
' True together.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Namespace EFDREINF.Eventos.Classes.v1_05_01.Fechamento

    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtFechaEvPerIdeRespInf

        ''' <summary>
        ''' Every flag starts False, so a string that has been assigned is still left out of the XML
        ''' until its matching flag is set.
        ''' </summary>
        Public Sub New()
            nmRespSpecified = False
            cpfRespSpecified = False
            telefoneSpecified = False
            emailSpecified = False
        End Sub

#Region "Propriedades"
        Public Property nmResp() As String
        <XmlIgnore>
        Public Property nmRespSpecified() As Boolean

        Public Property cpfResp() As String
        <XmlIgnore>
        Public Property cpfRespSpecified() As Boolean

        Public Property telefone() As String
        <XmlIgnore>
        Public Property telefoneSpecified() As Boolean

        Public Property email() As String
        <XmlIgnore>
        Public Property emailSpecified() As Boolean

#End Region

    End Class

    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtFechaEvPerInfoFech

        ''' <summary>
        ''' Clearing all nine flags means a new instance writes no child elements. A closing that
        ''' reports events must turn on the flag of each group it fills, and compSemMovto is
        ''' likewise dropped unless compSemMovtoSpecified is True.
        ''' </summary>
        Public Sub New()
            evtServTmSpecified = False
            evtServPrSpecified = False
            evtAssDespRecSpecified = False
            evtAssDespRepSpecified = False
            evtComProdSpecified = False
            evtCPRBSpecified = False
            evtAquisSpecified = False
            evtPgtosSpecified = False
            compSemMovtoSpecified = False
        End Sub

#Region "Propriedades"
        Public Property evtServTm As ReinfEvtFechaEvPerInfoFechEvtServTm
        <XmlIgnore>
        Public Property evtServTmSpecified() As Boolean
        Public Property evtServPr As ReinfEvtFechaEvPerInfoFechEvtServPr
        <XmlIgnore>
        Public Property evtServPrSpecified() As Boolean
        Public Property evtAssDespRec As ReinfEvtFechaEvPerInfoFechEvtAssDespRec
        <XmlIgnore>
        Public Property evtAssDespRecSpecified() As Boolean
        Public Property evtAssDespRep As ReinfEvtFechaEvPerInfoFechEvtAssDespRep
        <XmlIgnore>
        Public Property evtAssDespRepSpecified() As Boolean
        Public Property evtComProd As ReinfEvtFechaEvPerInfoFechEvtComProd
        <XmlIgnore>
        Public Property evtComProdSpecified() As Boolean
        Public Property evtCPRB As ReinfEvtFechaEvPerInfoFechEvtCPRB
        <XmlIgnore>
        Public Property evtCPRBSpecified() As Boolean
        Public Property evtAquis As ReinfEvtFechaEvPerInfoFechEvtAquis
        <XmlIgnore>
        Public Property evtAquisSpecified() As Boolean
        Public Property evtPgtos As ReinfEvtFechaEvPerInfoFechEvtPgtos
        <XmlIgnore>
        Public Property evtPgtosSpecified() As Boolean
        Public Property compSemMovto() As String
        <XmlIgnore>
        Public Property compSemMovtoSpecified() As Boolean

#End Region

    End Class

End Namespace
