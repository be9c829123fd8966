' Holds cargo totals: counts of CT-e, NF-e and MDF-e documents, the cargo value, a unit code and
' the quantity. Every amount is a String, so the caller formats numbers before assigning them and
' the serializer writes them verbatim; the unit code alone is an enum. Each member is optional to
' XmlSerializer through its Specified flag, all False under New(), so only members whose flags
' were raised are written and, when reading, the flags of the elements found are raised.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    ''' <summary>
    ''' Total da Carga (Quando não for possível totalizar por UN de medida, informar apenas
    ''' quantidade em peso (01)).
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Class TMDFeInfMDFeTot

        ''' <summary>
        ''' Counts are kept as text, so no arithmetic or range check happens here; Option Strict Off
        ''' lets an Integer be assigned and stored as its decimal string, for example 3 becomes "3".
        ''' </summary>
        Private _qCTe As String
        Private _qCTeSpecified As Boolean

        Private _qNFe As String
        Private _qNFeSpecified As Boolean

        Private _qMDFe As String
        Private _qMDFeSpecified As Boolean

        Private _vCarga As String
        Private _vCargaSpecified As Boolean

        ''' <summary>
        ''' cUnid is an enum value that always holds a member, so cUnidSpecified alone decides
        ''' whether the unit element is emitted.
        ''' </summary>
        Private _cUnid As TMDFeInfMDFeTotCUnid
        Private _cUnidSpecified As Boolean

        Private _qCarga As String
        Private _qCargaSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.qCTeSpecified = False
            Me.qNFeSpecified = False
            Me.qMDFeSpecified = False
            Me.vCargaSpecified = False
            Me.cUnidSpecified = False
            Me.qCargaSpecified = False
        End Sub

        ''' <summary>
        ''' New(True) raises all six flags; any total that stays unfilled is still flagged, so lower
        ''' its flag before serializing.
        ''' </summary>
        Public Sub New(specified As Boolean)
            MyBase.New()
            Me.qCTeSpecified = specified
            Me.qNFeSpecified = specified
            Me.qMDFeSpecified = specified
            Me.vCargaSpecified = specified
            Me.cUnidSpecified = specified
            Me.qCargaSpecified = specified
        End Sub

        ''' <summary>
        ''' Quantidade total de CT-e
        ''' </summary>
        Public Property qCTe() As String
            Get
                Return Me._qCTe
            End Get
            Set(value As String)
                Me._qCTe = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property qCTeSpecified() As Boolean
            Get
                Return Me._qCTeSpecified
            End Get
            Set(value As Boolean)
                Me._qCTeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Informar a quantidade total de NF-e.
        ''' </summary>
        Public Property qNFe() As String
            Get
                Return Me._qNFe
            End Get
            Set(value As String)
                Me._qNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property qNFeSpecified() As Boolean
            Get
                Return Me._qNFeSpecified
            End Get
            Set(value As Boolean)
                Me._qNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Informar a quantidade total de MDF-e posteriores vinculados.
        ''' </summary>
        Public Property qMDFe() As String
            Get
                Return Me._qMDFe
            End Get
            Set(value As String)
                Me._qMDFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property qMDFeSpecified() As Boolean
            Get
                Return Me._qMDFeSpecified
            End Get
            Set(value As Boolean)
                Me._qMDFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Valor total da carga/mercadoria transportada.
        ''' </summary>
        Public Property vCarga() As String
            Get
                Return Me._vCarga
            End Get
            Set(value As String)
                ' The string is written unchanged; a Decimal assigned under Option Strict Off is
                ' converted with the current culture, so 1234.5 becomes "1234,5" on a thread whose
                ' culture uses a comma separator.
                Me._vCarga = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property vCargaSpecified() As Boolean
            Get
                Return Me._vCargaSpecified
            End Get
            Set(value As Boolean)
                Me._vCargaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Código da Unidade de Medida do Peso
        ''' </summary>
        Public Property cUnid() As TMDFeInfMDFeTotCUnid
            Get
                Return Me._cUnid
            End Get
            Set(value As TMDFeInfMDFeTotCUnid)
                ' Setting the unit leaves cUnidSpecified untouched; raise it as well or the unit
                ' element is omitted.
                Me._cUnid = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property cUnidSpecified() As Boolean
            Get
                Return Me._cUnidSpecified
            End Get
            Set(value As Boolean)
                Me._cUnidSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Peso Total da Carga
        ''' </summary>
        Public Property qCarga() As String
            Get
                Return Me._qCarga
            End Get
            Set(value As String)
                ' Like vCarga, the quantity goes out as assigned, so its decimal separator and
                ' digit count are fixed by the caller.
                Me._qCarga = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property qCargaSpecified() As Boolean
            Get
                Return Me._qCargaSpecified
            End Get
            Set(value As Boolean)
                ' Final flag; the serializer sets it True on reading only when a qCarga element is
                ' present.
                Me._qCargaSpecified = value
            End Set
        End Property

    End Class

End Namespace
