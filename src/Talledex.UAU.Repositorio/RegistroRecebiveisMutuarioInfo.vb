''' <summary>
''' Holds the values of one record in eight typed fields, each read and written through an
''' Overridable property that stores and returns the value unchanged, with no checks. Callers either
''' use the empty constructor and set properties one at a time, or pass every value to the full
''' constructor, which assigns each one through its setter. ColumnNames hands out a column-names
''' object that each instance builds once and then reuses. AutoDual exposes the public members as a
''' dual COM interface, so changing their order or signatures changes what early-bound COM clients
''' see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisMutuarioInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' The fields are Protected, so derived classes can write them without going through the
    ''' setters. A field that is never assigned keeps its type default: strings stay Nothing,
    ''' numbers stay 0, and DataCad_rrm stays DateTime.MinValue.
    ''' </summary>
    Protected _Num_rrm As Long
    Protected _TipoOperacao_rrm As String
    Protected _DataCad_rrm As DateTime
    Protected _UserCad_rrm As String
    Protected _CodPes_rrm As Integer
    Protected _PayloadBody_rrm As String
    Protected _PayloadResponse_rrm As String
    Protected _PayloadBodyCompleto_rrm As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields. An override of any setter in a
    ''' derived class therefore runs here, before that derived class's own constructor body has run.
    ''' </summary>
    Public Sub New(ByVal Num_rrm As Long, ByVal TipoOperacao_rrm As String, ByVal DataCad_rrm As DateTime, ByVal UserCad_rrm As String, ByVal CodPes_rrm As Integer, ByVal PayloadBody_rrm As String, ByVal PayloadResponse_rrm As String, ByVal PayloadBodyCompleto_rrm As String)
        MyBase.New()
        Me.Num_rrm = Num_rrm
        Me.TipoOperacao_rrm = TipoOperacao_rrm
        Me.DataCad_rrm = DataCad_rrm
        Me.UserCad_rrm = UserCad_rrm
        Me.CodPes_rrm = CodPes_rrm
        Me.PayloadBody_rrm = PayloadBody_rrm
        Me.PayloadResponse_rrm = PayloadResponse_rrm
        Me.PayloadBodyCompleto_rrm = PayloadBodyCompleto_rrm
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Num_rrm() As Long
        Get
            Return Me._Num_rrm
        End Get
        Set(ByVal Value As Long)
            Me._Num_rrm = Value
        End Set
    End Property

    Public Overridable Property TipoOperacao_rrm() As String
        Get
            Return Me._TipoOperacao_rrm
        End Get
        Set(ByVal Value As String)
            Me._TipoOperacao_rrm = Value
        End Set
    End Property

    Public Overridable Property DataCad_rrm() As DateTime
        Get
            Return Me._DataCad_rrm
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rrm = Value
        End Set
    End Property

    Public Overridable Property UserCad_rrm() As String
        Get
            Return Me._UserCad_rrm
        End Get
        Set(ByVal Value As String)
            Me._UserCad_rrm = Value
        End Set
    End Property

    Public Overridable Property CodPes_rrm() As Integer
        Get
            Return Me._CodPes_rrm
        End Get
        Set(ByVal Value As Integer)
            Me._CodPes_rrm = Value
        End Set
    End Property

    Public Overridable Property PayloadBody_rrm() As String
        Get
            Return Me._PayloadBody_rrm
        End Get
        Set(ByVal Value As String)
            Me._PayloadBody_rrm = Value
        End Set
    End Property

    Public Overridable Property PayloadResponse_rrm() As String
        Get
            Return Me._PayloadResponse_rrm
        End Get
        Set(ByVal Value As String)
            Me._PayloadResponse_rrm = Value
        End Set
    End Property

    Public Overridable Property PayloadBodyCompleto_rrm() As String
        Get
            Return Me._PayloadBodyCompleto_rrm
        End Get
        Set(ByVal Value As String)
            Me._PayloadBodyCompleto_rrm = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static local belongs to each instance because the method is not Shared. The first call
    ''' on an object creates the column-names object, and every later call on that same object
    ''' returns the same object.
    ''' </summary>
    Public Function ColumnNames() As _RegistroRecebiveisMutuario.RegistroRecebiveisMutuarioColumnNames
        Static colunas As _RegistroRecebiveisMutuario.RegistroRecebiveisMutuarioColumnNames
        If colunas Is Nothing Then colunas = New _RegistroRecebiveisMutuario.RegistroRecebiveisMutuarioColumnNames
        Return colunas
    End Function
#End Region
End Class
