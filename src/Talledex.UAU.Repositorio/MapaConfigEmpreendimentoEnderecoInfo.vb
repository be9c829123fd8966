' Carries one record of seven plain values: two Int64 and three Int32 numeric fields plus two
' strings. None of them is Nullable, so a fresh instance reads as zeros and Nothing strings
' without any getter throwing. Properties pass values straight through, the full constructor sets
' all seven via those properties, and ColumnNames lazily builds and keeps one
' _MapaConfigEmpreendimentoEndereco column-name object per instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaConfigEmpreendimentoEnderecoInfo
    Inherits Info
    ''' <summary>
    ''' Num_mcee and NumConfigEmp_mcee are Int64 while the other three numeric fields are Int32, so
    ''' only the first two can hold values above 2,147,483,647.
    ''' </summary>
    Protected _Num_mcee As Int64
    Protected _NumConfigEmp_mcee As Int64
    Protected _NumLogradouro_mcee As Int32
    Protected _NumBairro_mcee As Int32
    Protected _NumCidade_mcee As Int32
    Protected _NumeroEnd_mcee As String
    Protected _Complemento_mcee As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Arguments are stored unchanged, with no trimming, range check or Nothing check. Nothing
    ''' passed for NumeroEnd_mcee or Complemento_mcee stays Nothing.
    ''' </summary>
    Public Sub New(ByVal Num_mcee As Int64, ByVal NumConfigEmp_mcee As Int64, ByVal NumLogradouro_mcee As Int32, ByVal NumBairro_mcee As Int32, ByVal NumCidade_mcee As Int32, ByVal NumeroEnd_mcee As String, ByVal Complemento_mcee As String)
        MyBase.New()
        Me.Num_mcee = Num_mcee
        Me.NumConfigEmp_mcee = NumConfigEmp_mcee
        Me.NumLogradouro_mcee = NumLogradouro_mcee
        Me.NumBairro_mcee = NumBairro_mcee
        Me.NumCidade_mcee = NumCidade_mcee
        Me.NumeroEnd_mcee = NumeroEnd_mcee
        Me.Complemento_mcee = Complemento_mcee
    End Sub
    Public Overridable Property Num_mcee() As Int64
        Get
            Return _Num_mcee
        End Get
        Set(ByVal Value As Int64)
            _Num_mcee = Value
        End Set
    End Property
    Public Overridable Property NumConfigEmp_mcee() As Int64
        Get
            Return _NumConfigEmp_mcee
        End Get
        Set(ByVal Value As Int64)
            _NumConfigEmp_mcee = Value
        End Set
    End Property
    Public Overridable Property NumLogradouro_mcee() As Int32
        Get
            Return _NumLogradouro_mcee
        End Get
        Set(ByVal Value As Int32)
            _NumLogradouro_mcee = Value
        End Set
    End Property
    Public Overridable Property NumBairro_mcee() As Int32
        Get
            Return _NumBairro_mcee
        End Get
        Set(ByVal Value As Int32)
            _NumBairro_mcee = Value
        End Set
    End Property
    Public Overridable Property NumCidade_mcee() As Int32
        Get
            Return _NumCidade_mcee
        End Get
        Set(ByVal Value As Int32)
            _NumCidade_mcee = Value
        End Set
    End Property
    Public Overridable Property NumeroEnd_mcee() As String
        Get
            Return _NumeroEnd_mcee
        End Get
        Set(ByVal Value As String)
            _NumeroEnd_mcee = Value
        End Set
    End Property
    Public Overridable Property Complemento_mcee() As String
        Get
            Return _Complemento_mcee
        End Get
        Set(ByVal Value As String)
            _Complemento_mcee = Value
        End Set
    End Property
    Private _columnNames As _MapaConfigEmpreendimentoEndereco.MapaConfigEmpreendimentoEnderecoColumnNames
    Public Shadows Function ColumnNames() As _MapaConfigEmpreendimentoEndereco.MapaConfigEmpreendimentoEnderecoColumnNames
        ' Created on the first call; later calls on the same instance return that same object.
        If _columnNames Is Nothing Then _columnNames = New _MapaConfigEmpreendimentoEndereco.MapaConfigEmpreendimentoEnderecoColumnNames
        Return _columnNames
    End Function
End Class
