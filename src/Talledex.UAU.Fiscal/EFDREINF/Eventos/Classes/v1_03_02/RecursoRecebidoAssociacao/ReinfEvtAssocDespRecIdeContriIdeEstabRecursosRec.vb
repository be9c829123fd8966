' Holds one received-resource entry for XML output: cnpjOrigRecurso, three totals kept as strings,
' process fields, a ULong code, codAnaCont and a list of detail items. Every member follows the
' XmlSerializer "Specified" convention, so an element is emitted only when its companion flag is
' True, and the constructor sets all nine flags False. A caller filling this object must set each
' value and its flag; setting only the value leaves the element out of the XML.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRecebidoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec

        Private _cnpjOrigRecurso As String
        Private _cnpjOrigRecursoSpecified As Boolean

        ''' <summary>
        ''' Amounts are strings, so the serializer writes them character for character; decimal
        ''' separator, number of digits and any rounding are decided by whoever sets the value, not
        ''' by this class.
        ''' </summary>
        Private _vlrTotalRec As String
        Private _vlrTotalRecSpecified As Boolean

        ''' <summary>
        ''' No code here checks how vlrTotalRec, vlrTotalRet and vlrTotalNRet relate to each other;
        ''' totals that do not add up are written exactly as given.
        ''' </summary>
        Private _vlrTotalRet As String
        Private _vlrTotalRetSpecified As Boolean

        Private _vlrTotalNRet As String
        Private _vlrTotalNRetSpecified As Boolean

        ''' <summary>
        ''' Byte holds 0 to 255; with tpProcRetSpecified False the value is skipped when
        ''' serializing, even if it was set.
        ''' </summary>
        Private _tpProcRet As Byte
        Private _tpProcRetSpecified As Boolean

        Private _nrProcRet As String
        Private _nrProcRetSpecified As Boolean

        ''' <summary>
        ''' ULong takes 0 through 18446744073709551615 and is written as plain decimal digits, so a
        ''' code supplied with leading zeros, such as 00123, comes out as 123.
        ''' </summary>
        Private _codSusp As ULong
        Private _codSuspSpecified As Boolean

        Private _codAnaCont As String
        Private _codAnaContSpecified As Boolean

        ''' <summary>
        ''' This is Nothing until the caller assigns a list; the XmlElement attribute on the
        ''' property writes each item as its own repeated infoRecurso element with no wrapping
        ''' element.
        ''' </summary>
        Private _infoRecurso As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
        Private _infoRecursoSpecified As Boolean


        Public Sub New()
            MyBase.New()
            Me.cnpjOrigRecursoSpecified = False
            Me.vlrTotalRecSpecified = False
            Me.vlrTotalRetSpecified = False
            Me.vlrTotalNRetSpecified = False
            Me.tpProcRetSpecified = False
            Me.nrProcRetSpecified = False
            Me.codSuspSpecified = False
            Me.codAnaContSpecified = False
            Me.infoRecursoSpecified = False
        End Sub


        ''' <summary>
        ''' cnpjOrigRecurso is stored exactly as given; no check of length, digits or punctuation
        ''' happens before it is written.
        ''' </summary>
        Public Property cnpjOrigRecurso As String
            Get
                Return Me._cnpjOrigRecurso
            End Get
            Set(value As String)
                Me._cnpjOrigRecurso = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer finds it only by its
        ''' name, so renaming either member of the pair silently breaks the link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjOrigRecursoSpecified As Boolean
            Get
                Return Me._cnpjOrigRecursoSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjOrigRecursoSpecified = value
            End Set
        End Property


        Public Property vlrTotalRec As String
            Get
                Return Me._vlrTotalRec
            End Get
            Set(value As String)
                Me._vlrTotalRec = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRecSpecified As Boolean
            Get
                Return Me._vlrTotalRecSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRecSpecified = value
            End Set
        End Property


        Public Property vlrTotalRet As String
            Get
                Return Me._vlrTotalRet
            End Get
            Set(value As String)
                Me._vlrTotalRet = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetSpecified As Boolean
            Get
                Return Me._vlrTotalRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRetSpecified = value
            End Set
        End Property


        Public Property vlrTotalNRet As String
            Get
                Return Me._vlrTotalNRet
            End Get
            Set(value As String)
                Me._vlrTotalNRet = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetSpecified As Boolean
            Get
                Return Me._vlrTotalNRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalNRetSpecified = value
            End Set
        End Property


        Public Property tpProcRet As Byte
            Get
                Return Me._tpProcRet
            End Get
            Set(value As Byte)
                Me._tpProcRet = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetSpecified As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcRetSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' This is a plain string, so no length or format is enforced before nrProcRet is written.
        ''' </summary>
        Public Property nrProcRet As String
            Get
                Return Me._nrProcRet
            End Get
            Set(value As String)
                Me._nrProcRet = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetSpecified As Boolean
            Get
                Return Me._nrProcRetSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcRetSpecified = value
            End Set
        End Property


        Public Property codSusp As ULong
            Get
                Return Me._codSusp
            End Get
            Set(value As ULong)
                Me._codSusp = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property


        Public Property codAnaCont As String
            Get
                Return Me._codAnaCont
            End Get
            Set(value As String)
                Me._codAnaCont = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codAnaContSpecified As Boolean
            Get
                Return Me._codAnaContSpecified
            End Get
            Set(value As Boolean)
                Me._codAnaContSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' Because infoRecursoSpecified governs the whole list, a filled list is still dropped from
        ''' the output unless that flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoRecurso")> _
        Public Property infoRecurso As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
            Get
                Return Me._infoRecurso
            End Get
            Set(value As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso))
                Me._infoRecurso = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoRecursoSpecified As Boolean
            Get
                Return Me._infoRecursoSpecified
            End Get
            Set(value As Boolean)
                Me._infoRecursoSpecified = value
            End Set
        End Property

    End Class

End Namespace
