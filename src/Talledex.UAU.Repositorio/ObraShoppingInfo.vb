' Holds one _ObraShopping record as a property bag that inherits Talledex.UAU.DAL.Info, with each
' Overridable property backed by a private field. ColumnNames lazily builds and caches an
' _ObraShopping.ObraShoppingColumnNames instance for mapping the object to database columns.
' Values come either from the full constructor or from setting properties after the empty
' constructor.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraShoppingInfo
    Inherits Talledex.UAU.DAL.Info

    'constructors
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so subclass setter overrides run here, and both
    ''' nullable fields receive a value.
    ''' </summary>
    Public Sub New(ByVal Empresa_obrs As Int16, ByVal Obra_obrs As String, ByVal ABLVagaLojista_obrs As Double, ByVal DifDespesasEmpreendedor_obrs As Boolean, ByVal PorcEmpreendedorFPP_obrs As Double, ByVal PorcFundoReserva_obrs As Double, ByVal MetodoCalcCRD_obrs As Byte)
        Me.Empresa_obrs = Empresa_obrs
        Me.Obra_obrs = Obra_obrs
        Me.ABLVagaLojista_obrs = ABLVagaLojista_obrs
        Me.DifDespesasEmpreendedor_obrs = DifDespesasEmpreendedor_obrs
        Me.PorcEmpreendedorFPP_obrs = PorcEmpreendedorFPP_obrs
        Me.PorcFundoReserva_obrs = PorcFundoReserva_obrs
        Me.MetodoCalcCRD_obrs = MetodoCalcCRD_obrs
    End Sub

    'properties
    Overridable Property Empresa_obrs() As Int16
        Get
            Return _Empresa_obrs
        End Get
        Set(ByVal Value As Int16)
            _Empresa_obrs = Value
        End Set
    End Property

    Overridable Property Obra_obrs() As String
        Get
            Return _Obra_obrs
        End Get
        Set(ByVal Value As String)
            _Obra_obrs = Value
        End Set
    End Property

    Overridable Property ABLVagaLojista_obrs() As Double
        Get
            Return _ABLVagaLojista_obrs
        End Get
        Set(ByVal Value As Double)
            _ABLVagaLojista_obrs = Value
        End Set
    End Property

    Overridable Property DifDespesasEmpreendedor_obrs() As Boolean
        Get
            Return _DifDespesasEmpreendedor_obrs
        End Get
        Set(ByVal Value As Boolean)
            _DifDespesasEmpreendedor_obrs = Value
        End Set
    End Property

    Overridable Property PorcEmpreendedorFPP_obrs() As Double
        Get
            Return _PorcEmpreendedorFPP_obrs
        End Get
        Set(ByVal Value As Double)
            _PorcEmpreendedorFPP_obrs = Value
        End Set
    End Property

    Overridable Property PorcFundoReserva_obrs() As Double
        Get
            ' _PorcFundoReserva_obrs is Double? but the property is Double, so the getter narrows
            ' it and needs a stored value. MetodoCalcCRD_obrs narrows Byte? to Byte in the same
            ' way.
            Return _PorcFundoReserva_obrs
        End Get
        Set(ByVal Value As Double)
            _PorcFundoReserva_obrs = Value
        End Set
    End Property

    Overridable Property MetodoCalcCRD_obrs() As Byte
        Get
            Return _MetodoCalcCRD_obrs
        End Get
        Set(ByVal Value As Byte)
            _MetodoCalcCRD_obrs = Value
        End Set
    End Property

    'add ObraShoppingColumnNames
    Dim cdm As _ObraShopping.ObraShoppingColumnNames

    'method - return columns names that mapping object and database
    Function ColumnNames() As _ObraShopping.ObraShoppingColumnNames
        ' The instance is created on the first call only and reused for the life of this object.
        If cdm Is Nothing Then cdm = New _ObraShopping.ObraShoppingColumnNames
        Return cdm
    End Function

    Private _Empresa_obrs As Int16 'classDB.int16'
    Private _Obra_obrs As String 'classDB.string'
    Private _ABLVagaLojista_obrs As Double 'classDB.double'
    Private _DifDespesasEmpreendedor_obrs As Boolean 'classDB.boolean'
    Private _PorcEmpreendedorFPP_obrs As Double 'classDB.double'
    ''' <summary>
    ''' These two nullable fields stay Nothing until set, whereas the Double and Boolean fields
    ''' default to 0 and False.
    ''' </summary>
    Private _PorcFundoReserva_obrs As Double? 'classDB.double'
    Private _MetodoCalcCRD_obrs As Byte? 'classDB.byte'

End Class
