' Carries a start and end of validity as text for XmlSerializer, with the same members and flag
' behaviour as TIdePeriodo but under its own type name. Each string is written only while its
' matching Specified flag is True. The constructor clears both flags, and deserializing an element
' turns its flag back on.
Namespace EFDREINF.Eventos.Classes.v1_03_02.Tipos
    ''' <observacoes>Este tipo está incluído como um composto do arquivo EFD-Reinf, versão </observacoes>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
     Partial Public Class TPeriodoValidade
        Private _iniValid As String

        Private _iniValidSpecified As Boolean

        Private _fimValid As String

        Private _fimValidSpecified As Boolean

        Public Sub New()
            Me.iniValidSpecified = False
            Me.fimValidSpecified = False
        End Sub

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this after deserialization drops iniValid from the next serialization while its
        ''' value stays in memory.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property iniValidSpecified() As Boolean
            Get
                Return Me._iniValidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._iniValidSpecified = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        ''' <summary>
        ''' fimValid is independent of iniValid, so either may be written alone; for example,
        ''' iniValidSpecified True and fimValidSpecified False writes only iniValid.
        ''' </summary>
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
