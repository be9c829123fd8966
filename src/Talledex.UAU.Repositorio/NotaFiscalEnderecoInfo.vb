' Holds one row of the NotaFiscalEndereco table as a data object: each column has a backing field
' and an Overridable property that reads or writes it with no checks or conversions. An object is
' filled either property by property after the empty constructor, or all at once through the
' twelve-argument constructor, which sends every value through the same setters. Three columns are
' Nullable fields, so they have no value until something assigns one. ColumnNames hands out one
' column-name object per instance, created on first request.
Imports System


''' <summary>
''' Asks COM interop to generate a dual class interface from the public members, so COM clients can
''' call these properties and ColumnNames; that interface follows the class's member layout, so
''' adding, removing or reordering public members changes what those clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEnderecoInfo
    Inherits Talledex.UAU.DAL.Info

    '-- Campos da tabela NotaFiscalEndereco

    Protected _Empresa_NfEnd As Short
    ''' <summary>
    ''' The fields are Protected, so a derived class can read or write them directly without the
    ''' Overridable properties; for the Nullable ones that is also the only way to test HasValue
    ''' without risking the getter's exception.
    ''' </summary>
    Protected _NumNf_NfEnd As Integer
    Protected _Tipo_NfEnd As Byte
    ''' <summary>
    ''' The Nullable fields are Nothing after the parameterless constructor and hold a value only
    ''' once a property setter, the full constructor or a derived class assigns one.
    ''' </summary>
    Protected _NumBrrLogBrr_NfEnd As Nullable(Of Integer)
    Protected _NumLogrLogBrr_NfEnd As Nullable(Of Integer)
    Protected _NumEnd_NfEnd As String
    Protected _Compl_NfEnd As String
    Protected _CNPJ_NfEnd As String
    Protected _TipoPes_NfEnd As Nullable(Of Byte)
    Protected _InscrEst_NfEnd As String
    Protected _InscrMunic_NfEnd As String
    Protected _Estrangeiro_NfEnd As Boolean

    Private mColumnNames As Talledex.UAU.Repositorio._NotaFiscalEndereco.NotaFiscalEnderecoColumnNames

    '-- Construtores

    Public Sub New()
        ' After this constructor the Short, Integer and Byte fields are 0, Estrangeiro_NfEnd is
        ' False, the strings are Nothing and the three Nullable fields have no value.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes plain Integer and Byte for the three Nullable columns, so an object built here always
    ''' has a value in each of them; passing 0 stores 0, not an absent value.
    ''' </summary>
    Public Sub New(ByVal Empresa_NfEnd As Short, ByVal NumNf_NfEnd As Integer, ByVal Tipo_NfEnd As Byte, ByVal NumBrrLogBrr_NfEnd As Integer, ByVal NumLogrLogBrr_NfEnd As Integer, ByVal NumEnd_NfEnd As String, ByVal Compl_NfEnd As String, ByVal CNPJ_NfEnd As String, ByVal TipoPes_NfEnd As Byte, ByVal InscrEst_NfEnd As String, ByVal InscrMunic_NfEnd As String, ByVal Estrangeiro_NfEnd As Boolean)
        MyBase.New()
        ' Each assignment goes through the Overridable property, so a derived class that overrides
        ' a setter has that override run here, during construction.
        Me.Empresa_NfEnd = Empresa_NfEnd
        Me.NumNf_NfEnd = NumNf_NfEnd
        Me.Tipo_NfEnd = Tipo_NfEnd
        Me.NumBrrLogBrr_NfEnd = NumBrrLogBrr_NfEnd
        Me.NumLogrLogBrr_NfEnd = NumLogrLogBrr_NfEnd
        Me.NumEnd_NfEnd = NumEnd_NfEnd
        Me.Compl_NfEnd = Compl_NfEnd
        Me.CNPJ_NfEnd = CNPJ_NfEnd
        Me.TipoPes_NfEnd = TipoPes_NfEnd
        Me.InscrEst_NfEnd = InscrEst_NfEnd
        Me.InscrMunic_NfEnd = InscrMunic_NfEnd
        Me.Estrangeiro_NfEnd = Estrangeiro_NfEnd
    End Sub

    '-- Propriedades

    '
    ' Empresa_NfEnd (Short)
    ' 
    Public Overridable Property Empresa_NfEnd() As Short
        Get
            Return _Empresa_NfEnd
        End Get
        Set(ByVal value As Short)
            _Empresa_NfEnd = value
        End Set
    End Property

    '
    ' NumNf_NfEnd (Integer)
    ' 
    Public Overridable Property NumNf_NfEnd() As Integer
        Get
            Return _NumNf_NfEnd
        End Get
        Set(ByVal value As Integer)
            _NumNf_NfEnd = value
        End Set
    End Property

    '
    ' Tipo_NfEnd (Byte)
    ' 
    Public Overridable Property Tipo_NfEnd() As Byte
        Get
            Return _Tipo_NfEnd
        End Get
        Set(ByVal value As Byte)
            _Tipo_NfEnd = value
        End Set
    End Property

    '
    ' NumBrrLogBrr_NfEnd (Integer)   Nullable
    ' 
    Public Overridable Property NumBrrLogBrr_NfEnd() As Integer
        Get
            ' Reading .Value of a Nullable with no value throws InvalidOperationException, so on
            ' an object from the empty constructor this getter fails until the column is set,
            ' instead of returning 0.
            Return _NumBrrLogBrr_NfEnd.Value
        End Get
        Set(ByVal value As Integer)
            ' Every write wraps the value, making HasValue True; nothing in this property can
            ' return the column to having no value.
            _NumBrrLogBrr_NfEnd = New Nullable(Of Integer)(value)
        End Set
    End Property

    '
    ' NumLogrLogBrr_NfEnd (Integer)   Nullable
    ' 
    Public Overridable Property NumLogrLogBrr_NfEnd() As Integer
        Get
            Return _NumLogrLogBrr_NfEnd.Value
        End Get
        Set(ByVal value As Integer)
            _NumLogrLogBrr_NfEnd = New Nullable(Of Integer)(value)
        End Set
    End Property

    '
    ' NumEnd_NfEnd (String)
    ' 
    Public Overridable Property NumEnd_NfEnd() As String
        Get
            Return _NumEnd_NfEnd
        End Get
        Set(ByVal value As String)
            _NumEnd_NfEnd = value
        End Set
    End Property

    '
    ' Compl_NfEnd (String)
    ' 
    Public Overridable Property Compl_NfEnd() As String
        Get
            Return _Compl_NfEnd
        End Get
        Set(ByVal value As String)
            _Compl_NfEnd = value
        End Set
    End Property

    '
    ' CNPJ_NfEnd (String)
    ' 
    Public Overridable Property CNPJ_NfEnd() As String
        Get
            Return _CNPJ_NfEnd
        End Get
        Set(ByVal value As String)
            _CNPJ_NfEnd = value
        End Set
    End Property

    '
    ' TipoPes_NfEnd (Byte)   Nullable
    ' 
    Public Overridable Property TipoPes_NfEnd() As Byte
        Get
            Return _TipoPes_NfEnd.Value
        End Get
        Set(ByVal value As Byte)
            _TipoPes_NfEnd = New Nullable(Of Byte)(value)
        End Set
    End Property

    '
    ' InscrEst_NfEnd (String)
    ' 
    Public Overridable Property InscrEst_NfEnd() As String
        Get
            Return _InscrEst_NfEnd
        End Get
        Set(ByVal value As String)
            _InscrEst_NfEnd = value
        End Set
    End Property

    '
    ' InscrMunic_NfEnd (String)
    ' 
    Public Overridable Property InscrMunic_NfEnd() As String
        Get
            Return _InscrMunic_NfEnd
        End Get
        Set(ByVal value As String)
            _InscrMunic_NfEnd = value
        End Set
    End Property

    '
    ' Estrangeiro_NfEnd (Boolean)
    ' 
    Public Overridable Property Estrangeiro_NfEnd() As Boolean
        Get
            Return _Estrangeiro_NfEnd
        End Get
        Set(ByVal value As Boolean)
            _Estrangeiro_NfEnd = value
        End Set
    End Property

    '-- ColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._NotaFiscalEndereco.NotaFiscalEnderecoColumnNames
        ' The first call builds the column-name object and stores it in mColumnNames; later calls
        ' on the same instance return that same object.
        If mColumnNames Is Nothing Then
            mColumnNames = New Talledex.UAU.Repositorio._NotaFiscalEndereco.NotaFiscalEnderecoColumnNames()
        End If
        Return mColumnNames
    End Function

End Class
