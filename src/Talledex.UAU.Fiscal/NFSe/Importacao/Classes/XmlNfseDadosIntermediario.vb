' Models a party for XmlSerializer with CPF and CNPJ numbers, registrations, names, a nested
' XmlNfseEndereco, a nested XmlNfseContato, an XmlNfseRegime value and CodigoMobiliario. Each
' value has a Specified flag, hidden from XML by XmlIgnore, which the serializer checks before
' writing that element. Each value setter raises only its own flag. The flags therefore record
' which properties were assigned since construction or, after deserialization, which elements the
' XML carried. The constructor lowers all eleven flags and seeds Regime through its backing field
' so that this default does not count as specified.
Namespace NFSe.Importacao.Classes

    Public Class XmlNfseDadosIntermediario
        Public Property Cpf As String
            Get
                Return CpfValue
            End Get
            Set
                ' Any assignment, including Nothing or an empty string, sets the flag. A caller
                ' that wants Cpf written only when it has a value must test the value before
                ' assigning.
                Me.CpfSpecified = True
                CpfValue = Value
            End Set
        End Property

        Private CpfValue As String

        ''' <summary>
        ''' XmlIgnore stops this flag from becoming an element of its own. XmlSerializer pairs it
        ''' with Cpf through the Specified name suffix and leaves out the Cpf element while it is
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CpfSpecified As Boolean
            Get
                Return _CpfSpecified
            End Get
            Set
                ' Setting False here after Cpf was assigned hides the element on output but leaves
                ' CpfValue as it was.
                _CpfSpecified = value
            End Set
        End Property

        Private _CpfSpecified As Boolean

        Public Property Cnpj As String
            Get
                Return CnpjValue
            End Get
            Set
                ' Cpf and Cnpj are tracked separately. Nothing here stops both flags from being
                ' True, so both elements can be written together.
                Me.CnpjSpecified = True
                CnpjValue = Value
            End Set
        End Property

        Private CnpjValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CnpjSpecified As Boolean
            Get
                Return _CnpjSpecified
            End Get
            Set
                _CnpjSpecified = value
            End Set
        End Property

        Private _CnpjSpecified As Boolean

        Public Property InscricaoMunicipal As String
            Get
                Return InscricaoMunicipalValue
            End Get
            Set
                ' InscricaoMunicipal and InscricaoEstadual follow the same rule: the flag rises on
                ' any set, and only an explicit False lowers it again.
                Me.InscricaoMunicipalSpecified = True
                InscricaoMunicipalValue = Value
            End Set
        End Property

        Private InscricaoMunicipalValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property InscricaoMunicipalSpecified As Boolean
            Get
                Return _InscricaoMunicipalSpecified
            End Get
            Set
                _InscricaoMunicipalSpecified = value
            End Set
        End Property

        Private _InscricaoMunicipalSpecified As Boolean

        Public Property InscricaoEstadual As String
            Get
                Return InscricaoEstadualValue
            End Get
            Set
                Me.InscricaoEstadualSpecified = True
                InscricaoEstadualValue = Value
            End Set
        End Property

        Private InscricaoEstadualValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property InscricaoEstadualSpecified As Boolean
            Get
                Return _InscricaoEstadualSpecified
            End Get
            Set
                _InscricaoEstadualSpecified = value
            End Set
        End Property

        Private _InscricaoEstadualSpecified As Boolean

        Public Property Nome As String
            Get
                Return NomeValue
            End Get
            Set
                Me.NomeSpecified = True
                NomeValue = Value
            End Set
        End Property

        Private NomeValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NomeSpecified As Boolean
            Get
                Return _NomeSpecified
            End Get
            Set
                _NomeSpecified = value
            End Set
        End Property

        Private _NomeSpecified As Boolean

        Public Property RazaoSocial As String
            Get
                Return RazaoSocialValue
            End Get
            Set
                Me.RazaoSocialSpecified = True
                RazaoSocialValue = Value
            End Set
        End Property

        Private RazaoSocialValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RazaoSocialSpecified As Boolean
            Get
                Return _RazaoSocialSpecified
            End Get
            Set
                _RazaoSocialSpecified = value
            End Set
        End Property

        Private _RazaoSocialSpecified As Boolean

        Public Property NomeFantasia As String
            Get
                Return NomeFantasiaValue
            End Get
            Set
                Me.NomeFantasiaSpecified = True
                NomeFantasiaValue = Value
            End Set
        End Property

        Private NomeFantasiaValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NomeFantasiaSpecified As Boolean
            Get
                Return _NomeFantasiaSpecified
            End Get
            Set
                _NomeFantasiaSpecified = value
            End Set
        End Property

        Private _NomeFantasiaSpecified As Boolean

        ''' <summary>
        ''' The flag here controls only whether the outer Endereco element appears. The fields
        ''' inside are governed by the nested object's own Specified flags.
        ''' </summary>
        Public Property Endereco As XmlNfseEndereco
            Get
                Return EnderecoValue
            End Get
            Set
                ' Assigning an address object whose own flags are all False still marks this
                ' element, which yields an Endereco element with no children.
                Me.EnderecoSpecified = True
                EnderecoValue = Value
            End Set
        End Property

        Private EnderecoValue As XmlNfseEndereco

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

        Public Property Contato As XmlNfseContato
            Get
                Return ContatoValue
            End Get
            Set
                ' Contato follows the Endereco pattern: the nested XmlNfseContato decides by
                ' itself whether Telefone and Email are written.
                Me.ContatoSpecified = True
                ContatoValue = Value
            End Set
        End Property

        Private ContatoValue As XmlNfseContato

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ContatoSpecified As Boolean
            Get
                Return _ContatoSpecified
            End Get
            Set
                _ContatoSpecified = value
            End Set
        End Property

        Private _ContatoSpecified As Boolean

        ''' <summary>
        ''' The constructor stores XmlNfseRegime.Nulo in RegimeValue, so a fresh object reads back
        ''' Nulo here. Only RegimeSpecified distinguishes an assigned Regime from that starting
        ''' value.
        ''' </summary>
        Public Property Regime As XmlNfseRegime

            Get
                Return RegimeValue
            End Get
            Set
                ' Assigning Nulo explicitly still raises the flag, so Nulo is then written like
                ' any other value.
                Me.RegimeSpecified = True
                RegimeValue = Value
            End Set
        End Property

        Private RegimeValue As XmlNfseRegime

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RegimeSpecified As Boolean
            Get
                Return _RegimeSpecified
            End Get
            Set
                _RegimeSpecified = value
            End Set
        End Property

        Private _RegimeSpecified As Boolean

        Public Property CodigoMobiliario As String
            Get
                Return CodigoMobiliarioValue
            End Get
            Set
                Me.CodigoMobiliarioSpecified = True
                CodigoMobiliarioValue = Value
            End Set
        End Property

        Private CodigoMobiliarioValue As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoMobiliarioSpecified As Boolean
            Get
                Return _CodigoMobiliarioSpecified
            End Get
            Set
                _CodigoMobiliarioSpecified = value
            End Set
        End Property

        Private _CodigoMobiliarioSpecified As Boolean

        ''' <summary>
        ''' All flags start False, which is also the Boolean default. Assigning them explicitly puts
        ''' the starting state in plain view.
        ''' </summary>
        Public Sub New()

            MyBase.New()
            Me.CpfSpecified = False
            Me.CnpjSpecified = False
            Me.InscricaoMunicipalSpecified = False
            Me.InscricaoEstadualSpecified = False
            Me.NomeSpecified = False
            Me.RazaoSocialSpecified = False
            Me.NomeFantasiaSpecified = False
            Me.EnderecoSpecified = False
            Me.ContatoSpecified = False
            Me.RegimeSpecified = False
            Me.CodigoMobiliarioSpecified = False
            ' This is written to the field, not to the Regime property, because the property
            ' setter would raise RegimeSpecified and undo the False set just above.
            Me.RegimeValue = XmlNfseRegime.Nulo
        End Sub
    End Class
End Namespace
