' Holds a service provider's identifiers, registrations, names, address, contact, regime and
' CodigoMobiliario as public properties shaped for XmlSerializer. Each value sits in a private
' backing field, and only the public property takes part in serialization. Every value property
' has a paired Boolean flag. Its setter turns that flag on, so data moves from assignment to flag
' to whether the element is output. The constructor begins with every flag off and stores Nulo as
' the regime without touching its flag. A caller that wants to drop an element after assigning it
' must reset that flag itself, because no setter here ever turns a flag off.
Namespace NFSe.Importacao.Classes

    ''' <summary>
    ''' Provider's details for NFS-e import. Each value property has an XxxSpecified companion that
    ''' XmlSerializer uses to decide whether the element is written. A False flag means the element
    ''' is omitted, not written empty.
    ''' </summary>
    Public Class XmlNfseDadosPrestador
        ''' <summary>
        ''' When XmlSerializer reads an element, it assigns it through this setter. After
        ''' deserialization the flag is therefore True for each element found in the input and stays
        ''' False for each one that was absent.
        ''' </summary>
        Public Property Cpf As String
            Get
                ' Returns the stored value whatever CpfSpecified says, so code can still read an
                ' element that has been suppressed from output.
                Return CpfValue
            End Get
            Set
                ' The flag goes True on every assignment, whatever the value, including Nothing.
                ' Clearing CpfSpecified afterwards suppresses output without erasing the value.
                Me.CpfSpecified = True
                CpfValue = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer does not serialize private fields, so this value reaches the XML only
        ''' through the public Cpf property.
        ''' </summary>
        Private CpfValue As String

        ''' <summary>
        ''' Marked XmlIgnore so the flag never appears in the XML, though the serializer still reads
        ''' it for Cpf.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CpfSpecified As Boolean
            Get
                ' Reading Cpf leaves this flag alone. Only the Cpf setter and writes to
                ' CpfSpecified itself change it.
                Return _CpfSpecified
            End Get
            Set
                _CpfSpecified = value
            End Set
        End Property

        Private _CpfSpecified As Boolean

        ''' <summary>
        ''' Assigning Cnpj leaves CpfSpecified as it was. If both identifiers are assigned, both
        ''' flags are True and both elements are candidates for output, because nothing here makes
        ''' them exclusive.
        ''' </summary>
        Public Property Cnpj As String
            Get
                Return CnpjValue
            End Get
            Set
                Me.CnpjSpecified = True
                CnpjValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Like every value field here it has no initializer, so Cnpj reads as Nothing until it is
        ''' assigned.
        ''' </summary>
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

        ''' <summary>
        ''' The municipal and state registration properties follow the same pattern and are
        ''' independent of each other. Setting one never changes the other's flag.
        ''' </summary>
        Public Property InscricaoMunicipal As String
            Get
                Return InscricaoMunicipalValue
            End Get
            Set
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

        ''' <summary>
        ''' Nome, RazaoSocial and NomeFantasia are three separate elements with separate flags.
        ''' Assigning one name does not copy it into the others or suppress them.
        ''' </summary>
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

        Public Property Endereco As XmlNfseEndereco
            Get
                Return EnderecoValue
            End Get
            Set
                ' The address counts as present as soon as any object is assigned, even an empty
                ' one. Inner elements follow that object's own flags.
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

        ''' <summary>
        ''' The same rule holds as for Endereco. Assigning Nothing still sets ContatoSpecified to
        ''' True, so the flag records that an assignment happened, not that a contact object exists.
        ''' </summary>
        Public Property Contato As XmlNfseContato
            Get
                Return ContatoValue
            End Get
            Set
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
        ''' As an enum the regime cannot be Nothing. RegimeSpecified is the only sign that a real
        ''' value was given.
        ''' </summary>
        Public Property Regime As XmlNfseRegime

            Get
                ' Before any assignment this returns Nulo, which the constructor placed in the
                ' field, while RegimeSpecified is still False.
                Return RegimeValue
            End Get
            Set
                ' Assigning Nulo explicitly still turns the flag on. After Regime =
                ' XmlNfseRegime.Nulo, Nulo counts as a supplied value rather than the unset
                ' default.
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
                ' Like the string properties above, an unassigned CodigoMobiliario reads as
                ' Nothing while its flag stays False.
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
        ''' All flags start False, so nothing is serialized until a property is assigned.
        ''' </summary>
        Public Sub New()

            MyBase.New()
            ' Each line goes through a Specified setter, which writes only its own flag field. No
            ' value property is touched, so no value setter can turn a flag back on during
            ' construction.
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
            ' Assigning the field bypasses the setter and keeps RegimeSpecified False. Switching
            ' to the property would emit the default regime as if it had been supplied.
            Me.RegimeValue = XmlNfseRegime.Nulo
        End Sub
    End Class
End Namespace
