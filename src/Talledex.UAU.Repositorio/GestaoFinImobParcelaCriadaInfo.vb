''' <summary>
''' Holds one record of twenty-one values: keys, registration data, four Double amounts, three
''' dates, three Byte codes, and inactivation user and date. Each value sits in a Protected field
''' behind an Overridable property with no validation or derived computation. The empty constructor
''' leaves all of them at defaults for property-by-property filling, while the twenty-one-argument
''' constructor sets them in one call through the properties. The class inherits
''' Talledex.UAU.DAL.Info, is exposed to COM as a dual interface, and returns a lazily created
''' _GestaoFinImobParcelaCriada column-names object from ColumnNames.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriadaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so a subclass can assign these fields directly and skip the Overridable setters.
    ''' </summary>
    Protected _ID_gfpc As Long
    Protected _Empresa_gfpc As Short
    Protected _Obra_gfpc As String
    Protected _NumVen_gfpc As Integer
    Protected _TipoPar_gfpc As String
    Protected _NumParc_gfpc As Integer
    Protected _NumParcGer_gfpc As Integer
    Protected _DataCad_gfpc As Date
    Protected _UsrCad_gfpc As String
    ''' <summary>
    ''' ValorTotal_gfpc is stored independently of the three component amounts. Nothing here sums
    ''' them, so with principal 100, interest 5 and correction 2 the total stays at whatever was
    ''' assigned, not 107. All four are Double, with binary rounding of decimal fractions.
    ''' </summary>
    Protected _ValorTotal_gfpc As Double
    Protected _ValorPrincipal_gfpc As Double
    Protected _ValorJuros_gfpc As Double
    Protected _ValorCorrecao_gfpc As Double
    Protected _Vencimento_gfpc As Date
    Protected _DataCalculo_gfpc As Date
    Protected _MesReferencia_gfpc As Date
    ''' <summary>
    ''' Byte fields accept only 0 to 255, and each starts at 0 after the empty constructor.
    ''' </summary>
    Protected _Status_gfpc As Byte
    Protected _FinanciamentoQuitado_gfpc As Byte
    Protected _TipoInativacao_gfpc As Byte
    Protected _UsrInativacao_gfpc As String
    ''' <summary>
    ''' The only Nullable field in the class. It is read and written through a plain DateTime
    ''' property, so after the first assignment it can no longer return to no value.
    ''' </summary>
    Protected _DataInativacao_gfpc As System.Nullable(Of DateTime)

    ''' <summary>
    ''' Leaves amounts and codes at 0, strings at Nothing, non-nullable dates at Date.MinValue, and
    ''' DataInativacao_gfpc with no value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' DataInativacao is taken as a DateTime, so every object built here has an inactivation date
    ''' stored. Long runs of same-typed positional arguments, such as the four Doubles, the three
    ''' Dates and the three Bytes, compile even if two of them are swapped.
    ''' </summary>
    Public Sub New( _
    ByVal ID_gfpc As Long, _
    ByVal Empresa_gfpc As Short, _
    ByVal Obra_gfpc As String, _
    ByVal NumVen_gfpc As Integer, _
    ByVal TipoPar_gfpc As String, _
    ByVal NumParc_gfpc As Integer, _
    ByVal NumParcGer_gfpc As Integer, _
    ByVal DataCad_gfpc As Date, _
    ByVal UsrCad_gfpc As String, _
    ByVal ValorTotal_gfpc As Double, _
    ByVal ValorPrincipal_gfpc As Double, _
    ByVal ValorJuros_gfpc As Double, _
    ByVal ValorCorrecao_gfpc As Double, _
    ByVal Vencimento_gfpc As Date, _
    ByVal DataCalculo_gfpc As Date, _
    ByVal MesReferencia_gfpc As Date, _
    ByVal Status_gfpc As Byte, _
    ByVal FinanciamentoQuitado_gfpc As Byte, _
    ByVal TipoInativacao_gfpc As Byte, _
    ByVal UsrInativacao_gfpc As String, _
    ByVal DataInativacao_gfpc As DateTime)

        ' Each value goes through its Overridable property, so a derived class's setter overrides
        ' run here, before that class's constructor body.
        Me.ID_gfpc = ID_gfpc
        Me.Empresa_gfpc = Empresa_gfpc
        Me.Obra_gfpc = Obra_gfpc
        Me.NumVen_gfpc = NumVen_gfpc
        Me.TipoPar_gfpc = TipoPar_gfpc
        Me.NumParc_gfpc = NumParc_gfpc
        Me.NumParcGer_gfpc = NumParcGer_gfpc
        Me.DataCad_gfpc = DataCad_gfpc
        Me.UsrCad_gfpc = UsrCad_gfpc
        Me.ValorTotal_gfpc = ValorTotal_gfpc
        Me.ValorPrincipal_gfpc = ValorPrincipal_gfpc
        Me.ValorJuros_gfpc = ValorJuros_gfpc
        Me.ValorCorrecao_gfpc = ValorCorrecao_gfpc
        Me.Vencimento_gfpc = Vencimento_gfpc
        Me.DataCalculo_gfpc = DataCalculo_gfpc
        Me.MesReferencia_gfpc = MesReferencia_gfpc
        Me.Status_gfpc = Status_gfpc
        Me.FinanciamentoQuitado_gfpc = FinanciamentoQuitado_gfpc
        Me.TipoInativacao_gfpc = TipoInativacao_gfpc
        Me.UsrInativacao_gfpc = UsrInativacao_gfpc
        Me.DataInativacao_gfpc = DataInativacao_gfpc
    End Sub

    Public Overridable Property ID_gfpc() As Long
        Get
            Return _ID_gfpc
        End Get
        Set(ByVal Value As Long)

            Me._ID_gfpc = Value

        End Set
    End Property

    Public Overridable Property Empresa_gfpc() As Short
        Get
            Return _Empresa_gfpc
        End Get
        Set(ByVal Value As Short)

            Me._Empresa_gfpc = Value

        End Set
    End Property

    Public Overridable Property Obra_gfpc() As String
        Get
            Return _Obra_gfpc
        End Get
        Set(ByVal Value As String)

            Me._Obra_gfpc = Value

        End Set
    End Property

    Public Overridable Property NumVen_gfpc() As Integer
        Get
            Return _NumVen_gfpc
        End Get
        Set(ByVal Value As Integer)

            Me._NumVen_gfpc = Value

        End Set
    End Property

    Public Overridable Property TipoPar_gfpc() As String
        Get
            Return _TipoPar_gfpc
        End Get
        Set(ByVal Value As String)

            Me._TipoPar_gfpc = Value

        End Set
    End Property

    Public Overridable Property NumParc_gfpc() As Integer
        Get
            Return _NumParc_gfpc
        End Get
        Set(ByVal Value As Integer)

            Me._NumParc_gfpc = Value

        End Set
    End Property

    Public Overridable Property NumParcGer_gfpc() As Integer
        Get
            Return _NumParcGer_gfpc
        End Get
        Set(ByVal Value As Integer)

            Me._NumParcGer_gfpc = Value

        End Set
    End Property

    Public Overridable Property DataCad_gfpc() As Date
        Get
            Return _DataCad_gfpc
        End Get
        Set(ByVal Value As Date)

            Me._DataCad_gfpc = Value

        End Set
    End Property

    Public Overridable Property UsrCad_gfpc() As String
        Get
            Return _UsrCad_gfpc
        End Get
        Set(ByVal Value As String)

            Me._UsrCad_gfpc = Value

        End Set
    End Property

    Public Overridable Property ValorTotal_gfpc() As Double
        Get
            Return _ValorTotal_gfpc
        End Get
        Set(ByVal Value As Double)

            Me._ValorTotal_gfpc = Value

        End Set
    End Property

    Public Overridable Property ValorPrincipal_gfpc() As Double
        Get
            Return _ValorPrincipal_gfpc
        End Get
        Set(ByVal Value As Double)

            Me._ValorPrincipal_gfpc = Value

        End Set
    End Property

    Public Overridable Property ValorJuros_gfpc() As Double
        Get
            Return _ValorJuros_gfpc
        End Get
        Set(ByVal Value As Double)

            Me._ValorJuros_gfpc = Value

        End Set
    End Property

    Public Overridable Property ValorCorrecao_gfpc() As Double
        Get
            Return _ValorCorrecao_gfpc
        End Get
        Set(ByVal Value As Double)

            Me._ValorCorrecao_gfpc = Value

        End Set
    End Property

    Public Overridable Property Vencimento_gfpc() As Date
        Get
            Return _Vencimento_gfpc
        End Get
        Set(ByVal Value As Date)

            Me._Vencimento_gfpc = Value

        End Set
    End Property

    Public Overridable Property DataCalculo_gfpc() As Date
        Get
            Return _DataCalculo_gfpc
        End Get
        Set(ByVal Value As Date)

            Me._DataCalculo_gfpc = Value

        End Set
    End Property

    Public Overridable Property MesReferencia_gfpc() As Date
        Get
            Return _MesReferencia_gfpc
        End Get
        Set(ByVal Value As Date)

            Me._MesReferencia_gfpc = Value

        End Set
    End Property

    Public Overridable Property Status_gfpc() As Byte
        Get
            Return _Status_gfpc
        End Get
        Set(ByVal Value As Byte)

            Me._Status_gfpc = Value

        End Set
    End Property

    Public Overridable Property FinanciamentoQuitado_gfpc() As Byte
        Get
            Return _FinanciamentoQuitado_gfpc
        End Get
        Set(ByVal Value As Byte)

            Me._FinanciamentoQuitado_gfpc = Value

        End Set
    End Property

    Public Overridable Property TipoInativacao_gfpc() As Byte
        Get
            Return _TipoInativacao_gfpc
        End Get
        Set(ByVal Value As Byte)

            Me._TipoInativacao_gfpc = Value

        End Set
    End Property

    Public Overridable Property UsrInativacao_gfpc() As String
        Get
            Return _UsrInativacao_gfpc
        End Get
        Set(ByVal Value As String)

            Me._UsrInativacao_gfpc = Value

        End Set
    End Property

    Public Overridable Property DataInativacao_gfpc() As DateTime
        Get
            ' Converts the Nullable field to DateTime. It must already hold a value from the
            ' setter or the full constructor.
            Return _DataInativacao_gfpc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataInativacao_gfpc = Value
        End Set
    End Property


#Region "Column Names Type"
    ''' <summary>
    ''' Private cache, Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Dim colNames As _GestaoFinImobParcelaCriada.GestaoFinImobParcelaCriadaColumnNames
    Public Function ColumnNames() As _GestaoFinImobParcelaCriada.GestaoFinImobParcelaCriadaColumnNames
        ' Created once per instance, then the same object is returned on each later call.
        If colNames Is Nothing Then
            colNames = New _GestaoFinImobParcelaCriada.GestaoFinImobParcelaCriadaColumnNames()
        End If

        Return colNames
    End Function

#End Region
End Class
