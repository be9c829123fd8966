' Two parts of an event reply in the evtRet v2_01_02 namespace. The identification block holds the
' period of assessment as text. The totals block holds the receipt number of the base file,
' followed by the establishment data. The totals block pre-creates its establishment part, so a
' new instance is ready to fill and a reply without that element still yields an object.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEvento

    '''<remarks/>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>
    Public Class ReinfEvtRetIdeEvento

        Private perApurField As String

        ''' <summary>
        ''' Typed as String, so the year-month text (pattern YYYY-MM) is kept exactly as read, with
        ''' no conversion to a date type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="gYearMonth", Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(ByVal value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRet/v2_01_02")>
    Public Class ReinfEvtRetInfoTotal

        Private nrRecArqBaseField As String

        Private ideEstabField As ReinfEvtRetInfoTotalIdeEstab

        Public Sub New()
            MyBase.New()
            ' If the reply has no ideEstab element, ideEstab stays as this empty instance rather
            ' than Nothing.
            Me.ideEstabField = New ReinfEvtRetInfoTotalIdeEstab()
        End Sub

        ''' <summary>
        ''' Orders 0 and 1 fix nrRecArqBase before ideEstab, both when writing and when matching
        ''' elements on read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(ByVal value As String)
                Me.nrRecArqBaseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideEstab() As ReinfEvtRetInfoTotalIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set(ByVal value As ReinfEvtRetInfoTotalIdeEstab)
                Me.ideEstabField = value
            End Set
        End Property
    End Class
End Namespace
