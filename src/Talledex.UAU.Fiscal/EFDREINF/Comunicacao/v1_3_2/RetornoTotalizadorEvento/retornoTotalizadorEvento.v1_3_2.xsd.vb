' Holds two groups of totals that XmlSerializer reads from and writes to XML in the evtTotal
' v1_03_02 namespace. ReinfEvtTotalInfoTotalRRecRepAD is a flat record of five text values.
' ReinfEvtTotalInfoTotalRTom holds two text values plus a repeated list of
' ReinfEvtTotalInfoTotalRTomInfoCRTom entries. On reading, the serializer calls each parameterless
' constructor and then fills the properties, and on writing it emits the elements in the sequence
' fixed by the Order values. The classes are anonymous types, so they only appear as members of an
' enclosing element, and no getter or setter checks or converts its value.
Namespace EFDREINF.Comunicacao.v1_3_2.RetornoTotalizadorEvento

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRRecRepAD

        ''' <summary>
        ''' A string field left Nothing is omitted from the written XML, because XmlSerializer skips
        ''' null strings for non-nullable elements, and an element absent on reading leaves the
        ''' field Nothing.
        ''' </summary>
        Private cnpjAssocDespField As String

        ''' <summary>
        ''' vlrTotalRep and the other amounts in these classes are String, so element text passes
        ''' through unchanged with no culture-dependent decimal parsing, and a malformed amount is
        ''' only caught by whoever converts it.
        ''' </summary>
        Private vlrTotalRepField As String

        Private cRRecRepADField As String

        Private vlrCRRecRepADField As String

        Private vlrCRRecRepADSuspField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set(ByVal value As String)
                Me.cnpjAssocDespField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalRepField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property CRRecRepAD() As String
            Get
                ' The element name comes from the property name CRRecRepAD, not from the lowercase
                ' field, so renaming the property changes the element that is read and written.
                Return Me.cRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.cRRecRepADField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRTom

        Private cnpjPrestadorField As String

        Private vlrTotalBaseRetField As String

        ''' <summary>
        ''' A named XmlElementAttribute on a List flattens it: each item is written as its own
        ''' infoCRTom element directly under this element with no wrapper, and an empty list writes
        ''' nothing.
        ''' </summary>
        Private infoCRTomField As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalRTomInfoCRTom)

        Public Sub New()
            MyBase.New()
            ' The list is created up front so callers can Add without a null check and the
            ' serializer appends the items it reads to it, while assigning Nothing through the
            ' setter writes no infoCRTom elements.
            Me.infoCRTomField = New System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalRTomInfoCRTom)()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set(ByVal value As String)
                Me.cnpjPrestadorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(ByVal value As String)
                Me.vlrTotalBaseRetField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=2)> _
        Public Property infoCRTom() As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtTotalInfoTotalRTomInfoCRTom))
                Me.infoCRTomField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRTomInfoCRTom

        ''' <summary>
        ''' The element names CRTom, VlrCRTom and VlrCRTomSusp come from the property names with
        ''' their upper-case first letter, and XML names are case-sensitive, so incoming elements
        ''' must match that casing exactly.
        ''' </summary>
        Private cRTomField As String

        Private vlrCRTomField As String

        Private vlrCRTomSuspField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set(ByVal value As String)
                Me.cRTomField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(ByVal value As String)
                Me.vlrCRTomField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set(ByVal value As String)
                Me.vlrCRTomSuspField = value
            End Set
        End Property
    End Class

End Namespace
