' Defines more XML-serialization shapes for NF-e content: the supplementary qrCode/urlChave block,
' fuel origin, an NFF product block, a payer block, a credit group and packaging data. Every class
' follows one pattern: each value is a String in a private field, exposed as a property and paired
' with an XmlIgnore Boolean XxxSpecified property. XmlSerializer checks that flag before writing
' the element and sets it after reading one. Constructors set every flag False, so a new object
' contributes no child elements until the caller assigns values and turns the matching flags on.
' None of these classes reference each other, and none validate or format their strings.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type exposure, and it declares no XmlType
    ''' namespace of its own.
    ''' </summary>
    <ComVisible(False)>
    Public Class TNFeInfNFeSupl

        ''' <summary>
        ''' The value and its flag are kept side by side. Setting qrCode to "abc" with
        ''' qrCodeSpecified still False writes no qrCode element, while setting both writes it with
        ''' that text.
        ''' </summary>
        Private qrCodeField As String
        Private qrCodeFieldSpecified As Boolean


        Private urlChaveField As String
        Private urlChaveFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so a new supplementary object produces no child elements even
        ''' after its strings are filled, unless the flags are also set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.qrCodeSpecified = False
            Me.urlChaveSpecified = False
        End Sub


        Public Property qrCode() As String
            Get
                Return Me.qrCodeField
            End Get
            Set(value As String)
                Me.qrCodeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag from becoming an element. XmlSerializer uses it only to decide
        ''' whether qrCode is written, and sets it when qrCode is read.
        ''' </summary>
        <XmlIgnore>
        Public Property qrCodeSpecified() As Boolean
            Get
                Return Me.qrCodeFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qrCodeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' urlChave is stored and written exactly as given. No URL checking or encoding is done
        ''' here.
        ''' </summary>
        Public Property urlChave() As String
            Get
                Return Me.urlChaveField
            End Get
            Set(value As String)
                Me.urlChaveField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag gates urlChave independently of qrCode, so either element can appear without
        ''' the other.
        ''' </summary>
        <XmlIgnore>
        Public Property urlChaveSpecified() As Boolean
            Get
                Return Me.urlChaveFieldSpecified
            End Get
            Set(value As Boolean)
                Me.urlChaveFieldSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' This class is also hidden from COM. Its three values are strings, so codes and percentages
    ''' pass through unconverted.
    ''' </summary>
    <ComVisible(False)>
    Public Class TNFeInfNFeDetProdCombOrig


        ''' <summary>
        ''' indImport is a String, not an enum, so any text can be stored. XmlSerializer does no
        ''' range check when writing it.
        ''' </summary>
        Private indImportField As String
        Private indImportFieldSpecified As Boolean


        ''' <summary>
        ''' cUFOrig is kept as text, so a code such as "35" keeps exactly the digits given,
        ''' including any leading zero.
        ''' </summary>
        Private cUFOrigField As String
        Private cUFOrigFieldSpecified As Boolean

        ''' <summary>
        ''' The percentage is stored as text, and a value such as "100.0000" is written with the
        ''' same digits and separator.
        ''' </summary>
        Private pOrigField As String
        Private pOrigFieldSpecified As Boolean

        ''' <summary>
        ''' All three flags start False. Each origin element must be opted in separately, since one
        ''' flag does not cover the others.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indImportSpecified = False
            Me.cUFOrigSpecified = False
            Me.pOrigSpecified = False
        End Sub


        Public Property indImport() As String
            Get
                Return Me.indImportField
            End Get
            Set(value As String)
                Me.indImportField = value
            End Set
        End Property

        ''' <summary>
        ''' While False, this flag omits indImport on write. It becomes True whenever indImport is
        ''' read back.
        ''' </summary>
        <XmlIgnore>
        Public Property indImportSpecified() As Boolean
            Get
                Return Me.indImportFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indImportFieldSpecified = value
            End Set
        End Property


        Public Property cUFOrig() As String
            Get
                Return Me.cUFOrigField
            End Get
            Set(value As String)
                Me.cUFOrigField = value
            End Set
        End Property


        ''' <summary>
        ''' This flag controls only cUFOrig, so an origin can carry pOrig without cUFOrig, or the
        ''' reverse.
        ''' </summary>
        <XmlIgnore>
        Public Property cUFOrigSpecified() As Boolean
            Get
                Return Me.cUFOrigFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cUFOrigFieldSpecified = value
            End Set
        End Property


        Public Property pOrig() As String
            Get
                Return Me.pOrigField
            End Get
            Set(value As String)
                Me.pOrigField = value
            End Set
        End Property

        ''' <summary>
        ''' With this flag False, pOrig is left out even when it holds text.
        ''' </summary>
        <XmlIgnore>
        Public Property pOrigSpecified() As Boolean
            Get
                Return Me.pOrigFieldSpecified
            End Get
            Set(value As Boolean)
                Me.pOrigFieldSpecified = value
            End Set
        End Property


    End Class


    ''' <summary>
    ''' This is another COM-hidden class with two string values, each gated by its own presence
    ''' flag.
    ''' </summary>
    <ComVisible(False)>
    Public Class TNFeInfNFeDetProdNFF


        ''' <summary>
        ''' cProdFisco is stored verbatim with no length or format check.
        ''' </summary>
        Private cProdFiscoField As String
        Private cProdFiscoFieldSpecified As Boolean


        Private cOperNFFField As String
        Private cOperNFFFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an NFF block writes no child elements until a caller opts
        ''' them in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cProdFiscoSpecified = False
            Me.cOperNFFSpecified = False
        End Sub


        Public Property cProdFisco() As String
            Get
                Return Me.cProdFiscoField
            End Get
            Set(value As String)
                Me.cProdFiscoField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag decides whether cProdFisco is written and is set by XmlSerializer on read.
        ''' </summary>
        <XmlIgnore>
        Public Property cProdFiscoSpecified() As Boolean
            Get
                Return Me.cProdFiscoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cProdFiscoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' cOperNFF is independent of cProdFisco. Either may be present alone, depending only on
        ''' its own flag.
        ''' </summary>
        Public Property cOperNFF() As String
            Get
                Return Me.cOperNFFField
            End Get
            Set(value As String)
                Me.cOperNFFField = value
            End Set
        End Property

        ''' <summary>
        ''' cOperNFF is omitted while this is False, even if the string is set.
        ''' </summary>
        <XmlIgnore>
        Public Property cOperNFFSpecified() As Boolean
            Get
                Return Me.cOperNFFFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cOperNFFFieldSpecified = value
            End Set
        End Property

    End Class

    <ComVisible(False)>
    Partial Public Class TNFeInfNFePagdPag

        ''' <summary>
        ''' CNPJPag is text, so punctuation or leading zeros in it are written unchanged.
        ''' </summary>
        Private CNPJPagField As String
        Private CNPJPagFieldSpecified As Boolean


        Private UFPagField As String
        Private UFPagFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so a payer block contributes no child elements until at least
        ''' one value is flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.CNPJPagSpecified = False
            Me.UFPagSpecified = False
        End Sub


        Public Property CNPJPag() As String
            Get
                Return Me.CNPJPagField
            End Get
            Set(value As String)
                Me.CNPJPagField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer reads this flag to include or skip CNPJPag. The flag itself is never
        ''' written.
        ''' </summary>
        <XmlIgnore>
        Public Property CNPJPagSpecified() As Boolean
            Get
                Return Me.CNPJPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.CNPJPagFieldSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' UFPag is kept as text and is not checked against any list of codes.
        ''' </summary>
        Public Property UFPag() As String
            Get
                Return Me.UFPagField
            End Get
            Set(value As String)
                Me.UFPagField = value
            End Set
        End Property

        ''' <summary>
        ''' UFPag is written only while this is True, independently of CNPJPag.
        ''' </summary>
        <XmlIgnore>
        Public Property UFPagSpecified() As Boolean
            Get
                Return Me.UFPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.UFPagFieldSpecified = value
            End Set
        End Property

    End Class


    <ComVisible(False)>
    Partial Public Class TNFeInfNFeDetProdGCred

        ''' <summary>
        ''' The code, rate and amount are kept as three separate strings, each with its own flag, so
        ''' any subset can be written.
        ''' </summary>
        Private cCredPresumidoField As String
        Private cCredPresumidoFieldSpecified As Boolean


        Private pCredPresumidoField As String
        Private pCredPresumidoFieldSpecified As Boolean


        ''' <summary>
        ''' The amount is text, and a value such as "12.34" is emitted as those exact characters,
        ''' with no rounding or scaling.
        ''' </summary>
        Private vCredPresumidoField As String
        Private vCredPresumidoFieldSpecified As Boolean

        ''' <summary>
        ''' All three flags start False. A caller that fills cCredPresumido, pCredPresumido and
        ''' vCredPresumido must also set all three flags to get all three elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cCredPresumidoSpecified = False
            Me.pCredPresumidoSpecified = False
            Me.vCredPresumidoSpecified = False
        End Sub

        Public Property cCredPresumido() As String
            Get
                Return Me.cCredPresumidoField
            End Get
            Set(value As String)
                Me.cCredPresumidoField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag gates cCredPresumido on write and is set when that element is read.
        ''' </summary>
        <XmlIgnore>
        Public Property cCredPresumidoSpecified() As Boolean
            Get
                Return Me.cCredPresumidoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cCredPresumidoFieldSpecified = value
            End Set
        End Property

        Public Property pCredPresumido() As String
            Get
                Return Me.pCredPresumidoField
            End Get
            Set(value As String)
                Me.pCredPresumidoField = value
            End Set
        End Property

        ''' <summary>
        ''' pCredPresumido is omitted while this is False, regardless of its text.
        ''' </summary>
        <XmlIgnore>
        Public Property pCredPresumidoSpecified() As Boolean
            Get
                Return Me.pCredPresumidoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.pCredPresumidoFieldSpecified = value
            End Set
        End Property

        Public Property vCredPresumido() As String
            Get
                Return Me.vCredPresumidoField
            End Get
            Set(value As String)
                Me.vCredPresumidoField = value
            End Set
        End Property

        ''' <summary>
        ''' vCredPresumido follows the same rule, appearing only when this flag is True.
        ''' </summary>
        <XmlIgnore>
        Public Property vCredPresumidoSpecified() As Boolean
            Get
                Return Me.vCredPresumidoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.vCredPresumidoFieldSpecified = value
            End Set
        End Property

    End Class


    <ComVisible(False)>
    Partial Public Class TNFeInfNFeDetProdEmb

        ''' <summary>
        ''' Each packaging value is a string with its own flag, so text, quantity and unit are
        ''' controlled one by one.
        ''' </summary>
        Private xEmbField As String

        Private xEmbFieldSpecified As Boolean

        ''' <summary>
        ''' The volume quantity is stored as text, so "2.500" and "2.5" reach the XML differently,
        ''' exactly as set.
        ''' </summary>
        Private qVolEmbField As String

        Private qVolEmbFieldSpecified As Boolean



        Private uEmbField As String

        Private uEmbFieldSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so a new packaging object writes no child elements until
        ''' the caller opts each value in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.xEmbSpecified = False
            Me.qVolEmbSpecified = False
            Me.uEmbSpecified = False
        End Sub

        Public Property xEmb() As String
            Get
                Return Me.xEmbField
            End Get
            Set(value As String)
                Me.xEmbField = value
            End Set
        End Property

        ''' <summary>
        ''' While False, this flag omits xEmb. XmlSerializer sets it when xEmb is read.
        ''' </summary>
        <XmlIgnore>
        Public Property xEmbSpecified() As Boolean
            Get
                Return Me.xEmbFieldSpecified
            End Get
            Set(value As Boolean)
                Me.xEmbFieldSpecified = value
            End Set
        End Property

        Public Property qVolEmb() As String
            Get
                Return Me.qVolEmbField
            End Get
            Set(value As String)
                Me.qVolEmbField = value
            End Set
        End Property

        ''' <summary>
        ''' qVolEmb is gated by this flag alone, apart from xEmb and uEmb.
        ''' </summary>
        <XmlIgnore>
        Public Property qVolEmbSpecified() As Boolean
            Get
                Return Me.qVolEmbFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qVolEmbFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The unit is stored verbatim. No check ties it to qVolEmb.
        ''' </summary>
        Public Property uEmb() As String
            Get
                Return Me.uEmbField
            End Get
            Set(value As String)
                Me.uEmbField = value
            End Set
        End Property

        ''' <summary>
        ''' uEmb appears in the output only while this flag is True.
        ''' </summary>
        <XmlIgnore>
        Public Property uEmbSpecified() As Boolean
            Get
                Return Me.uEmbFieldSpecified
            End Get
            Set(value As Boolean)
                Me.uEmbFieldSpecified = value
            End Set
        End Property

    End Class

End Namespace
