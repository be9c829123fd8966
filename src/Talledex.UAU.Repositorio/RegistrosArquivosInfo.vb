''' <summary>
''' Holds one record of seven values, among them two Long identifiers, a line number, a record-type
''' string, the complete record text, a Byte status and an observation. Each value sits in a
''' Protected field behind an Overridable property that stores it as given. The object is filled
''' either through setters after the empty constructor or in one step by the seven-argument
''' constructor, which calls the same setters. ColumnNames returns a column-names object created
''' lazily once per instance, and AutoDual exposes the public members to COM as a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistrosArquivosInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' Until assigned, the numeric fields read 0 and the strings read Nothing. No field is checked
    ''' for range, emptiness or consistency with the others.
    ''' </summary>
    Protected _ID_rap As Long
    Protected _IDarp_rap As Long
    Protected _NumeroLinha_rap As Integer
    Protected _TipoRegistro_rap As String
    Protected _RegistroCompleto_rap As String
    Protected _StatusProcessamento_rap As Byte
    Protected _Observacao_rap As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns each value through its Overridable property, so a derived class's setter runs during
    ''' base construction, before the derived constructor body.
    ''' </summary>
    Public Sub New(ByVal ID_rap As Long, ByVal IDarp_rap As Long, ByVal NumeroLinha_rap As Integer, ByVal TipoRegistro_rap As String, ByVal RegistroCompleto_rap As String, ByVal StatusProcessamento_rap As Byte, ByVal Observacao_rap As String)
        MyBase.New()
        Me.ID_rap = ID_rap
        Me.IDarp_rap = IDarp_rap
        Me.NumeroLinha_rap = NumeroLinha_rap
        Me.TipoRegistro_rap = TipoRegistro_rap
        Me.RegistroCompleto_rap = RegistroCompleto_rap
        Me.StatusProcessamento_rap = StatusProcessamento_rap
        Me.Observacao_rap = Observacao_rap
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property ID_rap() As Long
        Get
            Return Me._ID_rap
        End Get
        Set(ByVal Value As Long)
            Me._ID_rap = Value
        End Set
    End Property

    Public Overridable Property IDarp_rap() As Long
        Get
            Return Me._IDarp_rap
        End Get
        Set(ByVal Value As Long)
            Me._IDarp_rap = Value
        End Set
    End Property

    Public Overridable Property NumeroLinha_rap() As Integer
        Get
            Return Me._NumeroLinha_rap
        End Get
        Set(ByVal Value As Integer)
            Me._NumeroLinha_rap = Value
        End Set
    End Property

    Public Overridable Property TipoRegistro_rap() As String
        Get
            Return Me._TipoRegistro_rap
        End Get
        Set(ByVal Value As String)
            Me._TipoRegistro_rap = Value
        End Set
    End Property

    Public Overridable Property RegistroCompleto_rap() As String
        Get
            Return Me._RegistroCompleto_rap
        End Get
        Set(ByVal Value As String)
            Me._RegistroCompleto_rap = Value
        End Set
    End Property

    ''' <summary>
    ''' A Byte, so only 0 to 255 can be stored. A caller with a wider integer must convert it first.
    ''' </summary>
    Public Overridable Property StatusProcessamento_rap() As Byte
        Get
            Return Me._StatusProcessamento_rap
        End Get
        Set(ByVal Value As Byte)
            Me._StatusProcessamento_rap = Value
        End Set
    End Property

    Public Overridable Property Observacao_rap() As String
        Get
            Return Me._Observacao_rap
        End Get
        Set(ByVal Value As String)
            Me._Observacao_rap = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' The Static local is held per instance. The Nothing check builds the column-names object on
    ''' the first call, and subsequent calls return it.
    ''' </summary>
    Public Function ColumnNames() As _RegistrosArquivos.RegistrosArquivosColumnNames
        Static colunas As _RegistrosArquivos.RegistrosArquivosColumnNames
        If colunas Is Nothing Then colunas = New _RegistrosArquivos.RegistrosArquivosColumnNames
        Return colunas
    End Function
#End Region
End Class
