' Wraps a single ideEstabPrest child object together with its Specified flag; the child and
' everything below it are written only when ideEstabPrestSpecified is True.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrest

        ''' <summary>
        ''' The field starts as Nothing and nothing here creates it, so a caller must assign an
        ''' instance before filling in its members.
        ''' </summary>
        Private _ideEstabPrest As ReinfEvtServPrestInfoServPrestIdeEstabPrest

        Private _ideEstabPrestSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.ideEstabPrestSpecified = False
        End Sub

        Public Property ideEstabPrest() As ReinfEvtServPrestInfoServPrestIdeEstabPrest
            Get
                Return Me._ideEstabPrest
            End Get
            Set(ByVal value As ReinfEvtServPrestInfoServPrestIdeEstabPrest)
                Me._ideEstabPrest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEstabPrestSpecified() As Boolean
            Get
                Return Me._ideEstabPrestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEstabPrestSpecified = value
            End Set
        End Property
    End Class
End Namespace
