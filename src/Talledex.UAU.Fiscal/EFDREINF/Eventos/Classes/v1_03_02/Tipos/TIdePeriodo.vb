' Holds a validity period as two free-form text values, iniValid and fimValid, for XmlSerializer.
' Each value has an XmlIgnore'd Boolean flag that the serializer checks: the value is written only
' while its flag is True, and reading the element back sets the flag True. The constructor starts
' both flags False, so a fresh instance writes no child elements.
Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos
    ''' <observacoes>Este tipo está incluído como um composto do arquivo EFD-Reinf, versão </observacoes>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class TIdePeriodo
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        ''' <summary>
        ''' No format is checked here; whatever text is assigned is written exactly as given once
        ''' iniValidSpecified is True.
        ''' </summary>
        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._iniValidSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting fimValid alone changes nothing in the output: assigning a value while
        ''' fimValidSpecified is still False emits no fimValid element.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property fimValidSpecified() As Boolean
            Get
                Return Me._fimValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._fimValidSpecified = value
            End Set
        End Property
    End Class


End Namespace
