''' <summary>
''' Holds the fields of one ItensOrdemCompra record as sixteen properties over private fields, on
''' the Talledex.UAU.DAL.Info base. Values arrive either through the setters or through the
''' sixteen-argument constructor, which routes each one through its Overridable property.
''' ColumnNames hands out a column-name object that is created on first use and then cached per
''' instance. Five backing fields are nullable while their properties are plain Double or Integer,
''' so a value can be absent only before it is first assigned. The AutoDual attribute exposes the
''' public members to COM as a dual interface whose layout follows them.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensOrdemCompraInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    ''' <summary>
    ''' Short holds -32768 through 32767.
    ''' </summary>
    Private _Empresa_Ioc As Short
    Private _Obra_Ioc As String
    Private _NumeroOC_Ioc As Integer
    Private _Item_Ioc As Integer
    Private _CodInsumo_Ioc As String
    Private _Unidade_Ioc As String
    ''' <summary>
    ''' Unlike the Double property over it, this field is nullable. It is Nothing until the full
    ''' constructor or the setter assigns it, and because the setter takes a plain Double it can
    ''' never store Nothing again.
    ''' </summary>
    Private _Qtde_Ioc As Double?
    Private _Preco_Ioc As Double?
    ''' <summary>
    ''' Follows the same nullable pattern with Integer: empty only until its first assignment.
    ''' </summary>
    Private _Cotacao_Ioc As Integer?
    Private _ObsInsumo_Ioc As String
    ''' <summary>
    ''' QtdeTrans_Ioc and QtdeAMais_Ioc follow the same nullable pattern as the quantity and price
    ''' above.
    ''' </summary>
    Private _QtdeTrans_Ioc As Double?
    Private _QtdeAMais_Ioc As Double?
    ''' <summary>
    ''' These four tax fields are plain Double, so a new instance starts them at zero rather than
    ''' Nothing.
    ''' </summary>
    Private _ValorIpi_Ioc As Double
    Private _PorcIpi_Ioc As Double
    Private _PorcIcms_Ioc As Double
    Private _ValorIcms_Ioc As Double

#End Region

    ''' <summary>
    ''' Leaves the five nullable fields as Nothing, the strings as Nothing and the tax fields at
    ''' zero.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every numeric parameter is non-nullable, so this constructor always gives the nullable
    ''' fields a value. For example, passing 0 for Qtde_Ioc stores 0, not Nothing.
    ''' </summary>
    Public Sub New(ByVal Empresa_Ioc As Short, ByVal Obra_Ioc As String, ByVal NumeroOC_Ioc As Integer, ByVal Item_Ioc As Integer, ByVal CodInsumo_Ioc As String, ByVal Unidade_Ioc As String, ByVal Qtde_Ioc As Double, ByVal Preco_Ioc As Double, ByVal Cotacao_Ioc As Integer, ByVal ObsInsumo_Ioc As String, ByVal QtdeTrans_Ioc As Double, ByVal QtdeAMais_Ioc As Double, ByVal ValorIpi_Ioc As Double, ByVal PorcIpi_Ioc As Double, ByVal PorcIcms_Ioc As Double, ByVal ValorIcms_Ioc As Double)
        Me.Empresa_Ioc = Empresa_Ioc
        Me.Obra_Ioc = Obra_Ioc
        Me.NumeroOC_Ioc = NumeroOC_Ioc
        Me.Item_Ioc = Item_Ioc
        Me.CodInsumo_Ioc = CodInsumo_Ioc
        Me.Unidade_Ioc = Unidade_Ioc
        Me.Qtde_Ioc = Qtde_Ioc
        Me.Preco_Ioc = Preco_Ioc
        Me.Cotacao_Ioc = Cotacao_Ioc
        Me.ObsInsumo_Ioc = ObsInsumo_Ioc
        Me.QtdeTrans_Ioc = QtdeTrans_Ioc
        Me.QtdeAMais_Ioc = QtdeAMais_Ioc
        Me.ValorIpi_Ioc = ValorIpi_Ioc
        Me.PorcIpi_Ioc = PorcIpi_Ioc
        Me.PorcIcms_Ioc = PorcIcms_Ioc
        Me.ValorIcms_Ioc = ValorIcms_Ioc
    End Sub

#Region "Propriedades"

    Public Overridable Property Empresa_Ioc() As Short
        Get
            Return _Empresa_Ioc
        End Get
        Set(ByVal value As Short)
            _Empresa_Ioc = value
        End Set
    End Property


    Public Overridable Property Obra_Ioc() As String
        Get
            Return _Obra_Ioc
        End Get
        Set(ByVal value As String)
            _Obra_Ioc = value
        End Set
    End Property


    Public Overridable Property NumeroOC_Ioc() As Integer
        Get
            Return _NumeroOC_Ioc
        End Get
        Set(ByVal value As Integer)
            _NumeroOC_Ioc = value
        End Set
    End Property


    Public Overridable Property Item_Ioc() As Integer
        Get
            Return _Item_Ioc
        End Get
        Set(ByVal value As Integer)
            _Item_Ioc = value
        End Set
    End Property


    Public Overridable Property CodInsumo_Ioc() As String
        Get
            Return _CodInsumo_Ioc
        End Get
        Set(ByVal value As String)
            _CodInsumo_Ioc = value
        End Set
    End Property


    Public Overridable Property Unidade_Ioc() As String
        Get
            Return _Unidade_Ioc
        End Get
        Set(ByVal value As String)
            _Unidade_Ioc = value
        End Set
    End Property


    ''' <summary>
    ''' The getter converts the nullable field to Double, and the setter wraps the incoming Double
    ''' back into the nullable field.
    ''' </summary>
    Public Overridable Property Qtde_Ioc() As Double
        Get
            Return _Qtde_Ioc
        End Get
        Set(ByVal value As Double)
            _Qtde_Ioc = value
        End Set
    End Property


    Public Overridable Property Preco_Ioc() As Double
        Get
            Return _Preco_Ioc
        End Get
        Set(ByVal value As Double)
            _Preco_Ioc = value
        End Set
    End Property


    ''' <summary>
    ''' Value and value in the setter are the same identifier, because Visual Basic ignores case.
    ''' </summary>
    Public Overridable Property Cotacao_Ioc() As Integer
        Get
            Return _Cotacao_Ioc
        End Get
        Set(ByVal value As Integer)
            _Cotacao_Ioc = Value
        End Set
    End Property


    Public Overridable Property ObsInsumo_Ioc() As String
        Get
            Return _ObsInsumo_Ioc
        End Get
        Set(ByVal value As String)
            _ObsInsumo_Ioc = value
        End Set
    End Property


    Public Overridable Property QtdeTrans_Ioc() As Double
        Get
            Return _QtdeTrans_Ioc
        End Get
        Set(ByVal value As Double)
            _QtdeTrans_Ioc = value
        End Set
    End Property


    Public Overridable Property QtdeAMais_Ioc() As Double
        Get
            Return _QtdeAMais_Ioc
        End Get
        Set(ByVal value As Double)
            _QtdeAMais_Ioc = value
        End Set
    End Property


    Public Overridable Property ValorIpi_Ioc() As Double
        Get
            Return _ValorIpi_Ioc
        End Get
        Set(ByVal value As Double)
            _ValorIpi_Ioc = value
        End Set
    End Property


    Public Overridable Property PorcIpi_Ioc() As Double
        Get
            Return _PorcIpi_Ioc
        End Get
        Set(ByVal value As Double)
            _PorcIpi_Ioc = value
        End Set
    End Property


    Public Overridable Property PorcIcms_Ioc() As Double
        Get
            Return _PorcIcms_Ioc
        End Get
        Set(ByVal value As Double)
            _PorcIcms_Ioc = value
        End Set
    End Property


    Public Overridable Property ValorIcms_Ioc() As Double
        Get
            Return _ValorIcms_Ioc
        End Get
        Set(ByVal value As Double)
            _ValorIcms_Ioc = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-instance cache for ColumnNames. It stays Nothing until the first call.
    ''' </summary>
    Private _ColumnNames As _ItensOrdemCompra.ItensOrdemCompraColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same object afterwards.
    ''' Because this member Shadows the base one, a call through a Talledex.UAU.DAL.Info reference
    ''' does not reach it.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensOrdemCompra.ItensOrdemCompraColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensOrdemCompra.ItensOrdemCompraColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
