' Holds one securitized sale-instalment record, linking a securitization number to a company,
' work, sale and instalment, as overridable properties over private fields paired with the column
' names from Talledex.UAU.DAL. Values come either from the full constructor, which sends each
' through its setter, or from property assignments after the empty constructor. No field is
' nullable, so unset values read as 0, Nothing or Date.MinValue rather than throwing. ColumnNames
' builds its column-name object lazily and reuses it.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class SecuritizacaoParcelaVendaInfo

    Inherits Info

#Region "Atributos Privados"

    ''' <summary>
    ''' Numeric fields read as 0 until set; nothing here checks that the referenced securitization,
    ''' sale or instalment exists.
    ''' </summary>
    Private _Num_parven As Int32
    Private _NumSec_parven As Int32
    Private _Empresa_parven As Int16
    Private _Obra_parven As String
    Private _NumVend_parven As Int32
    Private _TipoParc_parven As String
    ''' <summary>
    ''' Two instalment numbers are kept apart: this one and the generated-instalment number below,
    ''' each set independently.
    ''' </summary>
    Private _NumParc_parven As Int32
    Private _NumParcGer_parven As Int32
    ''' <summary>
    ''' The field, its property and the constructor parameter all use the spelling UsrCad_parver, so
    ''' code must refer to it by that name.
    ''' </summary>
    Private _UsrCad_parver As String
    ''' <summary>
    ''' Reads as Date.MinValue if never set.
    ''' </summary>
    Private _DataCad_parven As Date

#End Region

    ''' <summary>
    ''' Leaves all fields at their defaults; since none is nullable, every getter returns a value
    ''' without throwing.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' DateTime here is the same type as the Date field.
    ''' </summary>
    Public Sub New(ByVal Num_parven As Int32, ByVal NumSec_parven As Int32, ByVal Empresa_parven As Int16, ByVal Obra_parven As String, _
        ByVal NumVend_parven As Int32, ByVal TipoParc_parven As String, ByVal NumParc_parven As Int32, ByVal NumParcGer_parven As Int32, _
        ByVal UsrCad_parver As String, ByVal DataCad_parven As DateTime)


        ' Me. is needed because parameters share their properties' names; values pass through the
        ' Overridable setters in field order.
        Me.Num_parven = Num_parven
        Me.NumSec_parven = NumSec_parven
        Me.Empresa_parven = Empresa_parven
        Me.Obra_parven = Obra_parven
        Me.NumVend_parven = NumVend_parven
        Me.TipoParc_parven = TipoParc_parven
        Me.NumParc_parven = NumParc_parven
        Me.NumParcGer_parven = NumParcGer_parven
        ' Uses the UsrCad_parver spelling shared by parameter and property.
        Me.UsrCad_parver = UsrCad_parver
        Me.DataCad_parven = DataCad_parven


    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Número de Parcela de Venda
    '''</summary>
    Public Overridable Property Num_parven() As Int32
        Get
            Return Me._Num_parven
        End Get
        Set(ByVal Value As Int32)
            Me._Num_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Securitização.
    '''</summary>
    Public Overridable Property NumSec_parven() As Int32
        Get
            ' Returns the securitization number as stored, 0 if unset.
            Return Me._NumSec_parven
        End Get
        Set(ByVal Value As Int32)
            Me._NumSec_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Empresa.
    '''</summary>
    Public Overridable Property Empresa_parven() As Int16
        Get
            Return Me._Empresa_parven
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Código da Obra.
    '''</summary>
    Public Overridable Property Obra_parven() As String
        Get
            Return Me._Obra_parven
        End Get
        Set(ByVal Value As String)
            Me._Obra_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Venda.
    '''</summary>
    Public Overridable Property NumVend_parven() As Int32
        Get
            Return Me._NumVend_parven
        End Get
        Set(ByVal Value As Int32)
            Me._NumVend_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo de Parcela (Catalogo 140 - Tipos de Fluxo).
    '''</summary>
    Public Overridable Property TipoParc_parven() As String
        Get
            ' Returns the code exactly as stored, with no check against the catalogue.
            Return Me._TipoParc_parven
        End Get
        Set(ByVal Value As String)
            Me._TipoParc_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Parcela (Contrato a Receber/Cta. Corrente da Mão de Obra).
    '''</summary>
    Public Overridable Property NumParc_parven() As Int32
        Get
            Return Me._NumParc_parven
        End Get
        Set(ByVal Value As Int32)
            Me._NumParc_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Parcela Gerada (Contas a Receber.Parcelas).
    '''</summary>
    Public Overridable Property NumParcGer_parven() As Int32
        Get
            Return Me._NumParcGer_parven
        End Get
        Set(ByVal Value As Int32)
            Me._NumParcGer_parven = Value
        End Set
    End Property

    ''' <summary>
    ''' Usuario que efetuou o cadastro da Parcela de Venda.
    '''</summary>
    Public Overridable Property UsrCad_parver() As String
        Get
            Return Me._UsrCad_parver
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_parver = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Cadastro da Parcela de Venda.
    '''</summary>
    Public Overridable Property DataCad_parven() As Date
        Get
            Return Me._DataCad_parven
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_parven = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private coe As _SecuritizacaoParcelaVenda.SecuritizacaoParcelaVendaColumnNames
    ''' <summary>
    ''' Creates the column-name object on first call, caches it in coe, and returns the cached
    ''' object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _SecuritizacaoParcelaVenda.SecuritizacaoParcelaVendaColumnNames
        If coe Is Nothing Then coe = New _SecuritizacaoParcelaVenda.SecuritizacaoParcelaVendaColumnNames
        Return coe
    End Function

End Class
