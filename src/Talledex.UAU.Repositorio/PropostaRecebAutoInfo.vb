''' <remarks>
''' One row of the table <strong>PropostaRecebAuto</strong>, as its table class _PropostaRecebAuto reads and writes it.
''' </remarks>
Public Class PropostaRecebAutoInfo
    Inherits Info

    ''' <summary>
    ''' Each value column is held as Nullable(Of T), so a NULL in the row or a value never assigned
    ''' reads back as Nothing (HasValue False) instead of the type's zero; callers must check
    ''' HasValue or use GetValueOrDefault before doing arithmetic.
    ''' </summary>
    Private _Num_rea As Nullable(Of Long)
    Private _Banco_rea As Nullable(Of Short)
    Private _SeuNum_rea As Nullable(Of Long)
    Private _NumParcGerPpar_rea As Nullable(Of Integer)
    ''' <summary>
    ''' The only String column of the row; being a reference type, Nothing here plays the part that
    ''' HasValue False plays for the other fields.
    ''' </summary>
    Private _TipoPpar_rea As String
    Private _NumParcPpar_rea As Nullable(Of Integer)
    Private _NumProp_rea As Nullable(Of Integer)
    ''' <summary>
    ''' Byte columns such as this one hold 0 to 255 or Nothing; converting a value outside that
    ''' range fails in the caller's conversion, before the setter runs.
    ''' </summary>
    Private _Agrupado_rea As Nullable(Of Byte)
    ''' <summary>
    ''' DateTime columns keep the full value, time of day included; nothing in this class truncates
    ''' it to a date.
    ''' </summary>
    Private _DataEmis_rea As Nullable(Of DateTime)
    ''' <summary>
    ''' Amounts are held as Double, a binary floating-point type, so a decimal such as 0.1 is stored
    ''' as its nearest binary value.
    ''' </summary>
    Private _ValorPar_rea As Nullable(Of Double)
    Private _Status_rea As Nullable(Of Integer)
    Private _ComRes_rea As Nullable(Of Byte)
    Private _ValorRes_rea As Nullable(Of Double)
    Private _DataGera_rea As Nullable(Of DateTime)
    Private _NumArq_rea As Nullable(Of Integer)
    Private _Antecipado_rea As Nullable(Of Byte)
    Private _StatusCarteira_rea As Nullable(Of Byte)
    Private _ValDesc_rea As Nullable(Of Double)
    Private _ValRecebido_rea As Nullable(Of Double)
    Private _ValDescontoCondicional_rea As Nullable(Of Double)
    Private _DataLimiteDescCond_rea As Nullable(Of DateTime)

    ''' <summary>
    ''' Each property below only reads or writes its backing field, with no validation, conversion
    ''' or change notice, so the value set is exactly the value read, Nothing included.
    ''' </summary>
    Public Property Num_rea() As Nullable(Of Long)
        Get
            Return _Num_rea
        End Get
        Set(ByVal Value As Nullable(Of Long))
            _Num_rea = Value
        End Set
    End Property

    Public Property Banco_rea() As Nullable(Of Short)
        Get
            Return _Banco_rea
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _Banco_rea = Value
        End Set
    End Property

    Public Property SeuNum_rea() As Nullable(Of Long)
        Get
            Return _SeuNum_rea
        End Get
        Set(ByVal Value As Nullable(Of Long))
            _SeuNum_rea = Value
        End Set
    End Property

    Public Property NumParcGerPpar_rea() As Nullable(Of Integer)
        Get
            Return _NumParcGerPpar_rea
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumParcGerPpar_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' An empty string assigned here is kept as empty and stays distinct from Nothing.
    ''' </summary>
    Public Property TipoPpar_rea() As String
        Get
            Return _TipoPpar_rea
        End Get
        Set(ByVal Value As String)
            _TipoPpar_rea = Value
        End Set
    End Property

    Public Property NumParcPpar_rea() As Nullable(Of Integer)
        Get
            Return _NumParcPpar_rea
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumParcPpar_rea = Value
        End Set
    End Property

    Public Property NumProp_rea() As Nullable(Of Integer)
        Get
            Return _NumProp_rea
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumProp_rea = Value
        End Set
    End Property

    Public Property Agrupado_rea() As Nullable(Of Byte)
        Get
            Return _Agrupado_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _Agrupado_rea = Value
        End Set
    End Property

    Public Property DataEmis_rea() As Nullable(Of DateTime)
        Get
            Return _DataEmis_rea
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _DataEmis_rea = Value
        End Set
    End Property

    Public Property ValorPar_rea() As Nullable(Of Double)
        Get
            Return _ValorPar_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValorPar_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' Status_rea is an open Integer; no enumeration or range is enforced on it here.
    ''' </summary>
    Public Property Status_rea() As Nullable(Of Integer)
        Get
            Return _Status_rea
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _Status_rea = Value
        End Set
    End Property

    Public Property ComRes_rea() As Nullable(Of Byte)
        Get
            Return _ComRes_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _ComRes_rea = Value
        End Set
    End Property

    Public Property ValorRes_rea() As Nullable(Of Double)
        Get
            Return _ValorRes_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValorRes_rea = Value
        End Set
    End Property

    Public Property DataGera_rea() As Nullable(Of DateTime)
        Get
            Return _DataGera_rea
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _DataGera_rea = Value
        End Set
    End Property

    Public Property NumArq_rea() As Nullable(Of Integer)
        Get
            Return _NumArq_rea
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumArq_rea = Value
        End Set
    End Property

    Public Property Antecipado_rea() As Nullable(Of Byte)
        Get
            Return _Antecipado_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _Antecipado_rea = Value
        End Set
    End Property

    Public Property StatusCarteira_rea() As Nullable(Of Byte)
        Get
            Return _StatusCarteira_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _StatusCarteira_rea = Value
        End Set
    End Property

    Public Property ValDesc_rea() As Nullable(Of Double)
        Get
            Return _ValDesc_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValDesc_rea = Value
        End Set
    End Property

    Public Property ValRecebido_rea() As Nullable(Of Double)
        Get
            Return _ValRecebido_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValRecebido_rea = Value
        End Set
    End Property

    Public Property ValDescontoCondicional_rea() As Nullable(Of Double)
        Get
            Return _ValDescontoCondicional_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValDescontoCondicional_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the row's value properties; like the others, its setter accepts Nothing
    ''' to clear the value.
    ''' </summary>
    Public Property DataLimiteDescCond_rea() As Nullable(Of DateTime)
        Get
            Return _DataLimiteDescCond_rea
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _DataLimiteDescCond_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until ColumnNames() is first called on this instance.
    ''' </summary>
    Private _columnNames As _PropostaRecebAuto.ColumnNames

    ''' <summary>
    ''' Returns an instance of _PropostaRecebAuto.ColumnNames, so code that holds only the row
    ''' object can reach that class's members without naming the table class.
    ''' </summary>
    Public Function ColumnNames() As _PropostaRecebAuto.ColumnNames
        ' Built on the first call and cached in _columnNames, so later calls on the same row
        ' return the same object; each row object builds its own.
        If _columnNames Is Nothing Then _columnNames = New _PropostaRecebAuto.ColumnNames()
        Return _columnNames
    End Function

End Class
