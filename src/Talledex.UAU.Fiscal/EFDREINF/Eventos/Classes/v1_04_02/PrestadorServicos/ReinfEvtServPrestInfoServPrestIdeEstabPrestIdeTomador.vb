' Holds one ideTomador block: two identification values, indObra, six monetary totals kept as
' strings, and three lists of child objects. Each member is paired with a Specified flag that
' XmlSerializer reads to decide whether to write it. The constructor clears all twelve flags, so
' the caller builds the block by assigning each value and turning on its flag; when reading, the
' serializer turns on the flags of the elements it finds. The lists start as Nothing and are
' written as repeated sibling elements, in item order, with no wrapping element. In practice the
' output follows the member order of this class, so moving properties can reorder the XML.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador

        ''' <summary>
        ''' tpInscTomador defaults to 0 like any UInteger, so tpInscTomadorSpecified is the only way
        ''' to leave it out.
        ''' </summary>
        Private _tpInscTomador As UInteger

        Private _tpInscTomadorSpecified As Boolean

        ''' <summary>
        ''' If nrInscTomadorSpecified is True but nrInscTomador is Nothing, no element is written,
        ''' because the serializer skips null strings that have no IsNullable setting.
        ''' </summary>
        Private _nrInscTomador As String

        Private _nrInscTomadorSpecified As Boolean

        ''' <summary>
        ''' For indObra, 0 is a real value rather than "unset"; only indObraSpecified decides
        ''' whether it goes out.
        ''' </summary>
        Private _indObra As UInteger

        Private _indObraSpecified As Boolean

        ''' <summary>
        ''' The amounts are strings, so the serializer writes them exactly as given. Any decimal
        ''' separator, number of places or rounding must be applied before assignment; for example,
        ''' "1500,00" and "1500.00" are written as different text.
        ''' </summary>
        Private _vlrTotalBruto As String

        Private _vlrTotalBrutoSpecified As Boolean

        ''' <summary>
        ''' The six total fields are handled alike, but each needs its own flag: turning on
        ''' vlrTotalBrutoSpecified does not bring vlrTotalBaseRet or the others into the output.
        ''' </summary>
        Private _vlrTotalBaseRet As String

        Private _vlrTotalBaseRetSpecified As Boolean

        Private _vlrTotalRetPrinc As String

        Private _vlrTotalRetPrincSpecified As Boolean

        Private _vlrTotalRetAdic As String

        Private _vlrTotalRetAdicSpecified As Boolean

        Private _vlrTotalNRetPrinc As String

        Private _vlrTotalNRetPrincSpecified As Boolean

        Private _vlrTotalNRetAdic As String

        Private _vlrTotalNRetAdicSpecified As Boolean

        ''' <summary>
        ''' None of the three lists is ever created in this class, so calling nfs.Add before a list
        ''' has been assigned throws a NullReferenceException.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)

        Private _nfsSpecified As Boolean

        Private _infoProcRetPr As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)

        Private _infoProcRetPrSpecified As Boolean

        Private _infoProcRetAd As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)

        Private _infoProcRetAdSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscTomadorSpecified = False
            Me.nrInscTomadorSpecified = False
            Me.indObraSpecified = False
            Me.vlrTotalBrutoSpecified = False
            Me.vlrTotalBaseRetSpecified = False
            Me.vlrTotalRetPrincSpecified = False
            Me.vlrTotalRetAdicSpecified = False
            Me.vlrTotalNRetPrincSpecified = False
            Me.vlrTotalNRetAdicSpecified = False
            ' While nfsSpecified is False, the nfs items are skipped even when the list has
            ' entries, so the flag must be turned on along with filling the list.
            Me.nfsSpecified = False
            Me.infoProcRetPrSpecified = False
            Me.infoProcRetAdSpecified = False
        End Sub

        Public Property tpInscTomador() As UInteger
            Get
                Return Me._tpInscTomador
            End Get
            Set(ByVal value As UInteger)
                Me._tpInscTomador = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscTomadorSpecified() As Boolean
            Get
                Return Me._tpInscTomadorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscTomadorSpecified = value
            End Set
        End Property

        Public Property nrInscTomador() As String
            Get
                Return Me._nrInscTomador
            End Get
            Set(ByVal value As String)
                Me._nrInscTomador = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscTomadorSpecified() As Boolean
            Get
                Return Me._nrInscTomadorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscTomadorSpecified = value
            End Set
        End Property

        Public Property indObra() As UInteger
            Get
                Return Me._indObra
            End Get
            Set(ByVal value As UInteger)
                Me._indObra = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indObraSpecified() As Boolean
            Get
                Return Me._indObraSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indObraSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the text unchecked; an empty string with its flag True is written as
        ''' an empty vlrTotalBruto element rather than being left out.
        ''' </summary>
        Public Property vlrTotalBruto() As String
            Get
                Return Me._vlrTotalBruto
            End Get
            Set(ByVal value As String)
                Me._vlrTotalBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalBrutoSpecified() As Boolean
            Get
                Return Me._vlrTotalBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalBrutoSpecified = value
            End Set
        End Property

        Public Property vlrTotalBaseRet() As String
            Get
                Return Me._vlrTotalBaseRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalBaseRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalBaseRetSpecified() As Boolean
            Get
                Return Me._vlrTotalBaseRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalBaseRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me._vlrTotalRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetAdic() As String
            Get
                Return Me._vlrTotalRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetAdicSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me._vlrTotalNRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me._vlrTotalNRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetAdicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item its own nfs element directly under ideTomador, with
        ''' no enclosing array element. A list of three items yields three consecutive nfs elements,
        ''' and an empty list yields none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nfs")> _
        Public Property nfs() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)
            Get
                Return Me._nfs
            End Get
            Set(ByVal value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs))
                Me._nfs = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nfsSpecified() As Boolean
            Get
                Return Me._nfsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nfsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same repeated-element layout as nfs, named infoProcRetPr. Each item is an
        ''' InfoProcRetPr entry whose own members need their own flags set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")> _
        Public Property infoProcRetPr() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)
            Get
                Return Me._infoProcRetPr
            End Get
            Set(ByVal value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr))
                Me._infoProcRetPr = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcRetPrSpecified() As Boolean
            Get
                Return Me._infoProcRetPrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcRetPrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' infoProcRetAd items are written as repeated infoProcRetAd elements, which in practice
        ''' come after the infoProcRetPr ones, following member order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")> _
        Public Property infoProcRetAd() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)
            Get
                Return Me._infoProcRetAd
            End Get
            Set(ByVal value As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd))
                Me._infoProcRetAd = value
            End Set
        End Property

        ''' <summary>
        ''' This flag guards the entire infoProcRetAd list, so False suppresses every entry
        ''' regardless of the entries' own flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcRetAdSpecified() As Boolean
            Get
                Return Me._infoProcRetAdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcRetAdSpecified = value
            End Set
        End Property
    End Class
End Namespace
