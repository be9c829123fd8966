''' <summary>
''' Holds four typed values behind Overridable properties, filled one by one after the empty
''' constructor or all at once by the full constructor, with a ColumnNames accessor that builds its
''' helper once per instance; NumCid_tredp is nullable in storage but not in its property, so it
''' must be set before it is read.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TrechoDeParaInfo : Inherits Talledex.UAU.DAL.Info

    Private _NumTrec_tredp As Int32
    Private _NumEmpB_tredp As Int16
    Private _NumTrecExterno_tredp As String
    ''' <summary>
    ''' Has no value after the empty constructor; the full constructor and the setter always store
    ''' one.
    ''' </summary>
    Private _NumCid_tredp As Int32?

    Public Sub New()
    End Sub

    Public Sub New(ByVal NumTrec_tredp As Int32, ByVal NumEmpB_tredp As Int16, ByVal NumTrecExterno_tredp As String, ByVal NumCid_tredp As Int32)
        Me.NumTrec_tredp = NumTrec_tredp
        Me.NumEmpB_tredp = NumEmpB_tredp
        Me.NumTrecExterno_tredp = NumTrecExterno_tredp
        Me.NumCid_tredp = NumCid_tredp
    End Sub

    Public Overridable Property NumTrec_tredp() As Int32
        Get
            Return Me._NumTrec_tredp
        End Get
        Set(ByVal Value As Int32)
            Me._NumTrec_tredp = Value
        End Set
    End Property

    Public Overridable Property NumEmpB_tredp() As Int16
        Get
            Return Me._NumEmpB_tredp
        End Get
        Set(ByVal Value As Int16)
            Me._NumEmpB_tredp = Value
        End Set
    End Property

    Public Overridable Property NumTrecExterno_tredp() As String
        Get
            Return Me._NumTrecExterno_tredp
        End Get
        Set(ByVal Value As String)
            Me._NumTrecExterno_tredp = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading before any assignment throws InvalidOperationException, because an empty Int32?
    ''' cannot be converted to Int32.
    ''' </summary>
    Public Overridable Property NumCid_tredp() As Int32
        Get
            Return Me._NumCid_tredp
        End Get
        Set(ByVal Value As Int32)
            Me._NumCid_tredp = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static cache is per instance, so the first call on each object creates the column-names
    ''' object and later calls return it.
    ''' </summary>
    Public Function ColumnNames() As _TrechoDePara.TrechoDeParaColumnNames
        Static cache As _TrechoDePara.TrechoDeParaColumnNames
        If cache Is Nothing Then cache = New _TrechoDePara.TrechoDeParaColumnNames()
        Return cache
    End Function

End Class
