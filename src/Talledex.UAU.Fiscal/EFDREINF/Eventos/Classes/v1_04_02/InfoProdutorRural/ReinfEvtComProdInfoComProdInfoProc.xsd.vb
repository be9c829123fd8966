' Defines an XML-serializable data holder for one suspension-process record, with a Byte, a ULong
' and four String values. Each value has a Boolean companion that is hidden from XML.
' XmlSerializer writes a value's element only when its companion is True. A caller therefore has
' to set the value and its flag together, or the element is left out of the output.
Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtComProdInfoComProdInfoProc

        ''' <summary>
        ''' Clears every companion flag, so a new instance serializes to an empty element until
        ''' flags are turned on. For example, setting tpProc = 1 while leaving tpProcSpecified False
        ''' produces no tpProc element. When XmlSerializer reads XML, it sets a flag to True for
        ''' each element it finds.
        ''' </summary>
        Public Sub New()
            tpProcSpecified = False
            nrProcSpecified = False
            codSuspSpecified = False
            vlrCPSuspSpecified = False
            vlrRatSuspSpecified = False
            vlrSenarSuspSpecified = False
        End Sub

        Public Property tpProc() As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcSpecified() As Boolean

        Public Property nrProc() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcSpecified() As Boolean

        Public Property codSusp() As ULong

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean

        Public Property vlrCPSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrCPSuspSpecified() As Boolean

        Public Property vlrRatSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRatSuspSpecified() As Boolean

        Public Property vlrSenarSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrSenarSuspSpecified() As Boolean

    End Class

End Namespace
