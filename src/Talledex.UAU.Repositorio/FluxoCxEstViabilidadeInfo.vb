''' <summary>
''' Holds six values in private fields, each exposed through an overridable read-write property, and
''' derives from Talledex.UAU.DAL.Info. A caller either builds an empty object and sets the
''' properties one by one, or passes all six values to the full constructor. ColumnNames returns a
''' helper object that is created on the first call and kept for the object's lifetime. AutoDual
''' makes COM generate a dual class interface from the public members, so their order and signatures
''' are visible to compiled COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstViabilidadeInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _NumLayout_FcViab As Integer
    Private _Item_FcViab As String
    Private _CodCatViab_FcViab As String
    Private _DataCad_FcViab As DateTime
    Private _Login_FcViab As String
    Private _Ordem_FcViab As Integer
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves every field at its default: the strings are Nothing, the integers are 0 and
    ''' DataCad_FcViab is DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so any override in a derived class
    ''' runs during construction. The arguments follow the field order.
    ''' </summary>
    Public Sub New(ByVal NumLayout_FcViab As Integer, ByVal Item_FcViab As String, ByVal CodCatViab_FcViab As String, ByVal DataCad_FcViab As DateTime, ByVal Login_FcViab As String, ByVal Ordem_FcViab As Integer)
        Me.NumLayout_FcViab = NumLayout_FcViab
        Me.Item_FcViab = Item_FcViab
        Me.CodCatViab_FcViab = CodCatViab_FcViab
        Me.DataCad_FcViab = DataCad_FcViab
        Me.Login_FcViab = Login_FcViab
        Me.Ordem_FcViab = Ordem_FcViab
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property NumLayout_FcViab() As Integer
        Get
            Return _NumLayout_FcViab
        End Get
        Set(ByVal value As Integer)
            _NumLayout_FcViab = value
        End Set
    End Property

    Public Overridable Property Item_FcViab() As String
        Get
            Return _Item_FcViab
        End Get
        Set(ByVal value As String)
            _Item_FcViab = value
        End Set
    End Property

    Public Overridable Property CodCatViab_FcViab() As String
        Get
            Return _CodCatViab_FcViab
        End Get
        Set(ByVal value As String)
            _CodCatViab_FcViab = value
        End Set
    End Property

    Public Overridable Property DataCad_FcViab() As DateTime
        Get
            Return _DataCad_FcViab
        End Get
        Set(ByVal value As DateTime)
            _DataCad_FcViab = value
        End Set
    End Property

    Public Overridable Property Login_FcViab() As String
        Get
            Return _Login_FcViab
        End Get
        Set(ByVal value As String)
            _Login_FcViab = value
        End Set
    End Property

    Public Overridable Property Ordem_FcViab() As Integer
        Get
            Return _Ordem_FcViab
        End Get
        Set(ByVal value As Integer)
            _Ordem_FcViab = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Cache for ColumnNames; it stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As _FluxoCxEstViabilidade.FluxoCxEstViabilidadeColumnNames
    ''' <summary>
    ''' Creates the column-names object once per instance. Repeated calls return the same reference,
    ''' so a.ColumnNames() Is a.ColumnNames() is True, while two instances each hold their own.
    ''' </summary>
    Public Function ColumnNames() As _FluxoCxEstViabilidade.FluxoCxEstViabilidadeColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FluxoCxEstViabilidade.FluxoCxEstViabilidadeColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
