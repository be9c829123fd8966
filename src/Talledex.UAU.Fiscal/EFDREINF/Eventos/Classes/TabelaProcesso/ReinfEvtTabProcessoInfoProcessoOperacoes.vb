' Holds the data for the inclusion, alteration and exclusion of a process in the evtTabProcesso
' event, laid out so that XmlSerializer can write it to XML and read it back in that schema's
' namespace. Each operation class holds one ideProcesso object of its own type. Alteration also
' carries a novaValidade period. The ideProcesso types for inclusion and alteration nest lists of
' infoSusp entries and an optional dadosProcJud block, while the exclusion one has only
' identifying fields. No member has a Specified flag, so Byte and Date values are always written
' and reference members are left out only while they are Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.TabelaProcesso

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoInclusao

        ''' <summary>
        ''' The inclusion's only child. While it is Nothing, XmlSerializer writes no ideProcesso
        ''' element at all.
        ''' </summary>
        Private _ideProcesso As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcesso

        Public Property ideProcesso() As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcesso
            Get
                Return Me._ideProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcesso)
                Me._ideProcesso = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoAlteracao

        ''' <summary>
        ''' Has the same members as the inclusion's ideProcesso type, but it is a separate class.
        ''' Values cannot be assigned across the two types, and a change to one class does not carry
        ''' over to the other.
        ''' </summary>
        Private _ideProcesso As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso

        ''' <summary>
        ''' This is the only member that alteration has and inclusion lacks. It stays Nothing until
        ''' assigned, and then it is left out of the output.
        ''' </summary>
        Private _novaValidade As TPeriodoValidade

        Public Property ideProcesso() As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso
            Get
                Return Me._ideProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso)
                Me._ideProcesso = value
            End Set
        End Property

        ''' <summary>
        ''' No Order is set on these elements, so the written sequence follows the order reflection
        ''' reports for the properties, which in practice is ideProcesso and then novaValidade.
        ''' Reordering these declarations can change the XML.
        ''' </summary>
        Public Property novaValidade() As TPeriodoValidade
            Get
                Return Me._novaValidade
            End Get
            Set(ByVal value As TPeriodoValidade)
                Me._novaValidade = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoExclusao

        ''' <summary>
        ''' An exclusion carries only the identifying ideProcesso. It has no validity period and no
        ''' suspension or judicial data.
        ''' </summary>
        Private _ideProcesso As ReinfEvtTabProcessoInfoProcessoExclusaoIdeProcesso

        Public Property ideProcesso() As ReinfEvtTabProcessoInfoProcessoExclusaoIdeProcesso
            Get
                Return Me._ideProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoExclusaoIdeProcesso)
                Me._ideProcesso = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcesso

        ''' <summary>
        ''' Byte is a value type with no Specified flag, so tpProc is always written, as 0 when it
        ''' was never assigned. Converting a wider number outside 0 to 255 into this field fails
        ''' before the value is stored.
        ''' </summary>
        Private _tpProc As Byte

        ''' <summary>
        ''' A Nothing value drops the element, while an empty string writes an empty element.
        ''' </summary>
        Private _nrProc As String

        ''' <summary>
        ''' iniValid and fimValid are plain strings, so no period format is checked before they are
        ''' written. If fimValid is left as Nothing, no fimValid element appears.
        ''' </summary>
        Private _iniValid As String

        Private _fimValid As String

        ''' <summary>
        ''' Like tpProc, this is always written and defaults to 0.
        ''' </summary>
        Private _indAutoria As Byte

        ''' <summary>
        ''' Starts as an empty list so callers can call Add directly. An empty list produces no
        ''' infoSusp elements.
        ''' </summary>
        Private _infoSusp As New List(Of ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoInfoSusp)

        ''' <summary>
        ''' Nothing by default, so the element is omitted until an instance is assigned.
        ''' </summary>
        Private _dadosProcJud As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoDadosProcJud

        Public Property tpProc() As Byte
            Get
                Return Me._tpProc
            End Get
            Set(ByVal value As Byte)
                Me._tpProc = value
            End Set
        End Property

        Public Property nrProc() As String
            Get
                Return Me._nrProc
            End Get
            Set(ByVal value As String)
                Me._nrProc = value
            End Set
        End Property

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        Public Property indAutoria() As Byte
            Get
                Return Me._indAutoria
            End Get
            Set(ByVal value As Byte)
                Me._indAutoria = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElement on a list, each item becomes its own infoSusp element directly under
        ''' ideProcesso, with no wrapping element. Three items give three sibling infoSusp elements.
        ''' If the list is replaced with Nothing, nothing is written, and code that later adds to it
        ''' must first assign a new list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoSusp")>
        Public Property infoSusp() As List(Of ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoInfoSusp)
            Get
                Return Me._infoSusp
            End Get
            Set(ByVal value As List(Of ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoInfoSusp))
                Me._infoSusp = value
            End Set
        End Property

        ''' <summary>
        ''' Optional block. It is written only when a non-Nothing instance is assigned.
        ''' </summary>
        Public Property dadosProcJud() As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoDadosProcJud
            Get
                Return Me._dadosProcJud
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoDadosProcJud)
                Me._dadosProcJud = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso

        ''' <summary>
        ''' Same fields and defaults as the inclusion version: Byte members are always written, and
        ''' string and object members are written only when they are not Nothing.
        ''' </summary>
        Private _tpProc As Byte

        Private _nrProc As String

        Private _iniValid As String

        Private _fimValid As String

        Private _indAutoria As Byte

        ''' <summary>
        ''' Also starts empty and is written as repeated infoSusp elements, one per item.
        ''' </summary>
        Private _infoSusp As New List(Of ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoInfoSusp)

        Private _dadosProcJud As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoDadosProcJud

        Public Property tpProc() As Byte
            Get
                Return Me._tpProc
            End Get
            Set(ByVal value As Byte)
                Me._tpProc = value
            End Set
        End Property

        Public Property nrProc() As String
            Get
                Return Me._nrProc
            End Get
            Set(ByVal value As String)
                Me._nrProc = value
            End Set
        End Property

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property

        Public Property indAutoria() As Byte
            Get
                Return Me._indAutoria
            End Get
            Set(ByVal value As Byte)
                Me._indAutoria = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("infoSusp")>
        Public Property infoSusp() As List(Of ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoInfoSusp)
            Get
                Return Me._infoSusp
            End Get
            Set(ByVal value As List(Of ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoInfoSusp))
                Me._infoSusp = value
            End Set
        End Property

        ''' <summary>
        ''' This uses the alteration-specific dadosProcJud type, so an inclusion instance cannot be
        ''' assigned here.
        ''' </summary>
        Public Property dadosProcJud() As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoDadosProcJud
            Get
                Return Me._dadosProcJud
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoDadosProcJud)
                Me._dadosProcJud = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoExclusaoIdeProcesso

        ''' <summary>
        ''' Holds only the four identifying fields, with no indAutoria, infoSusp or dadosProcJud.
        ''' </summary>
        Private _tpProc As Byte

        Private _nrProc As String

        Private _iniValid As String

        Private _fimValid As String

        ''' <summary>
        ''' Always written, as 0 if unset, because there is no Specified flag.
        ''' </summary>
        Public Property tpProc() As Byte
            Get
                Return Me._tpProc
            End Get
            Set(ByVal value As Byte)
                Me._tpProc = value
            End Set
        End Property

        Public Property nrProc() As String
            Get
                Return Me._nrProc
            End Get
            Set(ByVal value As String)
                Me._nrProc = value
            End Set
        End Property

        Public Property iniValid() As String
            Get
                Return Me._iniValid
            End Get
            Set(ByVal value As String)
                Me._iniValid = value
            End Set
        End Property

        ''' <summary>
        ''' Both validity fields are unchecked strings here as well, and each is dropped while it is
        ''' Nothing.
        ''' </summary>
        Public Property fimValid() As String
            Get
                Return Me._fimValid
            End Get
            Set(ByVal value As String)
                Me._fimValid = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoInfoSusp

        ''' <summary>
        ''' codSusp, indSusp and indDeposito are strings written exactly as given. Any of them left
        ''' as Nothing is omitted.
        ''' </summary>
        Private _codSusp As String

        Private _indSusp As String

        ''' <summary>
        ''' Date is a value type, so a suspension entry whose date was never set still writes
        ''' dtDecisao, using Date.MinValue as its year, month and day.
        ''' </summary>
        Private _dtDecisao As Date

        Private _indDeposito As String

        Public Property codSusp() As String
            Get
                Return Me._codSusp
            End Get
            Set(ByVal value As String)
                Me._codSusp = value
            End Set
        End Property

        Public Property indSusp() As String
            Get
                Return Me._indSusp
            End Get
            Set(ByVal value As String)
                Me._indSusp = value
            End Set
        End Property

        ''' <summary>
        ''' The XML date type keeps only the calendar part. A value holding a time of 14:30 is
        ''' written with its year, month and day only, and reading it back gives midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtDecisao() As Date
            Get
                Return Me._dtDecisao
            End Get
            Set(ByVal value As Date)
                Me._dtDecisao = value
            End Set
        End Property

        Public Property indDeposito() As String
            Get
                Return Me._indDeposito
            End Get
            Set(ByVal value As String)
                Me._indDeposito = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoDadosProcJud

        ''' <summary>
        ''' All three are strings written as given. Each is omitted while Nothing, and none is
        ''' checked for length or content.
        ''' </summary>
        Private _ufVara As String

        Private _codMunic As String

        Private _idVara As String

        Public Property ufVara() As String
            Get
                Return Me._ufVara
            End Get
            Set(ByVal value As String)
                Me._ufVara = value
            End Set
        End Property

        Public Property codMunic() As String
            Get
                Return Me._codMunic
            End Get
            Set(ByVal value As String)
                Me._codMunic = value
            End Set
        End Property

        Public Property idVara() As String
            Get
                Return Me._idVara
            End Get
            Set(ByVal value As String)
                Me._idVara = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoInfoSusp

        ''' <summary>
        ''' Same shape and defaults as the inclusion infoSusp entry, but it belongs to the
        ''' alteration's own list type.
        ''' </summary>
        Private _codSusp As String

        Private _indSusp As String

        ''' <summary>
        ''' Defaults to Date.MinValue and is written even when never set, as in the inclusion entry.
        ''' </summary>
        Private _dtDecisao As Date

        Private _indDeposito As String

        Public Property codSusp() As String
            Get
                Return Me._codSusp
            End Get
            Set(ByVal value As String)
                Me._codSusp = value
            End Set
        End Property

        Public Property indSusp() As String
            Get
                Return Me._indSusp
            End Get
            Set(ByVal value As String)
                Me._indSusp = value
            End Set
        End Property

        ''' <summary>
        ''' Only the date part is serialized, so any time of day is lost on a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtDecisao() As Date
            Get
                Return Me._dtDecisao
            End Get
            Set(ByVal value As Date)
                Me._dtDecisao = value
            End Set
        End Property

        Public Property indDeposito() As String
            Get
                Return Me._indDeposito
            End Get
            Set(ByVal value As String)
                Me._indDeposito = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>
    Public Class ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoDadosProcJud

        ''' <summary>
        ''' The alteration's judicial-data block. It mirrors the inclusion one field for field, with
        ''' no shared base class.
        ''' </summary>
        Private _ufVara As String

        Private _codMunic As String

        Private _idVara As String

        Public Property ufVara() As String
            Get
                Return Me._ufVara
            End Get
            Set(ByVal value As String)
                Me._ufVara = value
            End Set
        End Property

        Public Property codMunic() As String
            Get
                Return Me._codMunic
            End Get
            Set(ByVal value As String)
                Me._codMunic = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other strings in this block, idVara is omitted while Nothing and written
        ''' verbatim otherwise.
        ''' </summary>
        Public Property idVara() As String
            Get
                Return Me._idVara
            End Get
            Set(ByVal value As String)
                Me._idVara = value
            End Set
        End Property
    End Class
End Namespace
