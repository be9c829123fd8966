' Holds one establishment block with three members: tpInscEstabPrest, nrInscEstabPrest and a
' nested ideTomador object. Each member is paired with a Specified flag that XmlSerializer checks
' before it writes the element. The constructor clears all three flags, so the block stays empty
' in the XML until each value is set together with its flag. When reading, the serializer turns on
' the flag of each element it finds.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrest
        ''' <summary>
        ''' As a UInteger this field holds 0 until it is set, and only its flag tells whether that 0
        ''' is written.
        ''' </summary>
        Private _tpInscEstabPrest As UInteger

        Private _tpInscEstabPrestSpecified As Boolean

        ''' <summary>
        ''' The value is kept as a String, so any leading zeros survive exactly as they were typed.
        ''' </summary>
        Private _nrInscEstabPrest As String

        Private _nrInscEstabPrestSpecified As Boolean

        ''' <summary>
        ''' This holds a single ideTomador object, not a list, so each block writes at most one
        ''' ideTomador element; the field starts as Nothing.
        ''' </summary>
        Private _ideTomador As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador

        Private _ideTomadorSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscEstabPrestSpecified = False
            Me.nrInscEstabPrestSpecified = False
            Me.ideTomadorSpecified = False
        End Sub

        Public Property tpInscEstabPrest() As UInteger
            Get
                Return Me._tpInscEstabPrest
            End Get
            Set(ByVal value As UInteger)
                Me._tpInscEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscEstabPrestSpecified() As Boolean
            Get
                Return Me._tpInscEstabPrestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscEstabPrestSpecified = value
            End Set
        End Property

        Public Property nrInscEstabPrest() As String
            Get
                Return Me._nrInscEstabPrest
            End Get
            Set(ByVal value As String)
                Me._nrInscEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscEstabPrestSpecified() As Boolean
            Get
                Return Me._nrInscEstabPrestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscEstabPrestSpecified = value
            End Set
        End Property

        Public Property ideTomador() As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
            Get
                Return Me._ideTomador
            End Get
            Set(ByVal value As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador)
                Me._ideTomador = value
            End Set
        End Property

        ''' <summary>
        ''' If this stays False, the whole ideTomador subtree is skipped, even when it has been
        ''' fully filled in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideTomadorSpecified() As Boolean
            Get
                Return Me._ideTomadorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideTomadorSpecified = value
            End Set
        End Property
    End Class
End Namespace
