' Holds optional Telefone and Email text for XmlSerializer, each with an XmlIgnore Specified flag
' that decides whether its element is written. Assigning either value through its property raises
' the matching flag. Deserializing an element goes through the same setter, so a loaded instance
' shows which elements were present.
Namespace NFSe.Importacao.Classes

    Public Class XmlNfseContato
        Public Property Telefone As String
            Get
                Return TelefoneValue
            End Get
            Set
                Me.TelefoneSpecified = True
                TelefoneValue = Value
            End Set
        End Property

        Private TelefoneValue As String

        ''' <summary>
        ''' Setting this to False after Telefone was assigned keeps the element out of the output,
        ''' while the stored text can still be read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TelefoneSpecified As Boolean
            Get
                Return _TelefoneSpecified
            End Get
            Set
                _TelefoneSpecified = value
            End Set
        End Property

        Private _TelefoneSpecified As Boolean

        Public Property Email As String
            Get
                Return EmailValue
            End Get
            Set
                Me.EmailSpecified = True
                EmailValue = Value
            End Set
        End Property

        Private EmailValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmailSpecified As Boolean
            Get
                Return _EmailSpecified
            End Get
            Set
                _EmailSpecified = value
            End Set
        End Property

        Private _EmailSpecified As Boolean

        Public Sub New()

            MyBase.New()
            Me.TelefoneSpecified = False
            Me.EmailSpecified = False
        End Sub
    End Class
End Namespace
