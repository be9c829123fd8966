' Defines the XML shape of a prospect import batch and of the reply to it, built for XmlSerializer
' in the namespace set on the root types. LoteProspect is the batch root: it carries versao as an
' attribute and repeats one ProspectImp element per prospect. Each ProspectImp bundles the
' prospect's main record, its personal data, and wrapped lists of documents, phones and
' dependents. RetornoLote is a separate root for the reply, with a success flag and a list of
' error texts. The parameterless constructors of LoteProspect, ProspectImp and RetornoLote
' pre-create their child objects and lists, so callers can fill a new batch with Add calls.
' Optional enum and Boolean values in PessoasFisica are written only when their paired Specified
' flag is True.
Imports System.Xml.Serialization
Imports System.Xml

Namespace Prospects.ImportacaoProspect
''' <summary>
''' Root element of an import batch. ComClass exposes it to COM clients, which need the public
''' parameterless constructor below; XmlSerializer also uses that constructor when it reads a batch.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.erp.example", IsNullable:=False)>
<ComClass()>
Public Class LoteProspect
    Implements IDisposable

    ''' <summary>
    ''' Backing list for the repeated ProspectImp elements. The constructor creates it, but the
    ''' public setter can later replace it, including with Nothing.
    ''' </summary>
    Private _ProspectImp As List(Of ProspectImp)

    Private _versao As String

    ''' <summary>
    ''' Only Dispose(Boolean) reads or sets this flag.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' XmlElement on a list with no XmlArray writes each item as a ProspectImp element directly
    ''' under the root, with no wrapper element. The Documentos, Telefones and Dependentes lists of
    ''' ProspectImp are wrapped instead.
    ''' </summary>
    <XmlElement("ProspectImp", Order:=0)>
    Public Property ProspectImp As List(Of ProspectImp)
        Get
            Return Me._ProspectImp
        End Get
        Set(ByVal value As List(Of ProspectImp))
            Me._ProspectImp = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Starts with an empty list, so callers can call Add at once. An empty list serializes to
        ' no ProspectImp elements at all.
        Me.ProspectImp = New List(Of ProspectImp)()
    End Sub

    ''' <summary>
    ''' Written as an attribute of the root element rather than as a child element, and left out
    ''' when it is Nothing.
    ''' </summary>
    <XmlAttribute()>
    Public Property versao As String
        Get
            Return Me._versao
        End Get
        Set(value As String)
            Me._versao = value
        End Set
    End Property

    ''' <summary>
    ''' The If block is empty, so disposal frees nothing and leaves the list as it is. It only
    ''' records that Dispose ran, and repeat calls just set the flag again.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' IDisposable entry point. It routes to Dispose(True) and then tells the GC not to run a
    ''' finalizer for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' One prospect in a batch. Child elements are written following the Order values 0 to 4 (Prospect,
''' PessoasFisica, Documentos, Telefones, Dependentes), and input is read expecting that same
''' sequence.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.erp.example", IsNullable:=False)>
<ComClass()>
Public Class ProspectImp
    Implements IDisposable

    Private _Prospect As ProspectImpInfo

    Private _PessoasFisica As PessoasFisica

    Private _Documentos As List(Of ProspectDocImpInfo)

    Private _Telefones As List(Of ProspectTelImpInfo)

    Private _Dependentes As List(Of DependenteImpInfo)

    Private disposedValue As Boolean

    ''' <summary>
    ''' Pre-creates all five children, so a new prospect serializes its Prospect and PessoasFisica
    ''' elements and its lists can take Add calls directly. The public setters can still put Nothing
    ''' back.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Dependentes = New List(Of DependenteImpInfo)()
        Me.Telefones = New List(Of ProspectTelImpInfo)()
        Me.Documentos = New List(Of ProspectDocImpInfo)()
        Me.PessoasFisica = New PessoasFisica()
        Me.Prospect = New ProspectImpInfo()
    End Sub

    ''' <summary>
    ''' Order 0 puts the main prospect record first inside each ProspectImp element.
    ''' </summary>
    <XmlElementAttribute(Order:=0)>
    Public Property Prospect As ProspectImpInfo
        Get
            Return Me._Prospect
        End Get
        Set(value As ProspectImpInfo)
            Me._Prospect = value
        End Set
    End Property

    <XmlElementAttribute(Order:=1)>
    Public Property PessoasFisica As PessoasFisica
        Get
            Return Me._PessoasFisica
        End Get
        Set(value As PessoasFisica)
            Me._PessoasFisica = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArray wraps the items in a Documentos element, and each item is written as a
    ''' ProspectDocImpInfo element. With IsNullable False, no xsi:nil marker is written for Nothing
    ''' items.
    ''' </summary>
    <XmlArrayAttribute(Order:=2),
     XmlArrayItemAttribute("ProspectDocImpInfo", IsNullable:=False)>
    Public Property Documentos As List(Of ProspectDocImpInfo)
        Get
            Return Me._Documentos
        End Get
        Set(value As List(Of ProspectDocImpInfo))
            Me._Documentos = value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapping as Documentos: a Telefones element holds one ProspectTelImpInfo element per
    ''' phone, placed after the documents by Order 3.
    ''' </summary>
    <XmlArrayAttribute(Order:=3),
     XmlArrayItemAttribute("ProspectTelImpInfo", IsNullable:=False)>
    Public Property Telefones As List(Of ProspectTelImpInfo)
        Get
            Return Me._Telefones
        End Get
        Set(value As List(Of ProspectTelImpInfo))
            Me._Telefones = value
        End Set
    End Property

    ''' <summary>
    ''' Last child by Order 4: a Dependentes wrapper with one DependenteImpInfo element per item.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=4),
     System.Xml.Serialization.XmlArrayItemAttribute("DependenteImpInfo", IsNullable:=False)>
    Public Property Dependentes As List(Of DependenteImpInfo)
        Get
            Return Me._Dependentes
        End Get
        Set(value As List(Of DependenteImpInfo))
            Me._Dependentes = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as LoteProspect. It only records disposal and leaves the child objects and
    ''' lists untouched.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' Main record of a prospect. The class has no XML attributes, so each public property becomes a
''' child element named after the property. All values except Tipo_ppt are plain text, so dates,
''' postal codes and document numbers are neither checked nor converted here.
''' </summary>
Public Class ProspectImpInfo

    Private num_pptField As String

    Private nome_pptField As String

    ''' <summary>
    ''' Has no Tipo_pptSpecified companion, so this enum is written even when it was never assigned.
    ''' In that case it holds the default value of the enum type.
    ''' </summary>
    Private tipo_pptField As TPesFisJur

    Private cPF_pptField As String

    ''' <summary>
    ''' A string rather than a date, so the text the caller puts here is what appears in the XML.
    ''' </summary>
    Private dataNasc_pptField As String

    Private ender_pptField As String

    Private setor_pptField As String

    Private cidade_pptField As String

    Private uF_pptField As String

    Private cEP_pptField As String

    Private email_pptField As String

    Private numCcm_pptField As String

    Private contato_pptField As String

    Private codDvg_pptField As String

    Private numLca_pptField As String

    Private numEnd_pptField As String

    Public Property Num_ppt As String
        Get
            Return Me.num_pptField
        End Get
        Set(value As String)
            Me.num_pptField = value
        End Set
    End Property

    Public Property Nome_ppt As String
        Get
            Return Me.nome_pptField
        End Get
        Set(value As String)
            Me.nome_pptField = value
        End Set
    End Property

    Public Property Tipo_ppt As TPesFisJur
        Get
            Return Me.tipo_pptField
        End Get
        Set(value As TPesFisJur)
            Me.tipo_pptField = value
        End Set
    End Property

    Public Property CPF_ppt As String
        Get
            Return Me.cPF_pptField
        End Get
        Set(value As String)
            Me.cPF_pptField = value
        End Set
    End Property

    Public Property DataNasc_ppt As String
        Get
            Return Me.dataNasc_pptField
        End Get
        Set(value As String)
            Me.dataNasc_pptField = value
        End Set
    End Property

    Public Property Ender_ppt As String
        Get
            Return Me.ender_pptField
        End Get
        Set(value As String)
            Me.ender_pptField = value
        End Set
    End Property

    Public Property Setor_ppt As String
        Get
            Return Me.setor_pptField
        End Get
        Set(value As String)
            Me.setor_pptField = value
        End Set
    End Property

    Public Property Cidade_ppt As String
        Get
            Return Me.cidade_pptField
        End Get
        Set(value As String)
            Me.cidade_pptField = value
        End Set
    End Property

    Public Property UF_ppt As String
        Get
            Return Me.uF_pptField
        End Get
        Set(value As String)
            Me.uF_pptField = value
        End Set
    End Property

    Public Property CEP_ppt As String
        Get
            Return Me.cEP_pptField
        End Get
        Set(value As String)
            Me.cEP_pptField = value
        End Set
    End Property

    Public Property Email_ppt As String
        Get
            Return Me.email_pptField
        End Get
        Set(value As String)
            Me.email_pptField = value
        End Set
    End Property

    Public Property NumCcm_ppt As String
        Get
            Return Me.numCcm_pptField
        End Get
        Set(value As String)
            Me.numCcm_pptField = value
        End Set
    End Property

    Public Property Contato_ppt As String
        Get
            Return Me.contato_pptField
        End Get
        Set(value As String)
            Me.contato_pptField = value
        End Set
    End Property


    Public Property CodDvg_ppt As String
        Get
            Return Me.codDvg_pptField
        End Get
        Set(value As String)
            Me.codDvg_pptField = value
        End Set
    End Property


    Public Property NumLca_ppt As String
        Get
            Return Me.numLca_pptField
        End Get
        Set(value As String)
            Me.numLca_pptField = value
        End Set
    End Property

    Public Property NumEnd_ppt As String
        Get
            Return Me.numEnd_pptField
        End Get
        Set(value As String)
            Me.numEnd_pptField = value
        End Set
    End Property

End Class

''' <summary>
''' Personal and employment details of an individual prospect. Sexo_ppf, EstCiv_ppf,
''' RegCasamento_ppf and UniaoEstavel_ppf each have a companion Specified property that
''' XmlSerializer checks by name. The value is written only when its flag is True, and reading sets
''' the flag to True when the element is present. TipoEndEmp_ppf has no such flag.
''' </summary>
Public Class PessoasFisica

    Private numPpt_ppfField As String

    Private sexo_ppfField As TSexo

    ''' <summary>
    ''' The caller must set this to True alongside Sexo_ppf, otherwise the sex element is left out
    ''' of the output even though a value was assigned.
    ''' </summary>
    Private sexo_ppfFieldSpecified As Boolean

    Private estCiv_ppfField As TEstadoCivil

    ''' <summary>
    ''' Controls whether EstCiv_ppf is emitted, as the flag above does for Sexo_ppf.
    ''' </summary>
    Private estCiv_ppfFieldSpecified As Boolean

    Private regCasamento_ppfField As LoteProspectProspectImpPessoasFisicaRegCasamento_ppf

    ''' <summary>
    ''' Controls whether RegCasamento_ppf is emitted. Without it, an assigned value is silently
    ''' dropped on write.
    ''' </summary>
    Private regCasamento_ppfFieldSpecified As Boolean

    Private mae_ppfField As String

    Private pai_ppfField As String

    Private numPro_ppfField As String

    ''' <summary>
    ''' Income is kept as text, so no number format or currency rule is applied here; Moeda_ppf is a
    ''' separate text value.
    ''' </summary>
    Private renda_ppfField As String

    Private moeda_ppfField As String

    Private nomeEmp_ppfField As String

    Private enderEmp_ppfField As String

    Private referEndEmp_ppfField As String

    Private cargo_ppfField As String

    Private codigoNacao_ppfField As String

    Private refPessoal1_ppfField As String

    Private refPessoal1DDD_ppfField As String

    Private refPessoal1Fone_ppfField As String

    Private refPessoal2_ppfField As String

    Private refPessoal2DDD_ppfField As String

    Private refPessoal2Fone_ppfField As String

    Private setorEmp_ppfField As String

    Private cidadeEmp_ppfField As String

    Private ufEmp_ppfField As String

    Private cepEmp_ppfField As String

    ''' <summary>
    ''' This Boolean only has meaning together with uniaoEstavel_ppfFieldSpecified. False with the
    ''' flag off means the element is absent, while False with the flag on is written as false.
    ''' </summary>
    Private uniaoEstavel_ppfField As Boolean

    Private uniaoEstavel_ppfFieldSpecified As Boolean

    Private tipoEndEmp_ppfField As LoteProspectProspectImpPessoasFisicaTipoEndEmp_ppf

    Private codEmp_ppfField As String

    Public Property NumPpt_ppf As String
        Get
            Return Me.numPpt_ppfField
        End Get
        Set(value As String)
            Me.numPpt_ppfField = value
        End Set
    End Property

    Public Property Sexo_ppf As TSexo
        Get
            Return Me.sexo_ppfField
        End Get
        Set(value As TSexo)
            Me.sexo_ppfField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag from becoming an element of its own; the serializer still uses it
    ''' by name to decide whether Sexo_ppf is emitted.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property Sexo_ppfSpecified As Boolean
        Get
            Return Me.sexo_ppfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sexo_ppfFieldSpecified = value
        End Set
    End Property

    Public Property EstCiv_ppf As TEstadoCivil
        Get
            Return Me.estCiv_ppfField
        End Get
        Set(value As TEstadoCivil)
            Me.estCiv_ppfField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property EstCiv_ppfSpecified As Boolean
        Get
            Return Me.estCiv_ppfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.estCiv_ppfFieldSpecified = value
        End Set
    End Property

    Public Property RegCasamento_ppf As LoteProspectProspectImpPessoasFisicaRegCasamento_ppf
        Get
            Return Me.regCasamento_ppfField
        End Get
        Set(value As LoteProspectProspectImpPessoasFisicaRegCasamento_ppf)
            Me.regCasamento_ppfField = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property RegCasamento_ppfSpecified As Boolean
        Get
            Return Me.regCasamento_ppfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.regCasamento_ppfFieldSpecified = value
        End Set
    End Property

    Public Property Mae_ppf As String
        Get
            Return Me.mae_ppfField
        End Get
        Set(value As String)
            Me.mae_ppfField = value
        End Set
    End Property

    Public Property Pai_ppf As String
        Get
            Return Me.pai_ppfField
        End Get
        Set(value As String)
            Me.pai_ppfField = value
        End Set
    End Property

    Public Property NumPro_ppf As String
        Get
            Return Me.numPro_ppfField
        End Get
        Set(value As String)
            Me.numPro_ppfField = value
        End Set
    End Property

    Public Property Renda_ppf As String
        Get
            Return Me.renda_ppfField
        End Get
        Set(value As String)
            Me.renda_ppfField = value
        End Set
    End Property

    Public Property Moeda_ppf As String
        Get
            Return Me.moeda_ppfField
        End Get
        Set(value As String)
            Me.moeda_ppfField = value
        End Set
    End Property

    Public Property NomeEmp_ppf As String
        Get
            Return Me.nomeEmp_ppfField
        End Get
        Set(value As String)
            Me.nomeEmp_ppfField = value
        End Set
    End Property

    Public Property EnderEmp_ppf As String
        Get
            Return Me.enderEmp_ppfField
        End Get
        Set(value As String)
            Me.enderEmp_ppfField = value
        End Set
    End Property

    Public Property ReferEndEmp_ppf As String
        Get
            Return Me.referEndEmp_ppfField
        End Get
        Set(value As String)
            Me.referEndEmp_ppfField = value
        End Set
    End Property

    Public Property Cargo_ppf As String
        Get
            Return Me.cargo_ppfField
        End Get
        Set(value As String)
            Me.cargo_ppfField = value
        End Set
    End Property

    Public Property CodigoNacao_ppf As String
        Get
            Return Me.codigoNacao_ppfField
        End Get
        Set(value As String)
            Me.codigoNacao_ppfField = value
        End Set
    End Property

    Public Property RefPessoal1_ppf As String
        Get
            Return Me.refPessoal1_ppfField
        End Get
        Set(value As String)
            Me.refPessoal1_ppfField = value
        End Set
    End Property

    Public Property RefPessoal1DDD_ppf As String
        Get
            Return Me.refPessoal1DDD_ppfField
        End Get
        Set(value As String)
            Me.refPessoal1DDD_ppfField = value
        End Set
    End Property

    Public Property RefPessoal1Fone_ppf As String
        Get
            Return Me.refPessoal1Fone_ppfField
        End Get
        Set(value As String)
            Me.refPessoal1Fone_ppfField = value
        End Set
    End Property

    Public Property RefPessoal2_ppf As String
        Get
            Return Me.refPessoal2_ppfField
        End Get
        Set(value As String)
            Me.refPessoal2_ppfField = value
        End Set
    End Property

    Public Property RefPessoal2DDD_ppf As String
        Get
            Return Me.refPessoal2DDD_ppfField
        End Get
        Set(value As String)
            Me.refPessoal2DDD_ppfField = value
        End Set
    End Property

    Public Property RefPessoal2Fone_ppf As String
        Get
            Return Me.refPessoal2Fone_ppfField
        End Get
        Set(value As String)
            Me.refPessoal2Fone_ppfField = value
        End Set
    End Property

    Public Property SetorEmp_ppf As String
        Get
            Return Me.setorEmp_ppfField
        End Get
        Set(value As String)
            Me.setorEmp_ppfField = value
        End Set
    End Property

    Public Property CidadeEmp_ppf As String
        Get
            Return Me.cidadeEmp_ppfField
        End Get
        Set(value As String)
            Me.cidadeEmp_ppfField = value
        End Set
    End Property

    Public Property UfEmp_ppf As String
        Get
            Return Me.ufEmp_ppfField
        End Get
        Set(value As String)
            Me.ufEmp_ppfField = value
        End Set
    End Property

    Public Property CepEmp_ppf As String
        Get
            Return Me.cepEmp_ppfField
        End Get
        Set(value As String)
            Me.cepEmp_ppfField = value
        End Set
    End Property

    Public Property UniaoEstavel_ppf As Boolean
        Get
            Return Me.uniaoEstavel_ppfField
        End Get
        Set(value As Boolean)
            Me.uniaoEstavel_ppfField = value
        End Set
    End Property

    ''' <summary>
    ''' When reading, this turns True only if a UniaoEstavel_ppf element was present, which
    ''' separates an explicit false from a missing value.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property UniaoEstavel_ppfSpecified As Boolean
        Get
            Return Me.uniaoEstavel_ppfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.uniaoEstavel_ppfFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' No TipoEndEmp_ppfSpecified exists, so this enum is always serialized, using the type's
    ''' default when it was never assigned.
    ''' </summary>
    Public Property TipoEndEmp_ppf As LoteProspectProspectImpPessoasFisicaTipoEndEmp_ppf
        Get
            Return Me.tipoEndEmp_ppfField
        End Get
        Set(value As LoteProspectProspectImpPessoasFisicaTipoEndEmp_ppf)
            Me.tipoEndEmp_ppfField = value
        End Set
    End Property

    Public Property CodEmp_ppf As String
        Get
            Return Me.codEmp_ppfField
        End Get
        Set(value As String)
            Me.codEmp_ppfField = value
        End Set
    End Property

End Class


''' <summary>
''' One document of a prospect, written as a ProspectDocImpInfo item inside Documentos. Tipo_ppd is
''' a signed byte, so only -128 to 127 fit, and it is always written, as 0 when never set.
''' </summary>
Public Class ProspectDocImpInfo

    Private numPpt_ppdField As String

    Private tipo_ppdField As SByte

    Private registro_ppdField As String

    Private orgaoEmissor_ppdField As String

    Private codNacao_ppdField As String

    Private ufDoc_ppdField As String

    ''' <summary>
    ''' Issue and expiry dates are kept as text, so their format is whatever the caller supplies.
    ''' </summary>
    Private dataDoc_ppdField As String

    Private dataValidade_ppdField As String

    Public Property NumPpt_ppd As String
        Get
            Return Me.numPpt_ppdField
        End Get
        Set(value As String)
            Me.numPpt_ppdField = value
        End Set
    End Property

    Public Property Tipo_ppd As SByte
        Get
            Return Me.tipo_ppdField
        End Get
        Set(value As SByte)
            Me.tipo_ppdField = value
        End Set
    End Property

    Public Property Registro_ppd As String
        Get
            Return Me.registro_ppdField
        End Get
        Set(value As String)
            Me.registro_ppdField = value
        End Set
    End Property

    Public Property OrgaoEmissor_ppd As String
        Get
            Return Me.orgaoEmissor_ppdField
        End Get
        Set(value As String)
            Me.orgaoEmissor_ppdField = value
        End Set
    End Property

    Public Property CodNacao_ppd As String
        Get
            Return Me.codNacao_ppdField
        End Get
        Set(value As String)
            Me.codNacao_ppdField = value
        End Set
    End Property

    Public Property UfDoc_ppd As String
        Get
            Return Me.ufDoc_ppdField
        End Get
        Set(value As String)
            Me.ufDoc_ppdField = value
        End Set
    End Property

    Public Property DataDoc_ppd As String
        Get
            Return Me.dataDoc_ppdField
        End Get
        Set(value As String)
            Me.dataDoc_ppdField = value
        End Set
    End Property

    Public Property DataValidade_ppd As String
        Get
            Return Me.dataValidade_ppdField
        End Get
        Set(value As String)
            Me.dataValidade_ppdField = value
        End Set
    End Property

End Class


''' <summary>
''' One phone of a prospect, written inside Telefones. Tipo_ptl (SByte) and Principal_ptl (Byte) are
''' value types without Specified flags, so both are always written and default to 0. Area code,
''' number and extension are kept as text.
''' </summary>
Public Class ProspectTelImpInfo

    Private numProsp_ptlField As String

    Private fone_ptlField As String

    Private dDD_ptlField As String

    Private ramal_ptlField As String

    Private tipo_ptlField As SByte

    Private principal_ptlField As Byte

    Public Property NumProsp_ptl As String
        Get
            Return Me.numProsp_ptlField
        End Get
        Set(value As String)
            Me.numProsp_ptlField = value
        End Set
    End Property

    Public Property Fone_ptl As String
        Get
            Return Me.fone_ptlField
        End Get
        Set(value As String)
            Me.fone_ptlField = value
        End Set
    End Property

    Public Property DDD_ptl As String
        Get
            Return Me.dDD_ptlField
        End Get
        Set(value As String)
            Me.dDD_ptlField = value
        End Set
    End Property

    Public Property Ramal_ptl As String
        Get
            Return Me.ramal_ptlField
        End Get
        Set(value As String)
            Me.ramal_ptlField = value
        End Set
    End Property

    Public Property Tipo_ptl As SByte
        Get
            Return Me.tipo_ptlField
        End Get
        Set(value As SByte)
            Me.tipo_ptlField = value
        End Set
    End Property

    Public Property Principal_ptl As Byte
        Get
            Return Me.principal_ptlField
        End Get
        Set(value As Byte)
            Me.principal_ptlField = value
        End Set
    End Property

End Class


''' <summary>
''' One dependent link of a prospect, written inside Dependentes. All six values are text, and any
''' left as Nothing are omitted from the XML.
''' </summary>
Public Class DependenteImpInfo

    Private numPpt_PdepField As String

    Private numPptDep_PdepField As String

    Private dataCasam_PdepField As String

    Private cartorio_PdepField As String

    Private usrCad_PdepField As String

    Private numGPar_PdepField As String


    Public Property NumPpt_Pdep As String
        Get
            Return Me.numPpt_PdepField
        End Get
        Set(value As String)
            Me.numPpt_PdepField = value
        End Set
    End Property

    Public Property NumPptDep_Pdep As String
        Get
            Return Me.numPptDep_PdepField
        End Get
        Set(value As String)
            Me.numPptDep_PdepField = value
        End Set
    End Property

    Public Property DataCasam_Pdep As String
        Get
            Return Me.dataCasam_PdepField
        End Get
        Set(value As String)
            Me.dataCasam_PdepField = value
        End Set
    End Property

    Public Property Cartorio_Pdep As String
        Get
            Return Me.cartorio_PdepField
        End Get
        Set(value As String)
            Me.cartorio_PdepField = value
        End Set
    End Property

    Public Property UsrCad_Pdep As String
        Get
            Return Me.usrCad_PdepField
        End Get
        Set(value As String)
            Me.usrCad_PdepField = value
        End Set
    End Property


    Public Property NumGPar_Pdep As String
        Get
            Return Me.numGPar_PdepField
        End Get
        Set(value As String)
            Me.numGPar_PdepField = value
        End Set
    End Property

End Class

''' <summary>
''' Reply to a batch import. Unlike the other roots, it also sets the namespace on XmlType and is
''' hidden from COM with ComVisible False.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.erp.example"),
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.erp.example", IsNullable:=False),
 System.Runtime.InteropServices.ComVisibleAttribute(False)>
Public Class RetornoLote
    Private _Sucesso As Boolean
    Private _ListaErros As List(Of String)

    ''' <summary>
    ''' Parameterless constructor, also used by XmlSerializer. Sucesso defaults to False and
    ''' ListaErros starts empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ListaErros = New List(Of String)()
    End Sub

    ''' <summary>
    ''' Sets only the flag and leaves ListaErros as Nothing, so callers must assign a list before
    ''' adding errors. For example, New RetornoLote(True) gives Sucesso True with no error list, and
    ''' no ListaErros element is written for it.
    ''' </summary>
    Public Sub New(ByVal Sucesso As Boolean)
        MyBase.New()
        Me.Sucesso = Sucesso
    End Sub
    <XmlElementAttribute(Order:=0)>
    Public Property Sucesso As Boolean
        Get
            Return Me._Sucesso
        End Get
        Set(value As Boolean)
            Me._Sucesso = value
        End Set
    End Property

    ''' <summary>
    ''' Each message becomes an Erro element inside a ListaErros wrapper, which follows Sucesso per
    ''' the Order values.
    ''' </summary>
    <XmlArrayAttribute(Order:=1),
    XmlArrayItemAttribute("Erro", IsNullable:=False)>
    Public Property ListaErros As List(Of String)
        Get
            Return Me._ListaErros
        End Get
        Set(value As List(Of String))
            Me._ListaErros = value
        End Set
    End Property

End Class
End Namespace
