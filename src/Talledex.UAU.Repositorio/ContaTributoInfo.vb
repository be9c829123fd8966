' Holds one record's values as typed, overridable properties that COM can reach through a
' generated dual interface, and pairs each instance with a lazily built
' _ContaTributo.ContaTributoColumnNames object. An instance is filled in one of two ways: the
' empty constructor followed by assignments, or the full constructor, which routes each argument
' through the matching property setter. Most properties sit on plain private fields and read their
' type's default until set. Three keep a Nullable field instead and throw when read before they
' are assigned.
Imports Talledex.UAU.DAL
Imports System


''' <summary>
''' AutoDual builds the COM class interface from the public members in declaration order, so adding,
''' removing or reordering properties changes the layout that early-bound COM clients rely on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContaTributoInfo
    Inherits Info
    
    ''' <summary>
    ''' COM clients can create instances only through this constructor, so those instances start
    ''' with Anexos_ct, EmpresaBanco_ct and NumeroBanco_ct unset, while Num_ct reads 0, Descr_ct
    ''' reads Nothing and DataCad_ct reads DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The numeric, byte and date parameters are non-nullable, and each argument is stored through
    ''' its Overridable setter, so an override in a derived class runs here before that class's
    ''' constructor body. All three Nullable-backed properties end up set: passing 0 for
    ''' EmpresaBanco_ct makes it read back 0 instead of throwing.
    ''' </summary>
    Public Sub New(ByVal Tipo_ct As Byte, ByVal Num_ct As Integer, ByVal Inscricao_ct As String, ByVal Apresentar_ct As Byte, ByVal Empresa_ct As Short, ByVal ProdUnid_ct As Integer, ByVal NumPerUnid_ct As Integer, ByVal UsrCad_ct As String, ByVal DataCad_ct As DateTime, ByVal RespFixo_ct As Byte, ByVal Anexos_ct As Byte, ByVal Descr_ct As String, ByVal NomeTitular_ct As String, ByVal EmpresaBanco_ct As Short, ByVal NumeroBanco_ct As Short, ByVal ContaBanco_ct As String)
        MyBase.New
        Me.Tipo_ct = Tipo_ct
        Me.Num_ct = Num_ct
        Me.Inscricao_ct = Inscricao_ct
        Me.Apresentar_ct = Apresentar_ct
        Me.Empresa_ct = Empresa_ct
        Me.ProdUnid_ct = ProdUnid_ct
        Me.NumPerUnid_ct = NumPerUnid_ct
        Me.UsrCad_ct = UsrCad_ct
        Me.DataCad_ct = DataCad_ct
        Me.RespFixo_ct = RespFixo_ct
        Me.Anexos_ct = Anexos_ct
        Me.Descr_ct = Descr_ct
        Me.NomeTitular_ct = NomeTitular_ct
        Me.EmpresaBanco_ct = EmpresaBanco_ct
        Me.NumeroBanco_ct = NumeroBanco_ct
        Me.ContaBanco_ct = ContaBanco_ct
    End Sub
    
    Public Overridable Property Tipo_ct As Byte
        Get
            Return _Tipo_ct
        End Get
        Set
            _Tipo_ct = value
        End Set
    End Property
    
    Private _Tipo_ct As Byte
    
    Public Overridable Property Num_ct As Integer
        Get
            Return _Num_ct
        End Get
        Set
            _Num_ct = value
        End Set
    End Property
    
    Private _Num_ct As Integer
    
    Public Overridable Property Inscricao_ct As String
        Get
            Return _Inscricao_ct
        End Get
        Set
            _Inscricao_ct = value
        End Set
    End Property
    
    Private _Inscricao_ct As String
    
    Public Overridable Property Apresentar_ct As Byte
        Get
            Return _Apresentar_ct
        End Get
        Set
            _Apresentar_ct = value
        End Set
    End Property
    
    Private _Apresentar_ct As Byte
    
    Public Overridable Property Empresa_ct As Short
        Get
            Return _Empresa_ct
        End Get
        Set
            _Empresa_ct = value
        End Set
    End Property
    
    Private _Empresa_ct As Short
    
    Public Overridable Property ProdUnid_ct As Integer
        Get
            Return _ProdUnid_ct
        End Get
        Set
            _ProdUnid_ct = value
        End Set
    End Property
    
    Private _ProdUnid_ct As Integer
    
    Public Overridable Property NumPerUnid_ct As Integer
        Get
            Return _NumPerUnid_ct
        End Get
        Set
            _NumPerUnid_ct = value
        End Set
    End Property
    
    Private _NumPerUnid_ct As Integer
    
    Public Overridable Property UsrCad_ct As String
        Get
            Return _UsrCad_ct
        End Get
        Set
            _UsrCad_ct = value
        End Set
    End Property
    
    Private _UsrCad_ct As String
    
    Public Overridable Property DataCad_ct As DateTime
        Get
            Return _DataCad_ct
        End Get
        Set
            _DataCad_ct = value
        End Set
    End Property
    
    Private _DataCad_ct As DateTime
    
    Public Overridable Property RespFixo_ct As Byte
        Get
            Return _RespFixo_ct
        End Get
        Set
            _RespFixo_ct = value
        End Set
    End Property
    
    Private _RespFixo_ct As Byte
    
    Public Overridable Property Anexos_ct As Byte
        Get
            ' Returns .Value of the Nullable field, which throws InvalidOperationException until a
            ' setter or the full constructor has given it a value; the Short getters of
            ' EmpresaBanco_ct and NumeroBanco_ct work the same way.
            Return _Anexos_ct.Value
        End Get
        Set
            ' The Byte widens to Nullable(Of Byte), so any assignment marks the field as set, and
            ' no assignment made through this property can unset it again.
            _Anexos_ct = Value
        End Set
    End Property
    
    Private _Anexos_ct As Nullable(Of Byte)
    
    Public Overridable Property Descr_ct As String
        Get
            Return _Descr_ct
        End Get
        Set
            _Descr_ct = value
        End Set
    End Property
    
    Private _Descr_ct As String
    
    Public Overridable Property NomeTitular_ct As String
        Get
            Return _NomeTitular_ct
        End Get
        Set
            _NomeTitular_ct = value
        End Set
    End Property
    
    Private _NomeTitular_ct As String
    
    Public Overridable Property EmpresaBanco_ct As Short
        Get
            Return _EmpresaBanco_ct.Value
        End Get
        Set
            _EmpresaBanco_ct = Value
        End Set
    End Property
    
    Private _EmpresaBanco_ct As Nullable(Of Short)
    
    Public Overridable Property NumeroBanco_ct As Short
        Get
            Return _NumeroBanco_ct.Value
        End Get
        Set
            _NumeroBanco_ct = Value
        End Set
    End Property
    
    Private _NumeroBanco_ct As Nullable(Of Short)
    
    Public Overridable Property ContaBanco_ct As String
        Get
            Return _ContaBanco_ct
        End Get
        Set
            _ContaBanco_ct = value
        End Set
    End Property
    
    Private _ContaBanco_ct As String
    
    Private _ContaTributoColumnNames As _ContaTributo.ContaTributoColumnNames
    
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same cached instance on
    ''' every later call for this object; the field is never reset, and each ContaTributoInfo holds
    ''' its own.
    ''' </summary>
    Public Function ColumnNames() As _ContaTributo.ContaTributoColumnNames
        If _ContaTributoColumnNames Is Nothing Then
            _ContaTributoColumnNames = New _ContaTributo.ContaTributoColumnNames()
        End If
        Return _ContaTributoColumnNames
    End Function
End Class
