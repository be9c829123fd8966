' Carries the same eleven optional values as XmlNfseDadosIntermediario, handled in the same way,
' for another party of the XML document. Each value is paired with an XmlIgnore Specified flag
' that XmlSerializer reads to decide whether the element is written, and that it raises when
' reading an element through the setter. Endereco and Contato are nested objects that keep their
' own flags, so output is decided at two levels. The constructor lowers every flag and places Nulo
' in Regime's backing field without marking it specified.
Namespace NFSe.Importacao.Classes

    Public Class XmlNfseDadosTomador
        Public Property Cpf As String
            Get
                Return CpfValue
            End Get
            Set
                ' The flag rises before the value is stored, and it rises for any value, Nothing
                ' included. Only an explicit CpfSpecified = False removes the element afterwards.
                Me.CpfSpecified = True
                CpfValue = Value
            End Set
        End Property

        Private CpfValue As String

        ''' <summary>
        ''' The Specified suffix is what links this flag to Cpf for XmlSerializer. Renaming either
        ''' property on its own breaks that link, and Cpf would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CpfSpecified As Boolean
            Get
                Return _CpfSpecified
            End Get
            Set
                _CpfSpecified = value
            End Set
        End Property

        Private _CpfSpecified As Boolean

        Public Property Cnpj As String
            Get
                Return CnpjValue
            End Get
            Set
                ' Cnpj is tracked separately from Cpf. Assigning one does not clear the other's
                ' flag, so a caller switching from one to the other must lower the old flag
                ' itself.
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
                ' Each registration number has its own flag, so one can be sent while the other
                ' stays absent.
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
                ' Nome, RazaoSocial and NomeFantasia are separate elements with separate flags.
                ' Setting one does not fill or mark the others.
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
                ' A non-Nothing XmlNfseEndereco marks the element even when none of its inner
                ' fields are specified. The element is then written with no children.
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
                ' The flag governs only the Contato wrapper. Telefone and Email inside are written
                ' according to XmlNfseContato's own flags.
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
        ''' Reading Regime on a new instance returns XmlNfseRegime.Nulo, seeded by the constructor.
        ''' RegimeSpecified tells whether that value was actually assigned or read from XML.
        ''' </summary>
        Public Property Regime As XmlNfseRegime

            Get
                Return RegimeValue
            End Get
            Set
                ' Setting Nulo through this property still marks Regime as specified, so Nulo is
                ' then written out.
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
        ''' Flags start False, matching the Boolean default, so an object built in code writes no
        ''' elements until values are assigned.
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
            ' This goes to the backing field on purpose: going through the Regime property would
            ' set RegimeSpecified to True right after it was cleared.
            Me.RegimeValue = XmlNfseRegime.Nulo
        End Sub
    End Class
End Namespace
