' Holds the contributor identification for the event: a Byte tpInsc, a string nrInsc and one
' nested establishment block. Each member uses the XmlSerializer Specified convention, with flags
' cleared by the constructor. The caller therefore has to set value and flag together for any of
' them to appear in the XML.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
    System.SerializableAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRepIdeContri

        ''' <summary>
        ''' Byte limits tpInsc to 0 through 255; no code here restricts it further or checks it
        ''' against nrInsc.
        ''' </summary>
        Private _tpInsc As Byte
        Private _tpInscSpecified As Boolean

        Private _nrInsc As String
        Private _nrInscSpecified As Boolean

        Private _ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab
        Private _ideEstabSpecified As Boolean


        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
            Me.ideEstabSpecified = False
        End Sub

        Public Property tpInsc As Byte
            Get
                Return Me._tpInsc
            End Get
            Set(value As Byte)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is a single establishment object, not a list, so only one establishment can be
        ''' written per contributor unless the type changes here and in whatever code fills it.
        ''' </summary>
        Public Property ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set(value As ReinfEvtAssocDespRepIdeContriIdeEstab)
                Me._ideEstab = value
            End Set
        End Property

        ''' <summary>
        ''' If this stays False, the whole establishment block, including its recursosRep list, is
        ''' omitted even when ideEstab is set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEstabSpecified As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set(value As Boolean)
                Me._ideEstabSpecified = value
            End Set
        End Property


    End Class

End Namespace
