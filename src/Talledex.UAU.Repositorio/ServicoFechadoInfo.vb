' Holds one closed-service record for a company and work, with volume and plan months, item,
' composition, product, contract, sequence, type and quantity, as overridable properties over
' private fields paired with column names from Talledex.UAU.DAL. Values come from the full
' constructor, which routes each through its setter, or from assignments after the empty
' constructor. Only the service type is nullable, and its getter throws until set. ColumnNames
' lazily builds one column-name object per instance.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class ServicoFechadoInfo

    Inherits Info

#Region "Atributos Privados"

    ''' <summary>
    ''' Numeric fields read as 0 until set.
    ''' </summary>
    Private _Num_sf As Int32
    Private _Empresa_sf As Int16
    Private _Obra_sf As String
    ''' <summary>
    ''' Both month fields are full Date values; nothing here trims them to the first day of the
    ''' month, and unset they read as Date.MinValue.
    ''' </summary>
    Private _MesVo_sf As Date
    Private _MesPl_sf As Date
    Private _Item_sf As String
    Private _Comp_sf As String
    Private _Prod_sf As Int32
    Private _Contrato_sf As Int32
    Private _Sequencia_sf As String
    ''' <summary>
    ''' Nullable Byte; stays Nothing after New() until Tipo_sf is assigned.
    ''' </summary>
    Private _Tipo_sf As Byte?
    ''' <summary>
    ''' Quantity is a Double, so fractional amounts such as 2.5 are kept; no sign check is made.
    ''' </summary>
    Private _Qtde_sf As Double

#End Region

    ''' <summary>
    ''' Leaves Tipo_sf unset, so it must be assigned before being read.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' A plain Byte parameter for Tipo_sf means the nullable field always holds a value after this
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal Num_sf As Int32, ByVal Empresa_sf As Int16, ByVal Obra_sf As String, ByVal MesVo_sf As Date, ByVal MesPl_sf As Date, ByVal Item_sf As String, _
        ByVal Comp_sf As String, ByVal Prod_sf As Int32, ByVal Contrato_sf As Int32, ByVal Sequencia_sf As String, ByVal Tipo_sf As Byte, ByVal Qtde_sf As Double)


        ' Me. is needed because parameters share their properties' names; each value passes
        ' through its Overridable setter.
        Me.Num_sf = Num_sf
        Me.Empresa_sf = Empresa_sf
        Me.Obra_sf = Obra_sf
        Me.MesVo_sf = MesVo_sf
        Me.MesPl_sf = MesPl_sf
        Me.Item_sf = Item_sf
        Me.Comp_sf = Comp_sf
        Me.Prod_sf = Prod_sf
        Me.Contrato_sf = Contrato_sf
        Me.Sequencia_sf = Sequencia_sf
        Me.Tipo_sf = Tipo_sf
        Me.Qtde_sf = Qtde_sf


    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Número do Serviço Fechado
    '''</summary>
    Public Overridable Property Num_sf() As Int32
        Get
            Return Me._Num_sf
        End Get
        Set(ByVal Value As Int32)
            Me._Num_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Empresa
    '''</summary>
    Public Overridable Property Empresa_sf() As Int16
        Get
            Return Me._Empresa_sf
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Obra
    '''</summary>
    Public Overridable Property Obra_sf() As String
        Get
            Return Me._Obra_sf
        End Get
        Set(ByVal Value As String)
            Me._Obra_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Mes da Volumetria
    '''</summary>
    Public Overridable Property MesVo_sf() As Date
        Get
            Return Me._MesVo_sf
        End Get
        Set(ByVal Value As Date)
            Me._MesVo_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Mes da Velocidade de Plano
    '''</summary>
    Public Overridable Property MesPl_sf() As Date
        Get
            Return Me._MesPl_sf
        End Get
        Set(ByVal Value As Date)
            Me._MesPl_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Item
    '''</summary>
    Public Overridable Property Item_sf() As String
        Get
            Return Me._Item_sf
        End Get
        Set(ByVal Value As String)
            Me._Item_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Composicao
    '''</summary>
    Public Overridable Property Comp_sf() As String
        Get
            Return Me._Comp_sf
        End Get
        Set(ByVal Value As String)
            Me._Comp_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Produto
    '''</summary>
    Public Overridable Property Prod_sf() As Int32
        Get
            Return Me._Prod_sf
        End Get
        Set(ByVal Value As Int32)
            Me._Prod_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Contrato de Fornecimento de Servico
    '''</summary>
    Public Overridable Property Contrato_sf() As Int32
        Get
            Return Me._Contrato_sf
        End Get
        Set(ByVal Value As Int32)
            Me._Contrato_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Sequencia
    '''</summary>
    Public Overridable Property Sequencia_sf() As String
        Get
            Return Me._Sequencia_sf
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo de Servico Fechado (0-Servico/1-Seguranca/2-Higiene/3-Ligacao Provisoria/4-Verba)
    '''</summary>
    Public Overridable Property Tipo_sf() As Byte
        Get
            ' .Value throws InvalidOperationException while the field is Nothing; e.g. after New()
            ' reading Tipo_sf throws, while after Tipo_sf = 4 it returns 4.
            Return Me._Tipo_sf.Value
        End Get
        Set(ByVal Value As Byte)
            ' Accepts any Byte 0..255, not only the codes in the summary.
            Me._Tipo_sf = Value
        End Set
    End Property

    ''' <summary>
    ''' Quantidade do Servico Fechado
    '''</summary>
    Public Overridable Property Qtde_sf() As Double
        Get
            Return Me._Qtde_sf
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_sf = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private coh As _ServicoFechado.ServicoFechadoColumnNames
    ''' <summary>
    ''' Creates the column-name object on first call, caches it in coh, and returns it on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNames() As _ServicoFechado.ServicoFechadoColumnNames
        If coh Is Nothing Then coh = New _ServicoFechado.ServicoFechadoColumnNames
        Return coh
    End Function

End Class
