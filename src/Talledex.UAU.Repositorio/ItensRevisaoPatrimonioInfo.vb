' Keeps the values of one ItensRevisaoPatrimonio record as a property bag on the DAL Info base
' class, with the same item columns as ItensRevisaoGeralInfo plus NumPat first and NumSeq last.
' Both the ten-argument constructor and the setters write the private fields that the getters
' return, and ColumnNames lazily supplies the matching column-name object.
Imports Talledex.UAU.DAL

''' <summary>
''' Because of AutoDual, the public members make up a generated COM dual interface whose layout
''' follows their declaration.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensRevisaoPatrimonioInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The constructor takes this value first and NumSeq_ItensRevPat last, so code that copies
    ''' values from ItensRevisaoGeralInfo must shift its positional arguments to match.
    ''' </summary>
    Private _NumPat_ItensRevPat As Integer
    Private _CodRevGer_ItensRevPat As Integer
    Private _CodIns_ItensRevPat As String
    ''' <summary>
    ''' Whole numbers only; a Double converted into it is rounded half to even, so 4.5 becomes 4.
    ''' </summary>
    Private _Quantidade_ItensRevPat As Integer
    Private _CodUn_ItensRevPat As String
    Private _Tarefa_ItensRevPat As Byte
    Private _CodSubGrPat_ItensRevPat As Integer
    ''' <summary>
    ''' Set only by the caller, never stamped by this class; the parameterless constructor leaves it
    ''' at Date's minimum value.
    ''' </summary>
    Private _DataAlt_ItensRevPat As Date
    Private _UsrAlt_ItensRevPat As String
    ''' <summary>
    ''' Plain Integer with a default of 0; nothing in this class assigns it automatically.
    ''' </summary>
    Private _NumSeq_ItensRevPat As Integer
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Each of the ten positional arguments goes through its Overridable property, so subclass
    ''' setter overrides run during construction.
    ''' </summary>
    Public Sub New(NumPat_ItensRevPat As Integer, CodRevGer_ItensRevPat As Integer, CodIns_ItensRevPat As String, Quantidade_ItensRevPat As Integer, CodUn_ItensRevPat As String, Tarefa_ItensRevPat As Byte, CodSubGrPat_ItensRevPat As Integer, DataAlt_ItensRevPat As Date, UsrAlt_ItensRevPat As String, NumSeq_ItensRevPat As Integer)
        MyBase.New()
        Me.NumPat_ItensRevPat = NumPat_ItensRevPat
        Me.CodRevGer_ItensRevPat = CodRevGer_ItensRevPat
        Me.CodIns_ItensRevPat = CodIns_ItensRevPat
        Me.Quantidade_ItensRevPat = Quantidade_ItensRevPat
        Me.CodUn_ItensRevPat = CodUn_ItensRevPat
        Me.Tarefa_ItensRevPat = Tarefa_ItensRevPat
        Me.CodSubGrPat_ItensRevPat = CodSubGrPat_ItensRevPat
        Me.DataAlt_ItensRevPat = DataAlt_ItensRevPat
        Me.UsrAlt_ItensRevPat = UsrAlt_ItensRevPat
        Me.NumSeq_ItensRevPat = NumSeq_ItensRevPat
    End Sub
    Public Overridable Property NumPat_ItensRevPat As Integer
        Get
            Return Me._NumPat_ItensRevPat
        End Get
        Set(ByVal value As Integer)
            Me._NumPat_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property CodRevGer_ItensRevPat As Integer
        Get
            Return Me._CodRevGer_ItensRevPat
        End Get
        Set(ByVal value As Integer)
            Me._CodRevGer_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property CodIns_ItensRevPat As String
        Get
            Return Me._CodIns_ItensRevPat
        End Get
        Set(ByVal value As String)
            Me._CodIns_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property Quantidade_ItensRevPat As Integer
        Get
            Return Me._Quantidade_ItensRevPat
        End Get
        Set(ByVal value As Integer)
            Me._Quantidade_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property CodUn_ItensRevPat As String
        Get
            Return Me._CodUn_ItensRevPat
        End Get
        Set(ByVal value As String)
            Me._CodUn_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property Tarefa_ItensRevPat As Byte
        Get
            Return Me._Tarefa_ItensRevPat
        End Get
        Set(ByVal value As Byte)
            Me._Tarefa_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property CodSubGrPat_ItensRevPat As Integer
        Get
            Return Me._CodSubGrPat_ItensRevPat
        End Get
        Set(ByVal value As Integer)
            Me._CodSubGrPat_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property DataAlt_ItensRevPat As Date
        Get
            Return Me._DataAlt_ItensRevPat
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property UsrAlt_ItensRevPat As String
        Get
            Return Me._UsrAlt_ItensRevPat
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_ItensRevPat = value
        End Set
    End Property
    Public Overridable Property NumSeq_ItensRevPat As Integer
        Get
            Return Me._NumSeq_ItensRevPat
        End Get
        Set(ByVal value As Integer)
            Me._NumSeq_ItensRevPat = value
        End Set
    End Property
    Private _columnNames As _ItensRevisaoPatrimonio.ItensRevisaoPatrimonioColumnNames
    Public Function ColumnNames() As _ItensRevisaoPatrimonio.ItensRevisaoPatrimonioColumnNames
        ' Created on first use and cached, so every later call on this instance returns the same
        ' column-name object.
        If _columnNames Is Nothing Then _columnNames = New _ItensRevisaoPatrimonio.ItensRevisaoPatrimonioColumnNames
        Return _columnNames
    End Function
End Class
