' Holds the eight optional text parts of an address for XmlSerializer, from street to country,
' each with an XmlIgnore Specified flag that decides whether its element is written. Every value
' setter raises its own flag, and reading XML goes through those setters, so the flags mirror
' which parts were present. The class is used as the nested Endereco of XmlNfseDadosIntermediario
' and XmlNfseDadosTomador. Those classes' own flags decide whether the address is written at all,
' and these flags decide which parts appear inside it.
Namespace NFSe.Importacao.Classes

    Public Class XmlNfseEndereco
        ''' <summary>
        ''' The property shares the class name. XmlSerializer names elements after properties, so
        ''' this becomes an Endereco element nested inside the outer Endereco element.
        ''' </summary>
        Public Property Endereco As String
            Get
                Return EnderecoValue
            End Get
            Set
                ' Any assignment, even Nothing, raises the flag. Only setting EnderecoSpecified
                ' back to False hides the element again.
                Me.EnderecoSpecified = True
                EnderecoValue = Value
            End Set
        End Property

        Private EnderecoValue As String

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, while the Specified name suffix lets
        ''' XmlSerializer pair it with Endereco.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EnderecoSpecified As Boolean
            Get
                Return _EnderecoSpecified
            End Get
            Set
                _EnderecoSpecified = value
            End Set
        End Property

        Private _EnderecoSpecified As Boolean

        ''' <summary>
        ''' Numero is kept as text, so whatever the XML holds, non-digit characters included, is
        ''' stored as is without parsing.
        ''' </summary>
        Public Property Numero As String
            Get
                Return NumeroValue
            End Get
            Set
                Me.NumeroSpecified = True
                NumeroValue = Value
            End Set
        End Property

        Private NumeroValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroSpecified As Boolean
            Get
                Return _NumeroSpecified
            End Get
            Set
                _NumeroSpecified = value
            End Set
        End Property

        Private _NumeroSpecified As Boolean

        Public Property Complemento As String
            Get
                Return ComplementoValue
            End Get
            Set
                Me.ComplementoSpecified = True
                ComplementoValue = Value
            End Set
        End Property

        Private ComplementoValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ComplementoSpecified As Boolean
            Get
                Return _ComplementoSpecified
            End Get
            Set
                _ComplementoSpecified = value
            End Set
        End Property

        Private _ComplementoSpecified As Boolean

        Public Property Bairro As String
            Get
                Return BairroValue
            End Get
            Set
                Me.BairroSpecified = True
                BairroValue = Value
            End Set
        End Property

        Private BairroValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property BairroSpecified As Boolean
            Get
                Return _BairroSpecified
            End Get
            Set
                _BairroSpecified = value
            End Set
        End Property

        Private _BairroSpecified As Boolean

        ''' <summary>
        ''' Cep is held as a String, so leading zeros and separators survive unchanged. No format
        ''' check is made here.
        ''' </summary>
        Public Property Cep As String
            Get
                Return CepValue
            End Get
            Set
                Me.CepSpecified = True
                CepValue = Value
            End Set
        End Property

        Private CepValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CepSpecified As Boolean
            Get
                Return _CepSpecified
            End Get
            Set
                _CepSpecified = value
            End Set
        End Property

        Private _CepSpecified As Boolean

        Public Property Municipio As String
            Get
                Return MunicipioValue
            End Get
            Set
                Me.MunicipioSpecified = True
                MunicipioValue = Value
            End Set
        End Property

        Private MunicipioValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MunicipioSpecified As Boolean
            Get
                Return _MunicipioSpecified
            End Get
            Set
                _MunicipioSpecified = value
            End Set
        End Property

        Private _MunicipioSpecified As Boolean

        ''' <summary>
        ''' Uf is plain text with no length or value check, so any string given is stored and
        ''' written.
        ''' </summary>
        Public Property Uf As String
            Get
                Return UfValue
            End Get
            Set
                Me.UfSpecified = True
                UfValue = Value
            End Set
        End Property

        Private UfValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UfSpecified As Boolean
            Get
                Return _UfSpecified
            End Get
            Set
                _UfSpecified = value
            End Set
        End Property

        Private _UfSpecified As Boolean

        ''' <summary>
        ''' Pais has its own flag like the other parts. Leaving it unassigned omits the country
        ''' element, while the other parts are still written.
        ''' </summary>
        Public Property Pais As String
            Get
                Return PaisValue
            End Get
            Set
                Me.PaisSpecified = True
                PaisValue = Value
            End Set
        End Property

        Private PaisValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PaisSpecified As Boolean
            Get
                Return _PaisSpecified
            End Get
            Set
                _PaisSpecified = value
            End Set
        End Property

        Private _PaisSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so an address built in code writes no child elements until
        ''' parts are assigned through their properties.
        ''' </summary>
        Public Sub New()

            MyBase.New()
            Me.EnderecoSpecified = False
            Me.NumeroSpecified = False
            Me.ComplementoSpecified = False
            Me.BairroSpecified = False
            Me.CepSpecified = False
            Me.MunicipioSpecified = False
            Me.UfSpecified = False
            Me.PaisSpecified = False
        End Sub
    End Class
End Namespace
