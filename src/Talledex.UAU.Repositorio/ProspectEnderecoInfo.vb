' Carries one record's values in fields behind overridable properties that pass values through
' unchanged. The full constructor, with seventeen parameters, chains to the parameterless one,
' which runs the Info base constructor, and then assigns each argument through its setter. Six
' properties are typed Byte or Integer but backed by Nullable fields. Their setters always store a
' value, and their getters convert back and need a value to be present. Reading any of those six
' on a new object built without arguments raises InvalidOperationException, while the string
' properties just return Nothing. ColumnNames builds one column-names object per instance, on
' first use.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual generates a COM class interface from the public members, so reordering or changing them
''' changes what COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectEnderecoInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Many adjacent parameters share a type: eight strings in a row, then runs of Integer and
    ''' Byte. A positional mix-up compiles without error and stores values in the wrong properties.
    ''' Each value goes through its property, so overriding setters apply during construction.
    ''' </summary>
    Public Sub New(ByVal NumPpt_pend As Integer, ByVal Tipo_pend As Byte, ByVal Endereco_pend As String, ByVal Bairro_pend As String, ByVal Cidade_pend As String, ByVal UF_pend As String, ByVal CEP_pend As String, ByVal NumEnd_pend As String, ByVal ComplEndereco_pend As String, ByVal ReferEnd_pend As String, ByVal Proprio_pend As Byte, ByVal NumCid_pend As Integer, ByVal NumBrr_pend As Integer, ByVal NumLogr_pend As Integer, ByVal CodEmp_pend As Integer, ByVal NomeEmp_pend As String, ByVal TipoEndEmp_pend As Byte)
        Me.New()
        Me.NumPpt_pend = NumPpt_pend
        Me.Tipo_pend = Tipo_pend
        Me.Endereco_pend = Endereco_pend
        Me.Bairro_pend = Bairro_pend
        Me.Cidade_pend = Cidade_pend
        Me.UF_pend = UF_pend
        Me.CEP_pend = CEP_pend
        Me.NumEnd_pend = NumEnd_pend
        Me.ComplEndereco_pend = ComplEndereco_pend
        Me.ReferEnd_pend = ReferEnd_pend
        Me.Proprio_pend = Proprio_pend
        Me.NumCid_pend = NumCid_pend
        Me.NumBrr_pend = NumBrr_pend
        Me.NumLogr_pend = NumLogr_pend
        Me.CodEmp_pend = CodEmp_pend
        Me.NomeEmp_pend = NomeEmp_pend
        Me.TipoEndEmp_pend = TipoEndEmp_pend
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumPpt_pend() As Integer
        Get
            Return _NumPpt_pend
        End Get
        Set(ByVal Value As Integer)
            _NumPpt_pend = Value
        End Set
    End Property
    Public Overridable Property Tipo_pend() As Byte
        Get
            Return _Tipo_pend
        End Get
        Set(ByVal Value As Byte)
            _Tipo_pend = Value
        End Set
    End Property
    Public Overridable Property Endereco_pend() As String
        Get
            Return _Endereco_pend
        End Get
        Set(ByVal Value As String)
            _Endereco_pend = Value
        End Set
    End Property
    Public Overridable Property Bairro_pend() As String
        Get
            Return _Bairro_pend
        End Get
        Set(ByVal Value As String)
            _Bairro_pend = Value
        End Set
    End Property
    Public Overridable Property Cidade_pend() As String
        Get
            Return _Cidade_pend
        End Get
        Set(ByVal Value As String)
            _Cidade_pend = Value
        End Set
    End Property
    Public Overridable Property UF_pend() As String
        Get
            Return _UF_pend
        End Get
        Set(ByVal Value As String)
            _UF_pend = Value
        End Set
    End Property
    Public Overridable Property CEP_pend() As String
        Get
            Return _CEP_pend
        End Get
        Set(ByVal Value As String)
            _CEP_pend = Value
        End Set
    End Property
    Public Overridable Property NumEnd_pend() As String
        Get
            Return _NumEnd_pend
        End Get
        Set(ByVal Value As String)
            _NumEnd_pend = Value
        End Set
    End Property
    Public Overridable Property ComplEndereco_pend() As String
        Get
            Return _ComplEndereco_pend
        End Get
        Set(ByVal Value As String)
            _ComplEndereco_pend = Value
        End Set
    End Property
    Public Overridable Property ReferEnd_pend() As String
        Get
            Return _ReferEnd_pend
        End Get
        Set(ByVal Value As String)
            _ReferEnd_pend = Value
        End Set
    End Property
    Public Overridable Property Proprio_pend() As Byte
        Get
            ' Converts Nullable(Of Byte) to Byte, so this raises InvalidOperationException if
            ' Proprio_pend has never been assigned.
            Return _Proprio_pend
        End Get
        Set(ByVal Value As Byte)
            ' Widening the Byte gives a Nullable with a value, so this property can't set the
            ' field back to empty. The same holds for the other five Nullable-backed setters.
            _Proprio_pend = Value
        End Set
    End Property
    Public Overridable Property NumCid_pend() As Integer
        Get
            ' Converts Nullable(Of Integer) to Integer. An unassigned field raises
            ' InvalidOperationException here.
            Return _NumCid_pend
        End Get
        Set(ByVal Value As Integer)
            _NumCid_pend = Value
        End Set
    End Property
    Public Overridable Property NumBrr_pend() As Integer
        Get
            ' Same conversion and the same InvalidOperationException when NumBrr_pend has not been
            ' set.
            Return _NumBrr_pend
        End Get
        Set(ByVal Value As Integer)
            _NumBrr_pend = Value
        End Set
    End Property
    Public Overridable Property NumLogr_pend() As Integer
        Get
            ' Same rule: NumLogr_pend must be assigned before it is read.
            Return _NumLogr_pend
        End Get
        Set(ByVal Value As Integer)
            _NumLogr_pend = Value
        End Set
    End Property
    Public Overridable Property CodEmp_pend() As Integer
        Get
            ' Same rule: reading CodEmp_pend while its field is empty raises
            ' InvalidOperationException.
            Return _CodEmp_pend
        End Get
        Set(ByVal Value As Integer)
            _CodEmp_pend = Value
        End Set
    End Property
    Public Overridable Property NomeEmp_pend() As String
        Get
            Return _NomeEmp_pend
        End Get
        Set(ByVal Value As String)
            _NomeEmp_pend = Value
        End Set
    End Property
    Public Overridable Property TipoEndEmp_pend() As Byte
        Get
            ' Converts Nullable(Of Byte) to Byte, so TipoEndEmp_pend also has to be assigned
            ' before it is read.
            Return _TipoEndEmp_pend
        End Get
        Set(ByVal Value As Byte)
            _TipoEndEmp_pend = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Defaults before assignment: _NumPpt_pend and _Tipo_pend are 0, the eleven string fields are
    ''' Nothing, and the six Nullable fields hold no value.
    ''' </summary>
    Private _NumPpt_pend As Integer
    Private _Tipo_pend As Byte
    Private _Endereco_pend As String
    Private _Bairro_pend As String
    Private _Cidade_pend As String
    Private _UF_pend As String
    Private _CEP_pend As String
    Private _NumEnd_pend As String
    Private _ComplEndereco_pend As String
    Private _ReferEnd_pend As String
    Private _Proprio_pend As Nullable(Of Byte)
    Private _NumCid_pend As Nullable(Of Integer)
    Private _NumBrr_pend As Nullable(Of Integer)
    Private _NumLogr_pend As Nullable(Of Integer)
    Private _CodEmp_pend As Nullable(Of Integer)
    Private _NomeEmp_pend As String
    Private _TipoEndEmp_pend As Nullable(Of Byte)
    Private _ColumnNames As _ProspectEndereco.ProspectEnderecoColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and hands back that same instance every
    ''' time after.
    ''' </summary>
    Public Function ColumnNames() As _ProspectEndereco.ProspectEnderecoColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectEndereco.ProspectEnderecoColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
