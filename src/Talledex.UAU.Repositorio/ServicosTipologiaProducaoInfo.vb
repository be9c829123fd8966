' Holds one row linking a production typology in a company and work to an item, service, product
' and supply contract, as overridable properties over private fields paired with column names from
' Talledex.UAU.DAL. It is filled through the eight-argument constructor or by property assignments
' after the empty one. No field is nullable, so unset values read as 0 or Nothing instead of
' throwing. ColumnNames lazily builds and then reuses its column-name object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class ServicosTipologiaProducaoInfo

    Inherits Info

#Region "Atributos Privados"

    ''' <summary>
    ''' Numeric fields read as 0 until set.
    ''' </summary>
    Private _Num_stp As Int32
    Private _Obra_stp As String
    ''' <summary>
    ''' Int16 limits the company code to -32768..32767.
    ''' </summary>
    Private _Empresa_stp As Int16
    Private _CodTipProd_stp As String
    Private _Item_stp As String
    Private _Serv_stp As String
    Private _Prod_stp As Int32
    Private _Contrato_stp As Int32

#End Region

    ''' <summary>
    ''' Leaves strings at Nothing and numbers at 0.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' Work comes before company here, unlike some other record classes, so argument order must
    ''' follow this signature.
    ''' </summary>
    Public Sub New(ByVal Num_stp As Int32, ByVal Obra_stp As String, ByVal Empresa_stp As Int16, ByVal CodTipProd_stp As String, ByVal Item_stp As String, _
      ByVal Serv_stp As String, ByVal Prod_stp As Int32, ByVal Contrato_stp As Int32)


        ' Me. is needed because parameters share their properties' names.
        Me.Num_stp = Num_stp
        Me.Obra_stp = Obra_stp
        Me.Empresa_stp = Empresa_stp
        Me.CodTipProd_stp = CodTipProd_stp
        Me.Item_stp = Item_stp
        Me.Serv_stp = Serv_stp
        Me.Prod_stp = Prod_stp
        Me.Contrato_stp = Contrato_stp


    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instância"

    ''' <summary>
    ''' Número do Serviço da Tipologia de Produção
    '''</summary>
    Public Overridable Property Num_stp() As Int32
        Get
            Return Me._Num_stp
        End Get
        Set(ByVal Value As Int32)
            Me._Num_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Obra
    '''</summary>
    Public Overridable Property Obra_stp() As String
        Get
            Return Me._Obra_stp
        End Get
        Set(ByVal Value As String)
            Me._Obra_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Empresa
    '''</summary>
    Public Overridable Property Empresa_stp() As Int16
        Get
            Return Me._Empresa_stp
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipologia de Produção
    '''</summary>
    Public Overridable Property CodTipProd_stp() As String
        Get
            Return Me._CodTipProd_stp
        End Get
        Set(ByVal Value As String)
            Me._CodTipProd_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Item
    '''</summary>
    Public Overridable Property Item_stp() As String
        Get
            Return Me._Item_stp
        End Get
        Set(ByVal Value As String)
            Me._Item_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Serviço
    '''</summary>
    Public Overridable Property Serv_stp() As String
        Get
            Return Me._Serv_stp
        End Get
        Set(ByVal Value As String)
            Me._Serv_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Código do Produto
    '''</summary>
    Public Overridable Property Prod_stp() As Int32
        Get
            Return Me._Prod_stp
        End Get
        Set(ByVal Value As Int32)
            Me._Prod_stp = Value
        End Set
    End Property

    ''' <summary>
    ''' Contrato de Fornecimento de Serviço - CFS
    '''</summary>
    Public Overridable Property Contrato_stp() As Int32
        Get
            Return Me._Contrato_stp
        End Get
        Set(ByVal Value As Int32)
            Me._Contrato_stp = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private coi As _ServicosTipologiaProducao.ServicosTipologiaProducaoColumnNames
    ''' <summary>
    ''' Creates the column-name object on first call, caches it in coi, and returns the cached
    ''' object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ServicosTipologiaProducao.ServicosTipologiaProducaoColumnNames
        If coi Is Nothing Then coi = New _ServicosTipologiaProducao.ServicosTipologiaProducaoColumnNames
        Return coi
    End Function

End Class
