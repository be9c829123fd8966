''' <summary>
''' Holds one record of fourteen values: two Long identifiers, parcel keys, four Double amounts, a
''' receipt date and a due date. Each is kept in a Protected field behind an Overridable property
''' that passes it through unchanged. It is filled either property by property after the empty
''' constructor or in one call to the fourteen-argument constructor, which uses those properties.
''' The class inherits Talledex.UAU.DAL.Info, is exposed to COM as a dual interface, and lazily
''' creates a _GestaoFinImobParcelaRecebida column-names object in ColumnNames.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaRecebidaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so a derived class can write these fields directly, bypassing any overridden
    ''' setter.
    ''' </summary>
    Protected _ID_gfrec As Long
    Protected _IDParcelaCriada_gfrec As Long
    Protected _Empresa_gfrec As Short
    Protected _Obra_gfrec As String
    Protected _NumVen_gfrec As Integer
    Protected _TipoPar_gfrec As String
    Protected _NumParc_gfrec As Integer
    Protected _NumParcGer_gfrec As Integer
    ''' <summary>
    ''' Amounts are Double, with no relation enforced between them. ValorReajustado_gfrec is not
    ''' computed from the other three here, and decimal fractions are held as the nearest binary
    ''' value.
    ''' </summary>
    Protected _ValorReajustado_gfrec As Double
    Protected _ValorPrincipal_gfrec As Double
    Protected _ValorJuros_gfrec As Double
    Protected _ValorCorrecao_gfrec As Double
    ''' <summary>
    ''' Both dates start at Date.MinValue after the empty constructor. There is no separate "not
    ''' set" state.
    ''' </summary>
    Protected _DataRec_gfrec As Date
    Protected _Vencimento_gfrec As Date

    ''' <summary>
    ''' All fields keep their type defaults: 0, Nothing, and Date.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The arguments are positional, with runs of the same type: three Integers, four Doubles and
    ''' two Dates. Swapping DataRec and Vencimento, for example, compiles and stores each date in
    ''' the other's field.
    ''' </summary>
    Public Sub New( _
    ByVal ID_gfrec As Long, _
    ByVal IDParcelaCriada_gfrec As Long, _
    ByVal Empresa_gfrec As Short, _
    ByVal Obra_gfrec As String, _
    ByVal NumVen_gfrec As Integer, _
    ByVal TipoPar_gfrec As String, _
    ByVal NumParc_gfrec As Integer, _
    ByVal NumParcGer_gfrec As Integer, _
    ByVal ValorReajustado_gfrec As Double, _
    ByVal ValorPrincipal_gfrec As Double, _
    ByVal ValorJuros_gfrec As Double, _
    ByVal ValorCorrecao_gfrec As Double, _
    ByVal DataRec_gfrec As Date, _
    ByVal Vencimento_gfrec As Date)

        ' Sets each value through its Overridable property, so overrides in a derived class run
        ' during base construction.
        Me.ID_gfrec = ID_gfrec
        Me.IDParcelaCriada_gfrec = IDParcelaCriada_gfrec
        Me.Empresa_gfrec = Empresa_gfrec
        Me.Obra_gfrec = Obra_gfrec
        Me.NumVen_gfrec = NumVen_gfrec
        Me.TipoPar_gfrec = TipoPar_gfrec
        Me.NumParc_gfrec = NumParc_gfrec
        Me.NumParcGer_gfrec = NumParcGer_gfrec
        Me.ValorReajustado_gfrec = ValorReajustado_gfrec
        Me.ValorPrincipal_gfrec = ValorPrincipal_gfrec
        Me.ValorJuros_gfrec = ValorJuros_gfrec
        Me.ValorCorrecao_gfrec = ValorCorrecao_gfrec
        Me.DataRec_gfrec = DataRec_gfrec
        Me.Vencimento_gfrec = Vencimento_gfrec
    End Sub

    Public Overridable Property ID_gfrec() As Long
        Get
            Return _ID_gfrec
        End Get
        Set(ByVal Value As Long)

            Me._ID_gfrec = Value

        End Set
    End Property

    Public Overridable Property IDParcelaCriada_gfrec() As Long
        Get
            Return _IDParcelaCriada_gfrec
        End Get
        Set(ByVal Value As Long)

            Me._IDParcelaCriada_gfrec = Value

        End Set
    End Property

    Public Overridable Property Empresa_gfrec() As Short
        Get
            Return _Empresa_gfrec
        End Get
        Set(ByVal Value As Short)

            Me._Empresa_gfrec = Value

        End Set
    End Property

    Public Overridable Property Obra_gfrec() As String
        Get
            Return _Obra_gfrec
        End Get
        Set(ByVal Value As String)

            Me._Obra_gfrec = Value

        End Set
    End Property

    Public Overridable Property NumVen_gfrec() As Integer
        Get
            Return _NumVen_gfrec
        End Get
        Set(ByVal Value As Integer)

            Me._NumVen_gfrec = Value

        End Set
    End Property

    Public Overridable Property TipoPar_gfrec() As String
        Get
            Return _TipoPar_gfrec
        End Get
        Set(ByVal Value As String)

            Me._TipoPar_gfrec = Value

        End Set
    End Property

    Public Overridable Property NumParc_gfrec() As Integer
        Get
            Return _NumParc_gfrec
        End Get
        Set(ByVal Value As Integer)

            Me._NumParc_gfrec = Value

        End Set
    End Property

    Public Overridable Property NumParcGer_gfrec() As Integer
        Get
            Return _NumParcGer_gfrec
        End Get
        Set(ByVal Value As Integer)

            Me._NumParcGer_gfrec = Value

        End Set
    End Property

    Public Overridable Property ValorReajustado_gfrec() As Double
        Get
            Return _ValorReajustado_gfrec
        End Get
        Set(ByVal Value As Double)

            Me._ValorReajustado_gfrec = Value

        End Set
    End Property

    Public Overridable Property ValorPrincipal_gfrec() As Double
        Get
            Return _ValorPrincipal_gfrec
        End Get
        Set(ByVal Value As Double)

            Me._ValorPrincipal_gfrec = Value

        End Set
    End Property

    Public Overridable Property ValorJuros_gfrec() As Double
        Get
            Return _ValorJuros_gfrec
        End Get
        Set(ByVal Value As Double)

            Me._ValorJuros_gfrec = Value

        End Set
    End Property

    Public Overridable Property ValorCorrecao_gfrec() As Double
        Get
            Return _ValorCorrecao_gfrec
        End Get
        Set(ByVal Value As Double)

            Me._ValorCorrecao_gfrec = Value

        End Set
    End Property

    Public Overridable Property DataRec_gfrec() As Date
        Get
            Return _DataRec_gfrec
        End Get
        Set(ByVal Value As Date)

            Me._DataRec_gfrec = Value

        End Set
    End Property

    Public Overridable Property Vencimento_gfrec() As Date
        Get
            Return _Vencimento_gfrec
        End Get
        Set(ByVal Value As Date)

            Me._Vencimento_gfrec = Value

        End Set
    End Property

#Region "Column Names Type"
    ''' <summary>
    ''' Private per-instance cache, Nothing until ColumnNames is first called.
    ''' </summary>
    Dim colNames As _GestaoFinImobParcelaRecebida.GestaoFinImobParcelaRecebidaColumnNames
    Public Function ColumnNames() As _GestaoFinImobParcelaRecebida.GestaoFinImobParcelaRecebidaColumnNames
        ' Only the first call creates the object. Later calls on this instance get the same one
        ' back.
        If colNames Is Nothing Then
            colNames = New _GestaoFinImobParcelaRecebida.GestaoFinImobParcelaRecebidaColumnNames()
        End If

        Return colNames
    End Function

#End Region

End Class
