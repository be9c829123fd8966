' Holds one entry of the infoProcRetAd list: tpProcRetAdic, nrProcRetAdic, codSuspAdic and
' valorAdic, each with a Specified flag that XmlSerializer consults before writing the element.
' All four flags start False. An entry added to the list without setting them therefore serializes
' as an empty infoProcRetAd element, not as a missing one.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd
        ''' <summary>
        ''' As a UInteger, tpProcRetAdic reads as 0 before assignment; that 0 is emitted only if
        ''' tpProcRetAdicSpecified is True.
        ''' </summary>
        Private _tpProcRetAdic As UInteger

        Private _tpProcRetAdicSpecified As Boolean

        Private _nrProcRetAdic As String

        Private _nrProcRetAdicSpecified As Boolean

        ''' <summary>
        ''' codSuspAdic is a ULong, so it holds only whole non-negative numbers and leading zeros
        ''' are not kept: a code read as 0042 is written back as 42.
        ''' </summary>
        Private _codSuspAdic As ULong

        Private _codSuspAdicSpecified As Boolean

        ''' <summary>
        ''' valorAdic is kept as text, so its format is up to the caller, and the serializer neither
        ''' validates nor rounds it.
        ''' </summary>
        Private _valorAdic As String

        Private _valorAdicSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpProcRetAdicSpecified = False
            Me.nrProcRetAdicSpecified = False
            ' With codSuspAdicSpecified False, the default 0 is not written, which lets an entry
            ' carry no codSuspAdic at all.
            Me.codSuspAdicSpecified = False
            Me.valorAdicSpecified = False
        End Sub

        Public Property tpProcRetAdic() As UInteger
            Get
                Return Me._tpProcRetAdic
            End Get
            Set(ByVal value As UInteger)
                Me._tpProcRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetAdicSpecified() As Boolean
            Get
                Return Me._tpProcRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetAdicSpecified = value
            End Set
        End Property

        Public Property nrProcRetAdic() As String
            Get
                Return Me._nrProcRetAdic
            End Get
            Set(ByVal value As String)
                Me._nrProcRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetAdicSpecified() As Boolean
            Get
                Return Me._nrProcRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProcRetAdicSpecified = value
            End Set
        End Property

        Public Property codSuspAdic() As ULong
            Get
                Return Me._codSuspAdic
            End Get
            Set(ByVal value As ULong)
                Me._codSuspAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspAdicSpecified() As Boolean
            Get
                Return Me._codSuspAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspAdicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An empty string assigned here with its flag True produces an empty valorAdic element.
        ''' </summary>
        Public Property valorAdic() As String
            Get
                Return Me._valorAdic
            End Get
            Set(ByVal value As String)
                Me._valorAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property valorAdicSpecified() As Boolean
            Get
                Return Me._valorAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._valorAdicSpecified = value
            End Set
        End Property
    End Class
End Namespace
