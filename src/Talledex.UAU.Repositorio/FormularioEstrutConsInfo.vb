''' <summary>
''' Holds eight values in private fields behind overridable properties, inheriting
''' Talledex.UAU.DAL.Info: a string code, two Integers, three Bytes, a user string and a DateTime.
''' It is populated either all at once by the eight-argument constructor, or property by property
''' after the empty constructor. No property validates or transforms its value, so each getter
''' returns exactly what its setter stored. ColumnNames supplies a column-names helper that is built
''' on first use and cached.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormularioEstrutConsInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _CodFrm_fec As String
    Private _NumPasta_fec As Integer
    ''' <summary>
    ''' The three Byte fields TipoPasta_fec, IntExtEstrut_fec and IntExtPasta_fec each store only 0
    ''' to 255, and each is 0 after the empty constructor.
    ''' </summary>
    Private _TipoPasta_fec As Byte
    Private _NumEtc_fec As Integer
    Private _IntExtEstrut_fec As Byte
    Private _IntExtPasta_fec As Byte
    Private _UsrCad_fec As String
    Private _DataCad_fec As DateTime
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The Integer and Byte parameters sit side by side, so swapping NumPasta_fec and TipoPasta_fec
    ''' with small literals such as 3 and 1 still compiles and stores each value in the other field.
    ''' All assignments go through the overridable setters in declaration order.
    ''' </summary>
    Public Sub New(ByVal CodFrm_fec As String, ByVal NumPasta_fec As Integer, ByVal TipoPasta_fec As Byte, ByVal NumEtc_fec As Integer, ByVal IntExtEstrut_fec As Byte, ByVal IntExtPasta_fec As Byte, ByVal UsrCad_fec As String, ByVal DataCad_fec As DateTime)
        Me.CodFrm_fec = CodFrm_fec
        Me.NumPasta_fec = NumPasta_fec
        Me.TipoPasta_fec = TipoPasta_fec
        Me.NumEtc_fec = NumEtc_fec
        Me.IntExtEstrut_fec = IntExtEstrut_fec
        Me.IntExtPasta_fec = IntExtPasta_fec
        Me.UsrCad_fec = UsrCad_fec
        Me.DataCad_fec = DataCad_fec
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property CodFrm_fec() As String
        Get
            Return _CodFrm_fec
        End Get
        Set(ByVal value As String)
            _CodFrm_fec = value
        End Set
    End Property

    Public Overridable Property NumPasta_fec() As Integer
        Get
            Return _NumPasta_fec
        End Get
        Set(ByVal value As Integer)
            _NumPasta_fec = value
        End Set
    End Property

    Public Overridable Property TipoPasta_fec() As Byte
        Get
            Return _TipoPasta_fec
        End Get
        Set(ByVal value As Byte)
            _TipoPasta_fec = value
        End Set
    End Property

    Public Overridable Property NumEtc_fec() As Integer
        Get
            Return _NumEtc_fec
        End Get
        Set(ByVal value As Integer)
            _NumEtc_fec = value
        End Set
    End Property

    Public Overridable Property IntExtEstrut_fec() As Byte
        Get
            Return _IntExtEstrut_fec
        End Get
        Set(ByVal value As Byte)
            _IntExtEstrut_fec = value
        End Set
    End Property

    Public Overridable Property IntExtPasta_fec() As Byte
        Get
            Return _IntExtPasta_fec
        End Get
        Set(ByVal value As Byte)
            _IntExtPasta_fec = value
        End Set
    End Property

    Public Overridable Property UsrCad_fec() As String
        Get
            Return _UsrCad_fec
        End Get
        Set(ByVal value As String)
            _UsrCad_fec = value
        End Set
    End Property

    Public Overridable Property DataCad_fec() As DateTime
        Get
            Return _DataCad_fec
        End Get
        Set(ByVal value As DateTime)
            _DataCad_fec = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FormularioEstrutCons.FormularioEstrutConsColumnNames
    ''' <summary>
    ''' Returns the same helper on every call for this instance: the first call creates it, and
    ''' later calls skip the Is Nothing branch.
    ''' </summary>
    Public Function ColumnNames() As _FormularioEstrutCons.FormularioEstrutConsColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FormularioEstrutCons.FormularioEstrutConsColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
