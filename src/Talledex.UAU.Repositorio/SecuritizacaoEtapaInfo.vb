' Holds one securitization stage record as overridable read/write properties over private fields,
' paired with the column-name definitions from Talledex.UAU.DAL. Values are set one by one after
' the empty constructor, or together by the full constructor, which routes each through its
' setter. Two fields, the TAC catalogue number and the last-change date, are nullable but exposed
' as plain types, so their getters throw until set. ColumnNames creates its column-name object on
' first call and reuses it afterwards.
Imports Talledex.UAU.DAL
''' <summary>
''' Same COM and code-analysis attributes as the other record classes: AutoDual exposes members to
''' COM in declaration order, and the suppression only affects code analysis.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class SecuritizacaoEtapaInfo

    Inherits Info

#Region "Atributos Privados"

    Private _NumBloco_SecEt As Int32
    Private _NumCat_SecEt As Int32
    ''' <summary>
    ''' Nullable Int32; stays Nothing after New() until NumCatTAC_SecEt is assigned, and reading it
    ''' before then throws.
    ''' </summary>
    Private _NumCatTAC_SecEt As Int32?
    ''' <summary>
    ''' The rate, percentages and amounts are plain Doubles that read as 0 when unset; no range is
    ''' enforced.
    ''' </summary>
    Private _TxBanco_SecEt As Double
    Private _PorcTAC_SecEt As Double
    Private _ValorTAC_SecEt As Double
    Private _DataDesconto_SecEt As Date
    Private _VPLCarteira_SecEt As Double
    Private _PorcRecebivel_SecEt As Double
    Private _UsrCad_SecEt As String
    ''' <summary>
    ''' Reads as Date.MinValue if never set.
    ''' </summary>
    Private _DataCad_SecEt As Date
    Private _UsrAlt_SecEt As String
    ''' <summary>
    ''' Nullable Date so a record can lack a last-change date; the property exposes plain Date and
    ''' throws on read while this is Nothing.
    ''' </summary>
    Private _DataAlt_SecET As Date?

#End Region

    ''' <summary>
    ''' Leaves NumCatTAC_SecEt and DataAlt_SecET unset, so both must be assigned before they are
    ''' read.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' DateTime and Date are the same type in VB, so these parameters match the Date fields
    ''' exactly; plain Int32 and Date parameters mean both nullable fields hold values afterwards.
    ''' </summary>
    Public Sub New(ByVal NumBloco_SecEt As Int32, ByVal NumCat_SecEt As Int32, ByVal NumCatTAC_SecEt As Int32, ByVal TxBanco_SecEt As Double, ByVal PorcTAC_SecEt As Double, ByVal ValorTAC_SecEt As Double, _
        ByVal DataDesconto_SecEt As DateTime, ByVal VPLCarteira_SecEt As Double, ByVal PorcRecebivel_SecEt As Double, ByVal UsrCad_SecEt As String, ByVal DataCad_SecEt As DateTime, ByVal UsrAlt_SecEt As String, _
        ByVal DataAlt_SecET As Date)


        ' Me. is needed because parameters share their properties' names; each value passes
        ' through the Overridable setter.
        Me.NumBloco_SecEt = NumBloco_SecEt
        Me.NumCat_SecEt = NumCat_SecEt
        Me.NumCatTAC_SecEt = NumCatTAC_SecEt
        Me.TxBanco_SecEt = TxBanco_SecEt
        Me.PorcTAC_SecEt = PorcTAC_SecEt
        Me.ValorTAC_SecEt = ValorTAC_SecEt
        Me.DataDesconto_SecEt = DataDesconto_SecEt
        Me.VPLCarteira_SecEt = VPLCarteira_SecEt
        Me.PorcRecebivel_SecEt = PorcRecebivel_SecEt
        Me.UsrCad_SecEt = UsrCad_SecEt
        Me.DataCad_SecEt = DataCad_SecEt
        Me.UsrAlt_SecEt = UsrAlt_SecEt
        ' VB names are case-insensitive, so DataAlt_SecET and a spelling with SecEt refer to the
        ' same member.
        Me.DataAlt_SecET = DataAlt_SecET


    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Banco de Preços
    '''</summary>
    Public Overridable Property NumBloco_SecEt() As Int32
        Get
            Return Me._NumBloco_SecEt
        End Get
        Set(ByVal Value As Int32)
            Me._NumBloco_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Num Cat
    '''</summary>
    Public Overridable Property NumCat_SecEt() As Int32
        Get
            Return Me._NumCat_SecEt
        End Get
        Set(ByVal Value As Int32)
            Me._NumCat_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Num Cat TAC
    '''</summary>
    Public Overridable Property NumCatTAC_SecEt() As Int32
        Get
            ' .Value throws InvalidOperationException while the field is Nothing; e.g.
            ' New().NumCatTAC_SecEt throws, while after assigning 10 it returns 10.
            Return Me._NumCatTAC_SecEt.Value
        End Get
        Set(ByVal Value As Int32)
            ' Int32 widens to Int32?, so after this setter the field always holds a value.
            Me._NumCatTAC_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Taxa do banco (% ao mês) simples
    '''</summary>
    Public Overridable Property TxBanco_SecEt() As Double
        Get
            Return Me._TxBanco_SecEt
        End Get
        Set(ByVal Value As Double)
            Me._TxBanco_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Porcentagem de Tarifa de Análise de Crédito
    '''</summary>
    Public Overridable Property PorcTAC_SecEt() As Double
        Get
            Return Me._PorcTAC_SecEt
        End Get
        Set(ByVal Value As Double)
            Me._PorcTAC_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Valor TAC
    '''</summary>
    Public Overridable Property ValorTAC_SecEt() As Double
        Get
            Return Me._ValorTAC_SecEt
        End Get
        Set(ByVal Value As Double)
            Me._ValorTAC_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Data de Desconto
    '''</summary>
    Public Overridable Property DataDesconto_SecEt() As Date
        Get
            Return Me._DataDesconto_SecEt
        End Get
        Set(ByVal Value As Date)
            Me._DataDesconto_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Valor Presente da Carteira
    '''</summary>
    Public Overridable Property VPLCarteira_SecEt() As Double
        Get
            Return Me._VPLCarteira_SecEt
        End Get
        Set(ByVal Value As Double)
            Me._VPLCarteira_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Porcentagem + Tac do Recebível
    '''</summary>
    Public Overridable Property PorcRecebivel_SecEt() As Double
        Get
            Return Me._PorcRecebivel_SecEt
        End Get
        Set(ByVal Value As Double)
            Me._PorcRecebivel_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Usuário Cadastro
    '''</summary>
    Public Overridable Property UsrCad_SecEt() As String
        Get
            Return Me._UsrCad_SecEt
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Data Cadastro
    '''</summary>
    Public Overridable Property DataCad_SecEt() As Date
        Get
            Return Me._DataCad_SecEt
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Usuário Última Alteração
    '''</summary>
    Public Overridable Property UsrAlt_SecEt() As String
        Get
            Return Me._UsrAlt_SecEt
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_SecEt = Value
        End Set
    End Property

    ''' <summary>
    ''' Data da Última Alteração
    '''</summary>
    Public Overridable Property DataAlt_SecET() As Date
        Get
            ' Throws while _DataAlt_SecET is Nothing, i.e. after New() until DataAlt_SecET is
            ' assigned.
            Return Me._DataAlt_SecET.Value
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_SecET = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private cod As _SecuritizacaoEtapa.SecuritizacaoEtapaColumnNames
    ''' <summary>
    ''' Creates the column-name object once, caches it in cod, and returns that object on later
    ''' calls of this instance.
    ''' </summary>
    Public Function ColumnNames() As _SecuritizacaoEtapa.SecuritizacaoEtapaColumnNames
        If cod Is Nothing Then cod = New _SecuritizacaoEtapa.SecuritizacaoEtapaColumnNames
        Return cod
    End Function

End Class
