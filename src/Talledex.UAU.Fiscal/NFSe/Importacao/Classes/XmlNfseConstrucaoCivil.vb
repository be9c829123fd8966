' Holds two optional text values, Art and CodigoObra, for XML reading and writing with
' System.Xml.Serialization.XmlSerializer. Each value has a Specified flag that the serializer
' checks to decide whether to write the element. Assigning a value through its property raises
' that flag, and the constructor starts both flags at False, so a new instance writes neither
' element.
Namespace NFSe.Importacao.Classes


    Public Class XmlNfseConstrucaoCivil
        Public Property Art As String
            Get
                Return ArtValue
            End Get
            Set
                ' The flag is raised by any assignment, even Nothing or an empty string, so a
                ' caller that wants the element only when there is data must check the value
                ' before setting it.
                Me.ArtSpecified = True
                ArtValue = Value
            End Set
        End Property

        Private ArtValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ArtSpecified As Boolean
            Get
                Return _ArtSpecified
            End Get
            Set
                _ArtSpecified = value
            End Set
        End Property

        Private _ArtSpecified As Boolean

        Public Property CodigoObra As String
            Get
                Return CodigoObraValue
            End Get
            Set
                Me.CodigoObraSpecified = True
                CodigoObraValue = Value
            End Set
        End Property

        Private CodigoObraValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoObraSpecified As Boolean
            Get
                Return _CodigoObraSpecified
            End Get
            Set
                _CodigoObraSpecified = value
            End Set
        End Property

        Private _CodigoObraSpecified As Boolean

        Public Sub New()

            MyBase.New()
            Me.ArtSpecified = False
            Me.CodigoObraSpecified = False
        End Sub
    End Class
End Namespace
