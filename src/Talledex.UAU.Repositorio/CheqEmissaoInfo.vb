' Carries eighteen column values of one CheqEmissao record behind overridable properties, for a
' data layer built on DALC.Info. Eight fields are Nullable yet exposed through plain-typed
' properties. They stay empty after the empty constructor, always hold a value after a setter or
' the eighteen-argument constructor, and cannot be read while empty. ColumnNames supplies a
' column-name object that is created on the first call and reused afterwards.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CheqEmissao
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CheqEmissaoInfo
    Inherits DALC.Info


#Region " Atributos "

    ''' <summary>
    ''' These fields are Private, so derived classes can change them only through the Overridable
    ''' properties.
    ''' </summary>
    Private _Empresa_chq As Short
    Private _NumBank_Chq As Short
    Private _Num_Chq As String
    ''' <summary>
    ''' Valor_Chq and ValorComp_Chq are binary Double, so decimal amounts such as 0.1 are stored
    ''' approximately; 0.1 + 0.2 gives 0.30000000000000004.
    ''' </summary>
    Private _Valor_Chq As Double
    Private _Conta_Chq As String
    ''' <summary>
    ''' The Nullable fields start with no value, and no setter here can empty them again.
    ''' </summary>
    Private _Data_Chq As Nullable(Of Date)
    Private _Nominal_Chq As String
    Private _Tipo_Chq As String
    Private _Obra_Chq As String
    Private _NumProc_Chq As Nullable(Of Int32)
    Private _NumParc_Chq As Nullable(Of Short)
    Private _QuantProc_Chq As Nullable(Of Short)
    ''' <summary>
    ''' Status_Chq and Pago_Chq are plain Byte fields that read 0 after New(), so an unset value
    ''' cannot be told apart from a stored 0.
    ''' </summary>
    Private _Status_Chq As Byte
    Private _Pago_Chq As Byte
    Private _DataComp_Chq As Nullable(Of Date)
    Private _ValorComp_Chq As Nullable(Of Double)
    Private _CodForn_Chq As Nullable(Of Int32)
    Private _Anexos_chq As Nullable(Of Byte)

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameters for the Nullable columns are plain types, so every object built here has all
    ''' eight filled. For example, CodForn_Chq:=0 is stored as a present 0.
    ''' </summary>
    Public Sub New(ByVal Empresa_chq As Short, _
                        ByVal NumBank_Chq As Short, _
                        ByVal Num_Chq As String, _
                        ByVal Valor_Chq As Double, _
                        ByVal Conta_Chq As String, _
                        ByVal Data_Chq As Date, _
                        ByVal Nominal_Chq As String, _
                        ByVal Tipo_Chq As String, _
                        ByVal Obra_Chq As String, _
                        ByVal NumProc_Chq As Int32, _
                        ByVal NumParc_Chq As Short, _
                        ByVal QuantProc_Chq As Short, _
                        ByVal Status_Chq As Byte, _
                        ByVal Pago_Chq As Byte, _
                        ByVal DataComp_Chq As Date, _
                        ByVal ValorComp_Chq As Double, _
                        ByVal CodForn_Chq As Int32, _
                        ByVal Anexos_chq As Byte)

        ' Each parameter shadows its property, hence Me. These assignments run the Overridable
        ' setters, so a derived override executes during construction.
        Me.Empresa_chq = Empresa_chq
        Me.NumBank_Chq = NumBank_Chq
        Me.Num_Chq = Num_Chq
        Me.Valor_Chq = Valor_Chq
        Me.Conta_Chq = Conta_Chq
        Me.Data_Chq = Data_Chq
        Me.Nominal_Chq = Nominal_Chq
        Me.Tipo_Chq = Tipo_Chq
        Me.Obra_Chq = Obra_Chq
        Me.NumProc_Chq = NumProc_Chq
        Me.NumParc_Chq = NumParc_Chq
        Me.QuantProc_Chq = QuantProc_Chq
        Me.Status_Chq = Status_Chq
        Me.Pago_Chq = Pago_Chq
        Me.DataComp_Chq = DataComp_Chq
        Me.ValorComp_Chq = ValorComp_Chq
        Me.CodForn_Chq = CodForn_Chq
        Me.Anexos_chq = Anexos_chq
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_chq() As Short
        Get
            Return Me._Empresa_chq
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_chq = Value
        End Set
    End Property

    Public Overridable Property NumBank_Chq() As Short
        Get
            Return Me._NumBank_Chq
        End Get
        Set(ByVal Value As Short)
            Me._NumBank_Chq = Value
        End Set
    End Property

    Public Overridable Property Num_Chq() As String
        Get
            Return Me._Num_Chq
        End Get
        Set(ByVal Value As String)
            Me._Num_Chq = Value
        End Set
    End Property

    Public Overridable Property Valor_Chq() As Double
        Get
            Return Me._Valor_Chq
        End Get
        Set(ByVal Value As Double)
            Me._Valor_Chq = Value
        End Set
    End Property

    Public Overridable Property Conta_Chq() As String
        Get
            Return Me._Conta_Chq
        End Get
        Set(ByVal Value As String)
            Me._Conta_Chq = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading converts the Nullable(Of Date) to Date, which raises InvalidOperationException after
    ''' New() until a date has been set. The same conversion applies to all eight Nullable-backed
    ''' properties.
    ''' </summary>
    Public Overridable Property Data_Chq() As Date
        Get
            Return Me._Data_Chq
        End Get
        Set(ByVal Value As Date)
            Me._Data_Chq = Value
        End Set
    End Property

    Public Overridable Property Nominal_Chq() As String
        Get
            Return Me._Nominal_Chq
        End Get
        Set(ByVal Value As String)
            Me._Nominal_Chq = Value
        End Set
    End Property

    Public Overridable Property Tipo_Chq() As String
        Get
            Return Me._Tipo_Chq
        End Get
        Set(ByVal Value As String)
            Me._Tipo_Chq = Value
        End Set
    End Property

    Public Overridable Property Obra_Chq() As String
        Get
            Return Me._Obra_Chq
        End Get
        Set(ByVal Value As String)
            Me._Obra_Chq = Value
        End Set
    End Property

    Public Overridable Property NumProc_Chq() As Int32
        Get
            Return Me._NumProc_Chq
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_Chq = Value
        End Set
    End Property

    Public Overridable Property NumParc_Chq() As Short
        Get
            Return Me._NumParc_Chq
        End Get
        Set(ByVal Value As Short)
            Me._NumParc_Chq = Value
        End Set
    End Property

    Public Overridable Property QuantProc_Chq() As Short
        Get
            Return Me._QuantProc_Chq
        End Get
        Set(ByVal Value As Short)
            Me._QuantProc_Chq = Value
        End Set
    End Property

    Public Overridable Property Status_Chq() As Byte
        Get
            Return Me._Status_Chq
        End Get
        Set(ByVal Value As Byte)
            Me._Status_Chq = Value
        End Set
    End Property

    Public Overridable Property Pago_Chq() As Byte
        Get
            Return Me._Pago_Chq
        End Get
        Set(ByVal Value As Byte)
            Me._Pago_Chq = Value
        End Set
    End Property

    Public Overridable Property DataComp_Chq() As Date
        Get
            Return Me._DataComp_Chq
        End Get
        Set(ByVal Value As Date)
            Me._DataComp_Chq = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this before any set raises InvalidOperationException, while Valor_Chq above returns
    ''' 0 in the same state.
    ''' </summary>
    Public Overridable Property ValorComp_Chq() As Double
        Get
            Return Me._ValorComp_Chq
        End Get
        Set(ByVal Value As Double)
            Me._ValorComp_Chq = Value
        End Set
    End Property

    Public Overridable Property CodForn_Chq() As Int32
        Get
            Return Me._CodForn_Chq
        End Get
        Set(ByVal Value As Int32)
            Me._CodForn_Chq = Value
        End Set
    End Property

    Public Overridable Property Anexos_chq() As Byte
        Get
            Return Me._Anexos_chq
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_chq = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The column-name object is cached per instance rather than shared.
    ''' </summary>
    Private _cheqrecolumnnames As _CheqEmissao.CheqEmissaoColumnNames

    Public Function ColumnNames() As _CheqEmissao.CheqEmissaoColumnNames
        ' It is created only on the first call, while the field is Nothing; later calls return
        ' that same object.
        If _cheqrecolumnnames Is Nothing Then
            _cheqrecolumnnames = New _CheqEmissao.CheqEmissaoColumnNames
        End If
        Return _cheqrecolumnnames
    End Function

End Class
