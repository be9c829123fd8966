' Carries the values of one record as a COM-visible data object, with one backing field per value
' and one overridable property over each field. The full constructor sends every argument through
' its property setter, so after it runs every field holds a value, while the parameterless
' constructor leaves each field at its type default. Several fields are Nullable but their
' properties use the plain value type, so a value is wrapped on write and unwrapped on read.
' ColumnNames lazily builds a companion column-name object and then hands back that same object.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _FEstoque

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' reach every property and ColumnNames through either early or late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FEstoqueInfo
    Inherits Info


#Region " Campos "
    ''' <summary>
    ''' The key-like Short and Integer fields are plain value types, so after the parameterless
    ''' constructor they read as 0 rather than failing.
    ''' </summary>
    Private _Empresa_est As Short
    Private _NumEst_Est As Integer
    ''' <summary>
    ''' Nullable backing field: it has no value until something is assigned, and the Int32 property
    ''' below is the only way to read it.
    ''' </summary>
    Private _NumProc_Est As Nullable(Of Int32)
    Private _Obra_Est As String
    Private _NumCot_Est As Nullable(Of Int32)
    Private _Ins_Est As String
    Private _DataCad_Est As Nullable(Of Date)
    Private _Qtde_Est As Nullable(Of Double)
    Private _ValPrecoUnit_Est As Nullable(Of Double)
    Private _Status_Est As Nullable(Of Byte)
    Private _ControlaEst_Est As Nullable(Of Byte)
    Private _NumOC_Est As Nullable(Of Int32)

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves every field at its default: 0 for the two plain numbers, Nothing for the strings and
    ''' no value for each Nullable field.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type, so callers cannot pass "no value" for a Nullable
    ''' field and must supply a concrete number, for example 0.
    ''' </summary>
    Public Sub New(ByVal Empresa_est As Short, _
                   ByVal NumEst_Est As Integer, _
                   ByVal NumProc_Est As Integer, _
                   ByVal Obra_Est As String, _
                   ByVal NumCot_Est As Integer, _
                   ByVal Ins_Est As String, _
                   ByVal DataCad_Est As Date, _
                   ByVal Qtde_Est As Double, _
                   ByVal ValPrecoUnit_Est As Double, _
                   ByVal Status_Est As Byte, _
                   ByVal ControlaEst_Est As Byte, _
                   ByVal NumOC_Est As Integer)
        ' Assigning through the Overridable properties rather than the fields means a derived
        ' class's overriding setter also runs during construction.
        Me.Empresa_est = Empresa_est
        Me.NumEst_Est = NumEst_Est
        ' The Integer argument is wrapped into Nullable(Of Int32) by the setter, so after this
        ' line NumProc_Est has a value even when 0 is passed.
        Me.NumProc_Est = NumProc_Est
        Me.Obra_Est = Obra_Est
        Me.NumCot_Est = NumCot_Est
        Me.Ins_Est = Ins_Est
        Me.DataCad_Est = DataCad_Est
        Me.Qtde_Est = Qtde_Est
        Me.ValPrecoUnit_Est = ValPrecoUnit_Est
        Me.Status_Est = Status_Est
        Me.ControlaEst_Est = ControlaEst_Est
        Me.NumOC_Est = NumOC_Est
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_est() As Short
        Get
            Return Me._Empresa_est
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_est = Value
        End Set
    End Property

    Public Overridable Property NumEst_Est() As Integer
        Get
            Return Me._NumEst_Est
        End Get
        Set(ByVal Value As Integer)
            Me._NumEst_Est = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes a Nullable field as a plain Int32. In the example, after New() reading NumEst_Est
    ''' gives 0, but reading this property throws InvalidOperationException until a value such as 5
    ''' is assigned, after which it returns 5.
    ''' </summary>
    Public Overridable Property NumProc_Est() As Int32
        Get
            ' VB unwraps the Nullable here, and that unwrapping throws InvalidOperationException
            ' when the field has no value.
            Return Me._NumProc_Est
        End Get
        Set(ByVal Value As Int32)
            ' The setter always stores a value, so once assigned the field can never go back to
            ' "no value" through this property.
            Me._NumProc_Est = Value
        End Set
    End Property

    Public Overridable Property Obra_Est() As String
        Get
            Return Me._Obra_Est
        End Get
        Set(ByVal Value As String)
            Me._Obra_Est = Value
        End Set
    End Property

    Public Overridable Property NumCot_Est() As Int32
        Get
            Return Me._NumCot_Est
        End Get
        Set(ByVal Value As Int32)
            Me._NumCot_Est = Value
        End Set
    End Property

    Public Overridable Property Ins_Est() As String
        Get
            Return Me._Ins_Est
        End Get
        Set(ByVal Value As String)
            Me._Ins_Est = Value
        End Set
    End Property

    ''' <summary>
    ''' Same unwrapping rule for a date: reading before any assignment throws instead of returning a
    ''' default date.
    ''' </summary>
    Public Overridable Property DataCad_Est() As Date
        Get
            Return Me._DataCad_Est
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_Est = Value
        End Set
    End Property

    Public Overridable Property Qtde_Est() As Double
        Get
            Return Me._Qtde_Est
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_Est = Value
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_Est() As Double
        Get
            Return Me._ValPrecoUnit_Est
        End Get
        Set(ByVal Value As Double)
            Me._ValPrecoUnit_Est = Value
        End Set
    End Property

    Public Overridable Property Status_Est() As Byte
        Get
            Return Me._Status_Est
        End Get
        Set(ByVal Value As Byte)
            Me._Status_Est = Value
        End Set
    End Property

    Public Overridable Property ControlaEst_Est() As Byte
        Get
            Return Me._ControlaEst_Est
        End Get
        Set(ByVal Value As Byte)
            Me._ControlaEst_Est = Value
        End Set
    End Property

    Public Overridable Property NumOC_Est() As Int32
        Get
            Return Me._NumOC_Est
        End Get
        Set(ByVal Value As Int32)
            Me._NumOC_Est = Value
        End Set
    End Property


#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Returns a per-instance column-name object, building it on the first call and returning that
    ''' same reference on every later call.
    ''' </summary>
    Public Function ColumnNames() As FEstoqueColumnNames
        ' A Static local in an instance method keeps its value between calls on the same object,
        ' but each FEstoqueInfo instance gets its own copy.
        Static colunas As FEstoqueColumnNames
        If colunas Is Nothing Then
            colunas = New FEstoqueColumnNames()
        End If
        Return colunas
    End Function

#End Region
End Class
