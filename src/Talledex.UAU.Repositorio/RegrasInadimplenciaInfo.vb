''' <summary>
''' Holds one record of eight values, among them a Long identifier, a description, creation and
''' change users and dates, an active flag and an Integer. NumInt_rin and DtAlt_rin are Nullable
''' fields that start empty; their getters return .Value and so throw InvalidOperationException if
''' read before a setter has run. The eight-argument constructor passes plain values through every
''' setter, so both are filled on that path. ColumnNames returns a column-names object cached for
''' the instance, and AutoDual exposes the public members to COM as a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegrasInadimplenciaInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    Protected _Id_rin As Long
    Protected _DescRegraInad_rin As String
    ''' <summary>
    ''' Empty until set. Because the property type is plain Integer, a caller cannot distinguish
    ''' "never set" except by catching the exception the getter throws.
    ''' </summary>
    Protected _NumInt_rin As Nullable(Of Integer)
    Protected _UsrCad_rin As String
    Protected _DtCad_rin As DateTime
    Protected _UsrAlt_rin As String
    Protected _DtAlt_rin As Nullable(Of DateTime)
    Protected _Ativo_rin As Boolean
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each argument goes through its Overridable setter. NumInt_rin and DtAlt_rin arrive as plain
    ''' values here, so they are always filled when this constructor is used.
    ''' </summary>
    Public Sub New(ByVal Id_rin As Long, ByVal DescRegraInad_rin As String, ByVal NumInt_rin As Integer, ByVal UsrCad_rin As String, ByVal DtCad_rin As DateTime, ByVal UsrAlt_rin As String, ByVal DtAlt_rin As DateTime, ByVal Ativo_rin As Boolean)
        MyBase.New()
        Me.Id_rin = Id_rin
        Me.DescRegraInad_rin = DescRegraInad_rin
        Me.NumInt_rin = NumInt_rin
        Me.UsrCad_rin = UsrCad_rin
        Me.DtCad_rin = DtCad_rin
        Me.UsrAlt_rin = UsrAlt_rin
        Me.DtAlt_rin = DtAlt_rin
        Me.Ativo_rin = Ativo_rin
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Id_rin() As Long
        Get
            Return Me._Id_rin
        End Get
        Set(ByVal Value As Long)
            Me._Id_rin = Value
        End Set
    End Property

    Public Overridable Property DescRegraInad_rin() As String
        Get
            Return Me._DescRegraInad_rin
        End Get
        Set(ByVal Value As String)
            Me._DescRegraInad_rin = Value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field. After setting it to 3 it returns 3, and after only New() it
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property NumInt_rin() As Integer
        Get
            Return Me._NumInt_rin.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumInt_rin = New System.Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property UsrCad_rin() As String
        Get
            Return Me._UsrCad_rin
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_rin = Value
        End Set
    End Property

    Public Overridable Property DtCad_rin() As DateTime
        Get
            Return Me._DtCad_rin
        End Get
        Set(ByVal Value As DateTime)
            Me._DtCad_rin = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_rin() As String
        Get
            Return Me._UsrAlt_rin
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_rin = Value
        End Set
    End Property

    Public Overridable Property DtAlt_rin() As DateTime
        Get
            Return Me._DtAlt_rin.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtAlt_rin = New System.Nullable(Of DateTime)(Value)
        End Set
    End Property

    Public Overridable Property Ativo_rin() As Boolean
        Get
            Return Me._Ativo_rin
        End Get
        Set(ByVal Value As Boolean)
            Me._Ativo_rin = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static local is per instance in this non-Shared method. It is created on the first call
    ''' and the same object is returned on every later call.
    ''' </summary>
    Public Function ColumnNames() As _RegrasInadimplencia.RegrasInadimplenciaColumnNames
        Static colunas As _RegrasInadimplencia.RegrasInadimplenciaColumnNames
        If colunas Is Nothing Then colunas = New _RegrasInadimplencia.RegrasInadimplenciaColumnNames
        Return colunas
    End Function
#End Region
End Class
