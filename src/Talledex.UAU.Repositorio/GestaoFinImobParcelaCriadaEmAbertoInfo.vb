''' <summary>
''' Holds one record of fourteen values: two Long identifiers, parcel keys, four Double amounts and
''' two dates, each behind an Overridable property with no checks. A derived class can also reach
''' the Protected fields directly. The record is filled either property by property after the empty
''' constructor or in one call to the fourteen-argument constructor, which assigns through the
''' properties. The class inherits Talledex.UAU.DAL.Info, is exposed to COM as a dual interface, and
''' lazily creates a _GestaoFinImobParcelaCriadaEmAberto column-names object in ColumnNames.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriadaEmAbertoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected fields let a derived class write values directly, bypassing any override of the
    ''' Overridable setters.
    ''' </summary>
    Protected _ID_gfea As Long
    Protected _IDParcelaCriada_gfea As Long
    Protected _Empresa_gfea As Short
    Protected _Obra_gfea As String
    Protected _NumVen_gfea As Integer
    Protected _TipoPar_gfea As String
    Protected _NumParc_gfea As Integer
    Protected _NumParcGer_gfea As Integer
    ''' <summary>
    ''' The amounts are Double, so decimal fractions are held as the nearest binary value. For
    ''' example, 0.1 + 0.2 gives 0.30000000000000004, so equality tests between sums can differ in
    ''' the last bits.
    ''' </summary>
    Protected _ValorReajustado_gfea As Double
    Protected _ValorPrincipal_gfea As Double
    Protected _ValorJuros_gfea As Double
    Protected _ValorCorrecao_gfea As Double
    ''' <summary>
    ''' Unset Date fields hold Date.MinValue rather than no value, so a missing date is
    ''' indistinguishable from that value.
    ''' </summary>
    Protected _DataCalculo_gfea As Date
    Protected _Vencimento_gfea As Date


    ''' <summary>
    ''' Every field keeps its type default: 0 for the IDs, numbers and amounts, Nothing for the
    ''' strings, and Date.MinValue for both dates.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The arguments are positional, and several adjacent ones share a type: three Integers around
    ''' TipoPar, four Doubles and two Dates. Passing ValorJuros and ValorPrincipal in swapped order
    ''' therefore compiles and stores them in the wrong fields.
    ''' </summary>
    Public Sub New( _
    ByVal ID_gfea As Long, _
    ByVal IDParcelaCriada_gfea As Long, _
    ByVal Empresa_gfea As Short, _
    ByVal Obra_gfea As String, _
    ByVal NumVen_gfea As Integer, _
    ByVal TipoPar_gfea As String, _
    ByVal NumParc_gfea As Integer, _
    ByVal NumParcGer_gfea As Integer, _
    ByVal ValorReajustado_gfea As Double, _
    ByVal ValorPrincipal_gfea As Double, _
    ByVal ValorJuros_gfea As Double, _
    ByVal ValorCorrecao_gfea As Double, _
    ByVal DataCalculo_gfea As Date, _
    ByVal Vencimento_gfea As Date)

        ' Goes through the Overridable properties, so a derived class's setter overrides run
        ' during construction.
        Me.ID_gfea = ID_gfea
        Me.IDParcelaCriada_gfea = IDParcelaCriada_gfea
        Me.Empresa_gfea = Empresa_gfea
        Me.Obra_gfea = Obra_gfea
        Me.NumVen_gfea = NumVen_gfea
        Me.TipoPar_gfea = TipoPar_gfea
        Me.NumParc_gfea = NumParc_gfea
        Me.NumParcGer_gfea = NumParcGer_gfea
        Me.ValorReajustado_gfea = ValorReajustado_gfea
        Me.ValorPrincipal_gfea = ValorPrincipal_gfea
        Me.ValorJuros_gfea = ValorJuros_gfea
        Me.ValorCorrecao_gfea = ValorCorrecao_gfea
        Me.DataCalculo_gfea = DataCalculo_gfea
        Me.Vencimento_gfea = Vencimento_gfea

    End Sub

    Public Overridable Property ID_gfea() As Long
        Get
            Return _ID_gfea
        End Get
        Set(ByVal Value As Long)

            Me._ID_gfea = Value

        End Set
    End Property

    Public Overridable Property IDParcelaCriada_gfea() As Long
        Get
            Return _IDParcelaCriada_gfea
        End Get
        Set(ByVal Value As Long)

            Me._IDParcelaCriada_gfea = Value

        End Set
    End Property

    Public Overridable Property Empresa_gfea() As Short
        Get
            Return _Empresa_gfea
        End Get
        Set(ByVal Value As Short)

            Me._Empresa_gfea = Value

        End Set
    End Property

    Public Overridable Property Obra_gfea() As String
        Get
            Return _Obra_gfea
        End Get
        Set(ByVal Value As String)

            Me._Obra_gfea = Value

        End Set
    End Property

    Public Overridable Property NumVen_gfea() As Integer
        Get
            Return _NumVen_gfea
        End Get
        Set(ByVal Value As Integer)

            Me._NumVen_gfea = Value

        End Set
    End Property

    Public Overridable Property TipoPar_gfea() As String
        Get
            Return _TipoPar_gfea
        End Get
        Set(ByVal Value As String)

            Me._TipoPar_gfea = Value

        End Set
    End Property

    Public Overridable Property NumParc_gfea() As Integer
        Get
            Return _NumParc_gfea
        End Get
        Set(ByVal Value As Integer)

            Me._NumParc_gfea = Value

        End Set
    End Property

    Public Overridable Property NumParcGer_gfea() As Integer
        Get
            Return _NumParcGer_gfea
        End Get
        Set(ByVal Value As Integer)

            Me._NumParcGer_gfea = Value

        End Set
    End Property

    Public Overridable Property ValorReajustado_gfea() As Double
        Get
            Return _ValorReajustado_gfea
        End Get
        Set(ByVal Value As Double)

            Me._ValorReajustado_gfea = Value

        End Set
    End Property

    Public Overridable Property ValorPrincipal_gfea() As Double
        Get
            Return _ValorPrincipal_gfea
        End Get
        Set(ByVal Value As Double)

            Me._ValorPrincipal_gfea = Value

        End Set
    End Property

    Public Overridable Property ValorJuros_gfea() As Double
        Get
            Return _ValorJuros_gfea
        End Get
        Set(ByVal Value As Double)

            Me._ValorJuros_gfea = Value

        End Set
    End Property

    Public Overridable Property ValorCorrecao_gfea() As Double
        Get
            Return _ValorCorrecao_gfea
        End Get
        Set(ByVal Value As Double)

            Me._ValorCorrecao_gfea = Value

        End Set
    End Property

    Public Overridable Property DataCalculo_gfea() As Date
        Get
            Return _DataCalculo_gfea
        End Get
        Set(ByVal Value As Date)

            Me._DataCalculo_gfea = Value

        End Set
    End Property

    Public Overridable Property Vencimento_gfea() As Date
        Get
            Return _Vencimento_gfea
        End Get
        Set(ByVal Value As Date)

            Me._Vencimento_gfea = Value

        End Set
    End Property


#Region "Column Names Type"
    ''' <summary>
    ''' Private per-instance cache for ColumnNames, Nothing until the first call.
    ''' </summary>
    Dim colNames As _GestaoFinImobParcelaCriadaEmAberto.GestaoFinImobParcelaCriadaEmAbertoColumnNames
    Public Function ColumnNames() As _GestaoFinImobParcelaCriadaEmAberto.GestaoFinImobParcelaCriadaEmAbertoColumnNames
        ' Builds the column-names object on first use. Later calls on the same instance return the
        ' same object.
        If colNames Is Nothing Then
            colNames = New _GestaoFinImobParcelaCriadaEmAberto.GestaoFinImobParcelaCriadaEmAbertoColumnNames()
        End If

        Return colNames
    End Function

#End Region

End Class
