Option Strict Off
Imports System.Data.SqlClient
Imports UAU.Servidor

''' <summary>
''' AutoDual has COM generate a dual interface from the class's public members, so adding, removing
''' or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoParcelamentoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    ''' <summary>
    ''' The fields are Protected, so a subclass can write them directly and skip the property
    ''' setters, including putting the two Nullable fields back to Nothing.
    ''' </summary>
    Protected _CodCargo_cop As String
    Protected _CodHrq_cop As Int32
    Protected _NumParcel_cop As Int32
    Protected _PorcentRec_cop As Double
    Protected _PorcentParcCom_cop As Double
    Protected _NumCom_cop As Int32
    ''' <summary>
    ''' Starts with no value. Only the NumParcelaVenda_cop setter, the full constructor or a
    ''' subclass writing the field gives it one.
    ''' </summary>
    Protected _NumParcelaVenda_cop As Nullable(Of Int32)
    Protected _FormaLiberacao_cop As Byte
    Protected _CodPrimeiroIntegrante_cop As Int32
    ''' <summary>
    ''' Same rule as _NumParcelaVenda_cop: it has no value until something assigns it.
    ''' </summary>
    Protected _CodStatusEscritura_cop As Nullable(Of Int32)
    Protected _TipoPar_cop As String
    Protected _ParcelamentoAut_cop As Byte
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves strings as Nothing, numbers as zero and both Nullable fields without a value, so
    ''' NumParcelaVenda_cop and CodStatusEscritura_cop must be set before they are read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both Nullable-backed values arrive as plain Int32, so any object built through this overload
    ''' has every field filled and nothing left empty.
    ''' </summary>
    Public Sub New(ByVal CodCargo_cop As String, ByVal CodHrq_cop As Int32, ByVal NumParcel_cop As Int32, ByVal PorcentRec_cop As Double, ByVal PorcentParcCom_cop As Double, ByVal NumCom_cop As Int32, ByVal NumParcelaVenda_cop As Int32, ByVal FormaLiberacao_cop As Byte, ByVal CodPrimeiroIntegrante_cop As Int32, ByVal CodStatusEscritura_cop As Int32, ByVal TipoPar_cop As String, ByVal ParcelamentoAut_cop As Byte)
        Me.CodCargo_cop = CodCargo_cop
        Me.CodHrq_cop = CodHrq_cop
        Me.NumParcel_cop = NumParcel_cop
        Me.PorcentRec_cop = PorcentRec_cop
        Me.PorcentParcCom_cop = PorcentParcCom_cop
        Me.NumCom_cop = NumCom_cop
        Me.NumParcelaVenda_cop = NumParcelaVenda_cop
        Me.FormaLiberacao_cop = FormaLiberacao_cop
        Me.CodPrimeiroIntegrante_cop = CodPrimeiroIntegrante_cop
        Me.CodStatusEscritura_cop = CodStatusEscritura_cop
        Me.TipoPar_cop = TipoPar_cop
        Me.ParcelamentoAut_cop = ParcelamentoAut_cop
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property CodCargo_cop() As String
        Get
            Return _CodCargo_cop
        End Get
        Set(ByVal Value As String)
            _CodCargo_cop = Value
        End Set
    End Property

    Public Overridable Property CodHrq_cop() As Int32
        Get
            Return _CodHrq_cop
        End Get
        Set(ByVal Value As Int32)
            _CodHrq_cop = Value
        End Set
    End Property

    Public Overridable Property NumParcel_cop() As Int32
        Get
            Return _NumParcel_cop
        End Get
        Set(ByVal Value As Int32)
            _NumParcel_cop = Value
        End Set
    End Property

    Public Overridable Property PorcentRec_cop() As Double
        Get
            Return _PorcentRec_cop
        End Get
        Set(ByVal Value As Double)
            _PorcentRec_cop = Value
        End Set
    End Property

    Public Overridable Property PorcentParcCom_cop() As Double
        Get
            Return _PorcentParcCom_cop
        End Get
        Set(ByVal Value As Double)
            _PorcentParcCom_cop = Value
        End Set
    End Property

    Public Overridable Property NumCom_cop() As Int32
        Get
            Return _NumCom_cop
        End Get
        Set(ByVal Value As Int32)
            _NumCom_cop = Value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps with .Value, which throws InvalidOperationException while the field is empty (for
    ''' example right after New() with no setter call). After setting 5, it reads back 5.
    ''' </summary>
    Public Overridable Property NumParcelaVenda_cop() As Int32
        Get
            Return _NumParcelaVenda_cop.Value
        End Get
        Set(ByVal Value As Int32)
            ' Each assignment wraps the value in a Nullable that has a value, so no caller outside
            ' the class can make the property empty again.
            _NumParcelaVenda_cop = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Public Overridable Property FormaLiberacao_cop() As Byte
        Get
            Return _FormaLiberacao_cop
        End Get
        Set(ByVal Value As Byte)
            _FormaLiberacao_cop = Value
        End Set
    End Property

    Public Overridable Property CodPrimeiroIntegrante_cop() As Int32
        Get
            Return _CodPrimeiroIntegrante_cop
        End Get
        Set(ByVal Value As Int32)
            _CodPrimeiroIntegrante_cop = Value
        End Set
    End Property

    Public Overridable Property CodStatusEscritura_cop() As Int32
        Get
            ' Throws InvalidOperationException if read before any assignment. Otherwise it returns
            ' the last value set.
            Return _CodStatusEscritura_cop.Value
        End Get
        Set(ByVal Value As Int32)
            _CodStatusEscritura_cop = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Public Overridable Property TipoPar_cop() As String
        Get
            Return _TipoPar_cop
        End Get
        Set(ByVal Value As String)
            _TipoPar_cop = Value
        End Set
    End Property

    Public Overridable Property ParcelamentoAut_cop() As Byte
        Get
            Return _ParcelamentoAut_cop
        End Get
        Set(ByVal Value As Byte)
            _ParcelamentoAut_cop = Value
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    ''' <summary>
    ''' Cached per instance and Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _ComissaoParcelamento.ComissaoParcelamentoColumnNames

    Public Function ColumnNames() As _ComissaoParcelamento.ComissaoParcelamentoColumnNames
        ' The first call creates the helper, and every later call on the same instance returns
        ' that same reference instead of a new one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ComissaoParcelamento.ComissaoParcelamentoColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
