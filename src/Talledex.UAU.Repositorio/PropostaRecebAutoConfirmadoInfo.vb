''' <remarks>
''' One row of the table <strong>PropostaRecebAutoConfirmado</strong>, as its table class _PropostaRecebAutoConfirmado reads and writes it.
''' </remarks>
Public Class PropostaRecebAutoConfirmadoInfo
    Inherits Info

    ''' <summary>
    ''' Every field except the three String ones is a Nullable, so a column left without a value
    ''' stays apart from a real zero or DateTime.MinValue, and the strings use Nothing for that
    ''' case. All fields start empty, since the class assigns none of them at creation.
    ''' </summary>
    Private _Num_rea As Nullable(Of Int64)
    Private _Banco_rea As Nullable(Of Int16)
    Private _NumBol_rea As Nullable(Of Int32)
    ''' <summary>
    ''' SeuNum_rea and Num_rea are Int64, so they hold numbers past the Int32 limit of
    ''' 2,147,483,647.
    ''' </summary>
    Private _SeuNum_rea As Nullable(Of Int64)
    Private _NumProp_rea As Nullable(Of Int32)
    Private _NumParcGerPpar_rea As Nullable(Of Int32)
    Private _NumParcPpar_rea As Nullable(Of Int32)
    ''' <summary>
    ''' TipoPpar_rea is a String and starts as Nothing.
    ''' </summary>
    Private _TipoPpar_rea As String
    Private _Agrupado_rea As Nullable(Of Byte)
    Private _ValorPar_rea As Nullable(Of Double)
    Private _Status_rea As Nullable(Of Int32)
    Private _ComRea_rea As Nullable(Of Byte)
    Private _ValRes_rea As Nullable(Of Double)
    Private _DataGera_rea As Nullable(Of DateTime)
    Private _NumArq_rea As Nullable(Of Int32)
    Private _Antecipado_rea As Nullable(Of Byte)
    Private _StatusCarteira_rea As Nullable(Of Byte)
    Private _UsrCad_rea As String
    Private _UsrAlt_rea As String
    Private _OcorrenciaExclusao_rea As Nullable(Of Int32)
    Private _DataExclusao_rea As Nullable(Of DateTime)
    Private _DataEmis_rea As Nullable(Of DateTime)
    Private _ValDesc_rea As Nullable(Of Double)
    Private _StatusConstrugiro_rea As Nullable(Of Byte)
    Private _ValDescontoCondicional_rea As Nullable(Of Double)
    Private _DataLimiteDescCond_rea As Nullable(Of DateTime)

    ''' <summary>
    ''' Getters return the Nullable itself, so reading an unset value gives Nothing instead of
    ''' throwing, as PlanoSaudeEmpresaInfo.DataTermino_PlsEmp does. Check HasValue or use
    ''' GetValueOrDefault before taking the number.
    ''' </summary>
    Public Property Num_rea() As Nullable(Of Int64)
        Get
            Return _Num_rea
        End Get
        Set(ByVal Value As Nullable(Of Int64))
            ' Assigning Nothing empties the field again, and every setter in this class allows
            ' that.
            _Num_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' Banco_rea is Int16, so only -32768 to 32767, or Nothing, fits.
    ''' </summary>
    Public Property Banco_rea() As Nullable(Of Int16)
        Get
            Return _Banco_rea
        End Get
        Set(ByVal Value As Nullable(Of Int16))
            _Banco_rea = Value
        End Set
    End Property

    Public Property NumBol_rea() As Nullable(Of Int32)
        Get
            Return _NumBol_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _NumBol_rea = Value
        End Set
    End Property

    Public Property SeuNum_rea() As Nullable(Of Int64)
        Get
            Return _SeuNum_rea
        End Get
        Set(ByVal Value As Nullable(Of Int64))
            _SeuNum_rea = Value
        End Set
    End Property

    Public Property NumProp_rea() As Nullable(Of Int32)
        Get
            Return _NumProp_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _NumProp_rea = Value
        End Set
    End Property

    Public Property NumParcGerPpar_rea() As Nullable(Of Int32)
        Get
            Return _NumParcGerPpar_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _NumParcGerPpar_rea = Value
        End Set
    End Property

    Public Property NumParcPpar_rea() As Nullable(Of Int32)
        Get
            Return _NumParcPpar_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _NumParcPpar_rea = Value
        End Set
    End Property

    Public Property TipoPpar_rea() As String
        Get
            Return _TipoPpar_rea
        End Get
        Set(ByVal Value As String)
            _TipoPpar_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte fields here and below (Agrupado_rea, ComRea_rea, Antecipado_rea,
    ''' StatusCarteira_rea, StatusConstrugiro_rea) take 0 to 255 or Nothing.
    ''' </summary>
    Public Property Agrupado_rea() As Nullable(Of Byte)
        Get
            Return _Agrupado_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _Agrupado_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' ValorPar_rea, ValRes_rea, ValDesc_rea and ValDescontoCondicional_rea are Double, so decimal
    ''' amounts are approximate: 0.1 + 0.2 gives 0.30000000000000004, and an equality test on a sum
    ''' can fail.
    ''' </summary>
    Public Property ValorPar_rea() As Nullable(Of Double)
        Get
            Return _ValorPar_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValorPar_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' Comparisons on an unset Nullable yield Nothing. With Status_rea empty, Status_rea = 1 is
    ''' Nothing, which an If treats as False, and Status_rea &lt;&gt; 1 is also Nothing, so it is
    ''' treated as False too.
    ''' </summary>
    Public Property Status_rea() As Nullable(Of Int32)
        Get
            Return _Status_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _Status_rea = Value
        End Set
    End Property

    Public Property ComRea_rea() As Nullable(Of Byte)
        Get
            Return _ComRea_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _ComRea_rea = Value
        End Set
    End Property

    Public Property ValRes_rea() As Nullable(Of Double)
        Get
            Return _ValRes_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValRes_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' The dates follow the same rule. With DataGera_rea unset, both DataGera_rea &lt; Date.Today
    ''' and DataGera_rea &gt;= Date.Today are Nothing, so neither test counts as True.
    ''' </summary>
    Public Property DataGera_rea() As Nullable(Of DateTime)
        Get
            Return _DataGera_rea
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _DataGera_rea = Value
        End Set
    End Property

    Public Property NumArq_rea() As Nullable(Of Int32)
        Get
            Return _NumArq_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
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

    ''' <summary>
    ''' UsrCad_rea and UsrAlt_rea are stored as given, with no length check and no Nothing check.
    ''' </summary>
    Public Property UsrCad_rea() As String
        Get
            Return _UsrCad_rea
        End Get
        Set(ByVal Value As String)
            _UsrCad_rea = Value
        End Set
    End Property

    Public Property UsrAlt_rea() As String
        Get
            Return _UsrAlt_rea
        End Get
        Set(ByVal Value As String)
            _UsrAlt_rea = Value
        End Set
    End Property

    Public Property OcorrenciaExclusao_rea() As Nullable(Of Int32)
        Get
            Return _OcorrenciaExclusao_rea
        End Get
        Set(ByVal Value As Nullable(Of Int32))
            _OcorrenciaExclusao_rea = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class ties DataExclusao_rea to OcorrenciaExclusao_rea, so either one may be
    ''' set without the other.
    ''' </summary>
    Public Property DataExclusao_rea() As Nullable(Of DateTime)
        Get
            Return _DataExclusao_rea
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _DataExclusao_rea = Value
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

    Public Property ValDesc_rea() As Nullable(Of Double)
        Get
            Return _ValDesc_rea
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValDesc_rea = Value
        End Set
    End Property

    Public Property StatusConstrugiro_rea() As Nullable(Of Byte)
        Get
            Return _StatusConstrugiro_rea
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _StatusConstrugiro_rea = Value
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
    ''' DataLimiteDescCond_rea and ValDescontoCondicional_rea are also independent here, and the
    ''' class does not require them to be set together.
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
    ''' Starts as Nothing, is filled on the first ColumnNames call and is then kept for the life of
    ''' this instance.
    ''' </summary>
    Private _columnNames As _PropostaRecebAutoConfirmado.PropostaRecebAutoConfirmadoColumnNames

    ''' <summary>
    ''' Uses the same lazy pattern as PlanoSaudeEmpresaInfo.ColumnNames, but with a field instead of
    ''' a Static local.
    ''' </summary>
    Public Function ColumnNames() As _PropostaRecebAutoConfirmado.PropostaRecebAutoConfirmadoColumnNames
        ' The names object is built only once, so every later call on this instance returns the
        ' same reference.
        If _columnNames Is Nothing Then _columnNames = New _PropostaRecebAutoConfirmado.PropostaRecebAutoConfirmadoColumnNames()
        Return _columnNames
    End Function

End Class
