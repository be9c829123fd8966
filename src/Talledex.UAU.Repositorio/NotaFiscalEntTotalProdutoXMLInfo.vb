' Holds one row of the NotaFiscalEntTotalProdutoXML table: two Integer identifiers and four Double
' amounts, each behind an Overridable property that stores and returns the value unchanged. It has
' no Nullable or String columns, so after the empty constructor every property reads 0 and no
' getter here can throw. ColumnNames returns a column-name object created on first call and reused
' after that.
Imports System


''' <summary>
''' Generates a dual COM class interface from the public members for COM callers; changing the
''' public members changes it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntTotalProdutoXMLInfo
    Inherits Talledex.UAU.DAL.Info

    '-- Campos da tabela NotaFiscalEntTotalProdutoXML

    Protected _Identificador_nfetp As Integer
    ''' <summary>
    ''' Protected, so a derived class can change these directly without going through the
    ''' properties.
    ''' </summary>
    Protected _IdentificadorNFe_nfetp As Integer
    Protected _ValTotProd_nfetp As Double
    Protected _ValBaseICMS_nfetp As Double
    Protected _ValICMS_nfetp As Double
    Protected _ValIPI_nfetp As Double

    ''' <summary>
    ''' Cache for ColumnNames; Nothing until that function first runs.
    ''' </summary>
    Private mColumnNames As Talledex.UAU.Repositorio._NotaFiscalEntTotalProdutoXML.NotaFiscalEntTotalProdutoXMLColumnNames

    '-- Construtores

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Arguments follow field order; the four Double amounts are adjacent, so swapping two of them
    ''' compiles and stores them under the wrong names.
    ''' </summary>
    Public Sub New(ByVal Identificador_nfetp As Integer, ByVal IdentificadorNFe_nfetp As Integer, ByVal ValTotProd_nfetp As Double, ByVal ValBaseICMS_nfetp As Double, ByVal ValICMS_nfetp As Double, ByVal ValIPI_nfetp As Double)
        MyBase.New()
        ' Each assignment uses the Overridable property, so a derived class's override runs during
        ' construction.
        Me.Identificador_nfetp = Identificador_nfetp
        Me.IdentificadorNFe_nfetp = IdentificadorNFe_nfetp
        Me.ValTotProd_nfetp = ValTotProd_nfetp
        Me.ValBaseICMS_nfetp = ValBaseICMS_nfetp
        Me.ValICMS_nfetp = ValICMS_nfetp
        Me.ValIPI_nfetp = ValIPI_nfetp
    End Sub

    '-- Propriedades

    '
    ' Identificador_nfetp (Integer)
    ' 
    Public Overridable Property Identificador_nfetp() As Integer
        Get
            Return _Identificador_nfetp
        End Get
        Set(ByVal value As Integer)
            _Identificador_nfetp = value
        End Set
    End Property

    '
    ' IdentificadorNFe_nfetp (Integer)
    ' 
    Public Overridable Property IdentificadorNFe_nfetp() As Integer
        Get
            Return _IdentificadorNFe_nfetp
        End Get
        Set(ByVal value As Integer)
            _IdentificadorNFe_nfetp = value
        End Set
    End Property

    '
    ' ValTotProd_nfetp (Double)
    ' 
    Public Overridable Property ValTotProd_nfetp() As Double
        Get
            Return _ValTotProd_nfetp
        End Get
        Set(ByVal value As Double)
            _ValTotProd_nfetp = value
        End Set
    End Property

    '
    ' ValBaseICMS_nfetp (Double)
    ' 
    Public Overridable Property ValBaseICMS_nfetp() As Double
        Get
            Return _ValBaseICMS_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseICMS_nfetp = value
        End Set
    End Property

    '
    ' ValICMS_nfetp (Double)
    ' 
    Public Overridable Property ValICMS_nfetp() As Double
        Get
            Return _ValICMS_nfetp
        End Get
        Set(ByVal value As Double)
            _ValICMS_nfetp = value
        End Set
    End Property

    '
    ' ValIPI_nfetp (Double)
    ' 
    Public Overridable Property ValIPI_nfetp() As Double
        Get
            Return _ValIPI_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIPI_nfetp = value
        End Set
    End Property

    '-- ColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._NotaFiscalEntTotalProdutoXML.NotaFiscalEntTotalProdutoXMLColumnNames
        ' The first call creates the column-name object; later calls on the same instance return
        ' it unchanged.
        If mColumnNames Is Nothing Then
            mColumnNames = New Talledex.UAU.Repositorio._NotaFiscalEntTotalProdutoXML.NotaFiscalEntTotalProdutoXMLColumnNames()
        End If
        Return mColumnNames
    End Function

End Class
