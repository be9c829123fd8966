' Holds one recursosRep block for the XmlSerializer. It has the cnpjAssocDesp text, three totals
' kept as strings, the tpProcRet, nrProcRet, codSusp and codAnaCont fields, and a list of
' ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso entries. Each value has a Boolean
' partner named with the Specified suffix, which the XmlSerializer finds by naming convention.
' While the partner is False the matching element is left out of the XML, and on reading, the
' serializer sets the partner to True for each element it finds. A caller must therefore both
' assign a value and set its flag, in either order, before serializing.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep

    Private _cnpjAssocDesp As String

    Private _cnpjAssocDespSpecified As Boolean

    ''' <summary>
    ''' The totals are plain strings, so the serializer writes the assigned text exactly as given
    ''' and does no numeric conversion. Decimal places and separators are fixed by whoever fills the
    ''' object, and nothing here checks that the retained and not-retained totals add up to
    ''' vlrTotalRep.
    ''' </summary>
    Private _vlrTotalRep As String

    Private _vlrTotalRepSpecified As Boolean

    Private _vlrTotalRet As String

    Private _vlrTotalRetSpecified As Boolean

    Private _vlrTotalNRet As String

    Private _vlrTotalNRetSpecified As Boolean

    ''' <summary>
    ''' A Byte holds only 0 to 255, so converting a larger Integer into tpProcRet raises
    ''' OverflowException at assignment time, long before serialization.
    ''' </summary>
    Private _tpProcRet As Byte

    Private _tpProcRetSpecified As Boolean

    Private _nrProcRet As String

    Private _nrProcRetSpecified As Boolean

    ''' <summary>
    ''' Unsigned 64-bit, so no negative code can be stored. The default 0 is still written if
    ''' codSuspSpecified is set True without assigning a value, so the flag, not the value, marks
    ''' absence.
    ''' </summary>
    Private _codSusp As ULong

    Private _codSuspSpecified As Boolean

    Private _codAnaCont As String

    Private _codAnaContSpecified As Boolean

    ''' <summary>
    ''' Left as Nothing by the constructor, so code that adds entries must first assign a new list,
    ''' or the Add call throws NullReferenceException.
    ''' </summary>
    Private _infoRecurso As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)

    Private _infoRecursoSpecified As Boolean

    Public Sub New()
        MyBase.New()
        ' Every flag is set to False, which is also the Boolean default. A new instance therefore
        ' serializes with no child elements until individual fields are flagged.
        Me.cnpjAssocDespSpecified = False
        Me.vlrTotalRepSpecified = False
        Me.vlrTotalRetSpecified = False
        Me.vlrTotalNRetSpecified = False
        Me.tpProcRetSpecified = False
        Me.nrProcRetSpecified = False
        Me.codSuspSpecified = False
        Me.codAnaContSpecified = False
        Me.infoRecursoSpecified = False
    End Sub

    Public Property cnpjAssocDesp() As String
        Get
            Return Me._cnpjAssocDesp
        End Get
        Set(value As String)
            Me._cnpjAssocDesp = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore stops the flag from being written as an element of its own. The serializer still
    ''' reads the flag to decide whether cnpjAssocDesp is emitted, and the same pairing repeats for
    ''' every field below.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cnpjAssocDespSpecified() As Boolean
        Get
            Return Me._cnpjAssocDespSpecified
        End Get
        Set(value As Boolean)
            Me._cnpjAssocDespSpecified = value
        End Set
    End Property


    Public Property vlrTotalRep() As String
        Get
            Return Me._vlrTotalRep
        End Get
        Set(value As String)
            Me._vlrTotalRep = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRepSpecified() As Boolean
        Get
            Return Me._vlrTotalRepSpecified
        End Get
        Set(value As Boolean)
            Me._vlrTotalRepSpecified = value
        End Set
    End Property

    Public Property vlrTotalRet() As String
        Get
            Return Me._vlrTotalRet
        End Get
        Set(value As String)
            Me._vlrTotalRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalRetSpecified() As Boolean
        Get
            Return Me._vlrTotalRetSpecified
        End Get
        Set(value As Boolean)
            Me._vlrTotalRetSpecified = value
        End Set
    End Property

    Public Property vlrTotalNRet() As String
        Get
            Return Me._vlrTotalNRet
        End Get
        Set(value As String)
            Me._vlrTotalNRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrTotalNRetSpecified() As Boolean
        Get
            Return Me._vlrTotalNRetSpecified
        End Get
        Set(value As Boolean)
            Me._vlrTotalNRetSpecified = value
        End Set
    End Property

    Public Property tpProcRet() As Byte
        Get
            Return Me._tpProcRet
        End Get
        Set(value As Byte)
            Me._tpProcRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpProcRetSpecified() As Boolean
        Get
            Return Me._tpProcRetSpecified
        End Get
        Set(value As Boolean)
            Me._tpProcRetSpecified = value
        End Set
    End Property

    Public Property nrProcRet() As String
        Get
            Return Me._nrProcRet
        End Get
        Set(value As String)
            Me._nrProcRet = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrProcRetSpecified() As Boolean
        Get
            Return Me._nrProcRetSpecified
        End Get
        Set(value As Boolean)
            Me._nrProcRetSpecified = value
        End Set
    End Property

    Public Property codSusp() As ULong
        Get
            Return Me._codSusp
        End Get
        Set(value As ULong)
            Me._codSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set(value As Boolean)
            Me._codSuspSpecified = value
        End Set
    End Property

    Public Property codAnaCont() As String
        Get
            Return Me._codAnaCont
        End Get
        Set(value As String)
            Me._codAnaCont = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codAnaContSpecified() As Boolean
        Get
            Return Me._codAnaContSpecified
        End Get
        Set(value As Boolean)
            Me._codAnaContSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' There is no wrapper element, so each list item is written as its own repeated infoRecurso
    ''' element, in list order. An empty or Nothing list writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoRecurso")> _
    Public Property infoRecurso() As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)
        Get
            Return Me._infoRecurso
        End Get
        Set(value As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso))
            Me._infoRecurso = value
        End Set
    End Property

    ''' <summary>
    ''' While this flag is False, the serializer leaves out the infoRecurso elements even when the
    ''' list holds items. The caller must set it True after filling the list.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoRecursoSpecified() As Boolean
        Get
            Return Me._infoRecursoSpecified
        End Get
        Set(value As Boolean)
            Me._infoRecursoSpecified = value
        End Set
    End Property

End Class

End Namespace
