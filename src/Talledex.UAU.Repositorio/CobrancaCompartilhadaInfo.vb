' Holds the thirteen field values of one CobrancaCompartilhada record as a data object derived
' from Info, with overridable properties over private fields. Three of those fields are
' Nullable-backed: CodPesPcb_ccp, PorcComp_ccp and EmpresaBanco_ccp. Their getters unwrap with
' .Value and throw until a value is set, while the remaining ten return their type defaults.
' ColumnNames lazily builds and caches a _CobrancaCompartilhada.CobrancaCompartilhadaColumnNames
' object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CobrancaCompartilhadaInfo
Inherits Info

    ''' <summary>
    ''' Each argument goes through its property setter, so derived overrides run during
    ''' construction. All three Nullable-backed properties hold values afterwards.
    ''' </summary>
    Public Sub New(ByVal Num_ccp As Integer, ByVal CodPesPcb_ccp As Integer, ByVal AgenciaPcb_ccp As String, ByVal ContaPcb_ccp As String, ByVal PorcComp_ccp As Double, ByVal DataCad_ccp As Date, ByVal UsrCad_ccp As String, ByVal NumCbc_ccp As Integer, ByVal BancoPcb_ccp As Short, ByVal EmpresaBanco_ccp As Short, ByVal CapCredito_ccp As String, ByVal ObraCredito_ccp As String, ByVal CodReceptor_ccp As String)
        ' Me. is needed because each parameter shares its name with a property and shadows it
        ' inside the constructor.
        Me.Num_ccp = Num_ccp
        Me.CodPesPcb_ccp = CodPesPcb_ccp
        Me.AgenciaPcb_ccp = AgenciaPcb_ccp
        Me.ContaPcb_ccp = ContaPcb_ccp
        Me.PorcComp_ccp = PorcComp_ccp
        Me.DataCad_ccp = DataCad_ccp
        Me.UsrCad_ccp = UsrCad_ccp
        Me.NumCbc_ccp = NumCbc_ccp
        Me.BancoPcb_ccp = BancoPcb_ccp
        Me.EmpresaBanco_ccp = EmpresaBanco_ccp
        Me.CapCredito_ccp = CapCredito_ccp
        Me.ObraCredito_ccp = ObraCredito_ccp
        Me.CodReceptor_ccp = CodReceptor_ccp
    End Sub

    ''' <summary>
    ''' After this constructor Num_ccp and NumCbc_ccp read 0 and DataCad_ccp reads #1/1/0001#.
    ''' CodPesPcb_ccp, PorcComp_ccp and EmpresaBanco_ccp throw InvalidOperationException until
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Private fields, so derived classes must use the overridable properties.
    ''' </summary>
    Private _Num_ccp as integer
    Public Overridable Property Num_ccp As integer
        Get
            Return _Num_ccp
        End Get
        Set
            _Num_ccp = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as a plain Integer. The setter always stores a present value, and the getter fails
    ''' if none was ever stored.
    ''' </summary>
    Private _CodPesPcb_ccp As Nullable (Of Integer)
     Public Overridable Property CodPesPcb_ccp() As Integer
        Get
            Return _CodPesPcb_ccp.Value
        End Get
        Set
            _CodPesPcb_ccp = New Nullable (Of Integer)(Value)
        End Set
    End Property

    Private _AgenciaPcb_ccp as string
    Public Overridable Property AgenciaPcb_ccp As string
        Get
            Return _AgenciaPcb_ccp
        End Get
        Set
            _AgenciaPcb_ccp = Value
        End Set
    End Property

    Private _ContaPcb_ccp as string
    Public Overridable Property ContaPcb_ccp As string
        Get
            Return _ContaPcb_ccp
        End Get
        Set
            _ContaPcb_ccp = Value
        End Set
    End Property

    ''' <summary>
    ''' For example, setting PorcComp_ccp = 50.0 makes HasValue True and later reads return 50.0.
    ''' With no assignment, a read throws instead of returning 0.
    ''' </summary>
    Private _PorcComp_ccp As Nullable (Of Double)
     Public Overridable Property PorcComp_ccp() As Double
        Get
            Return _PorcComp_ccp.Value
        End Get
        Set
            _PorcComp_ccp = New Nullable (Of Double)(Value)
        End Set
    End Property

    Private _DataCad_ccp as date
    Public Overridable Property DataCad_ccp As date
        Get
            Return _DataCad_ccp
        End Get
        Set
            _DataCad_ccp = Value
        End Set
    End Property

    Private _UsrCad_ccp as string
    Public Overridable Property UsrCad_ccp As string
        Get
            Return _UsrCad_ccp
        End Get
        Set
            _UsrCad_ccp = Value
        End Set
    End Property

    Private _NumCbc_ccp as integer
    Public Overridable Property NumCbc_ccp As integer
        Get
            Return _NumCbc_ccp
        End Get
        Set
            _NumCbc_ccp = Value
        End Set
    End Property

    ''' <summary>
    ''' BancoPcb_ccp is a plain Short and reads 0 when unset, while EmpresaBanco_ccp below is
    ''' Nullable-backed and throws.
    ''' </summary>
    Private _BancoPcb_ccp as short
    Public Overridable Property BancoPcb_ccp As short
        Get
            Return _BancoPcb_ccp
        End Get
        Set
            _BancoPcb_ccp = Value
        End Set
    End Property

    Private _EmpresaBanco_ccp As Nullable (Of Short)
     Public Overridable Property EmpresaBanco_ccp() As Short
        Get
            ' Throws InvalidOperationException while _EmpresaBanco_ccp has no value.
            Return _EmpresaBanco_ccp.Value
        End Get
        Set
            _EmpresaBanco_ccp = New Nullable (Of Short)(Value)
        End Set
    End Property

    Private _CapCredito_ccp as string
    Public Overridable Property CapCredito_ccp As string
        Get
            Return _CapCredito_ccp
        End Get
        Set
            _CapCredito_ccp = Value
        End Set
    End Property

    Private _ObraCredito_ccp as string
    Public Overridable Property ObraCredito_ccp As string
        Get
            Return _ObraCredito_ccp
        End Get
        Set
            _ObraCredito_ccp = Value
        End Set
    End Property

    Private _CodReceptor_ccp as string
    Public Overridable Property CodReceptor_ccp As string
        Get
            Return _CodReceptor_ccp
        End Get
        Set
            _CodReceptor_ccp = Value
        End Set
    End Property

    Private _ColumnNames As _CobrancaCompartilhada.CobrancaCompartilhadaColumnNames
    Public Function ColumnNames() As _CobrancaCompartilhada.CobrancaCompartilhadaColumnNames
        ' The column-names object is created on the first call and the same instance is returned
        ' on every later call.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CobrancaCompartilhada.CobrancaCompartilhadaColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
