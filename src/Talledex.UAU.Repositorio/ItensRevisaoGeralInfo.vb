' Holds the values of one ItensRevisaoGeral record in a property bag derived from the DAL Info
' base class. The nine-argument constructor and the setters write the private fields that the
' getters expose, and ColumnNames provides the column-name object, created once per instance on
' first use.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual derives a COM dual interface from the public members, so reordering or retyping them
''' changes it for COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensRevisaoGeralInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_ItemRevGer As Integer
    Private _CodRevGer_ItemRevGer As Integer
    Private _CodIns_ItemRevGer As String
    ''' <summary>
    ''' Integer holds whole numbers only; if a caller converts a Double, VB rounds half to even, so
    ''' 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private _Quantidade_ItemRevGer As Integer
    Private _CodUn_ItemRevGer As String
    ''' <summary>
    ''' Byte keeps this value between 0 and 255, and converting anything outside that range raises
    ''' OverflowException.
    ''' </summary>
    Private _Tarefa_ItemRevGer As Byte
    Private _CodSubGrPat_ItemRevGer As Integer
    ''' <summary>
    ''' Holds whatever Date the caller supplies and is not stamped automatically; under the
    ''' parameterless constructor it stays at January 1 of year 1.
    ''' </summary>
    Private _DataAlt_ItemRevGer As Date
    Private _UsrAlt_ItemRevGer As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Values are assigned in parameter order through the Overridable properties, so derived setter
    ''' overrides run during construction.
    ''' </summary>
    Public Sub New(Codigo_ItemRevGer As Integer, CodRevGer_ItemRevGer As Integer, CodIns_ItemRevGer As String, Quantidade_ItemRevGer As Integer, CodUn_ItemRevGer As String, Tarefa_ItemRevGer As Byte, CodSubGrPat_ItemRevGer As Integer, DataAlt_ItemRevGer As Date, UsrAlt_ItemRevGer As String)
        MyBase.New()
        Me.Codigo_ItemRevGer = Codigo_ItemRevGer
        Me.CodRevGer_ItemRevGer = CodRevGer_ItemRevGer
        Me.CodIns_ItemRevGer = CodIns_ItemRevGer
        Me.Quantidade_ItemRevGer = Quantidade_ItemRevGer
        Me.CodUn_ItemRevGer = CodUn_ItemRevGer
        Me.Tarefa_ItemRevGer = Tarefa_ItemRevGer
        Me.CodSubGrPat_ItemRevGer = CodSubGrPat_ItemRevGer
        Me.DataAlt_ItemRevGer = DataAlt_ItemRevGer
        Me.UsrAlt_ItemRevGer = UsrAlt_ItemRevGer
    End Sub
    Public Overridable Property Codigo_ItemRevGer As Integer
        Get
            Return Me._Codigo_ItemRevGer
        End Get
        Set(ByVal value As Integer)
            Me._Codigo_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property CodRevGer_ItemRevGer As Integer
        Get
            Return Me._CodRevGer_ItemRevGer
        End Get
        Set(ByVal value As Integer)
            Me._CodRevGer_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property CodIns_ItemRevGer As String
        Get
            Return Me._CodIns_ItemRevGer
        End Get
        Set(ByVal value As String)
            Me._CodIns_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property Quantidade_ItemRevGer As Integer
        Get
            Return Me._Quantidade_ItemRevGer
        End Get
        Set(ByVal value As Integer)
            Me._Quantidade_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property CodUn_ItemRevGer As String
        Get
            Return Me._CodUn_ItemRevGer
        End Get
        Set(ByVal value As String)
            Me._CodUn_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property Tarefa_ItemRevGer As Byte
        Get
            Return Me._Tarefa_ItemRevGer
        End Get
        Set(ByVal value As Byte)
            Me._Tarefa_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property CodSubGrPat_ItemRevGer As Integer
        Get
            Return Me._CodSubGrPat_ItemRevGer
        End Get
        Set(ByVal value As Integer)
            Me._CodSubGrPat_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property DataAlt_ItemRevGer As Date
        Get
            Return Me._DataAlt_ItemRevGer
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_ItemRevGer = value
        End Set
    End Property
    Public Overridable Property UsrAlt_ItemRevGer As String
        Get
            Return Me._UsrAlt_ItemRevGer
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_ItemRevGer = value
        End Set
    End Property
    Private _columnNames As _ItensRevisaoGeral.ItensRevisaoGeralColumnNames
    Public Function ColumnNames() As _ItensRevisaoGeral.ItensRevisaoGeralColumnNames
        ' The object is created on the first call and then reused for every later call on the same
        ' instance.
        If _columnNames Is Nothing Then _columnNames = New _ItensRevisaoGeral.ItensRevisaoGeralColumnNames
        Return _columnNames
    End Function
End Class
