''' <summary>
''' Carries one detail row of a CPRB calculation as seven explicit properties over protected backing
''' fields. The row is filled either by the full constructor or one property at a time after the
''' empty constructor. None of the fields is nullable, so every getter returns a value even on an
''' unfilled instance. ColumnNames lazily creates and caches one column-name object per instance,
''' and AutoDual exposes the public members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFApuracaoCPRBDetalheInfo     ' Info

    Inherits Talledex.UAU.DAL.Info

    Private m_ColumnNames As _EventoREINFApuracaoCPRBDetalhe.EventoREINFApuracaoCPRBDetalheColumnNames

    ''' <summary>
    ''' Leaves the Long and Integer keys at 0 and the Double amounts at 0.0.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores each argument as given through its Overridable property and does no cross-check
    ''' between the amounts, so the base, additions, exclusions and ValCPRB_evapd are not tied
    ''' together here.
    ''' </summary>
    Public Sub New(ByVal NumEvento_evapd As Long, ByVal NumApCprbD_evapd As Integer, ByVal ValTotalBruto_evapd As Double, ByVal ValBaseCalculoCPRB_evapd As Double, ByVal ValAdicoesCPRB_evapd As Double, ByVal ValExclusoesCPRB_evapd As Double, ByVal ValCPRB_evapd As Double)

        Me.NumEvento_evapd = NumEvento_evapd
        Me.NumApCprbD_evapd = NumApCprbD_evapd
        Me.ValTotalBruto_evapd = ValTotalBruto_evapd
        Me.ValBaseCalculoCPRB_evapd = ValBaseCalculoCPRB_evapd
        Me.ValAdicoesCPRB_evapd = ValAdicoesCPRB_evapd
        Me.ValExclusoesCPRB_evapd = ValExclusoesCPRB_evapd
        Me.ValCPRB_evapd = ValCPRB_evapd

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' Protected, so a derived class can read or write the field directly and bypass any override
    ''' of the property.
    ''' </summary>
    Protected _NumEvento_evapd As Long
    Public Overridable Property NumEvento_evapd() As Long
        Get
            Return _NumEvento_evapd
        End Get
        Set(ByVal value As Long)
            _NumEvento_evapd = value
        End Set
    End Property

    Protected _NumApCprbD_evapd As Integer
    Public Overridable Property NumApCprbD_evapd() As Integer
        Get
            Return _NumApCprbD_evapd
        End Get
        Set(ByVal value As Integer)
            _NumApCprbD_evapd = value
        End Set
    End Property

    ''' <summary>
    ''' Double is binary floating point, so decimal amounts may not be exact; for example, 0.1 + 0.2
    ''' stored here is not exactly 0.3.
    ''' </summary>
    Protected _ValTotalBruto_evapd As Double
    Public Overridable Property ValTotalBruto_evapd() As Double
        Get
            Return _ValTotalBruto_evapd
        End Get
        Set(ByVal value As Double)
            _ValTotalBruto_evapd = value
        End Set
    End Property

    Protected _ValBaseCalculoCPRB_evapd As Double
    Public Overridable Property ValBaseCalculoCPRB_evapd() As Double
        Get
            Return _ValBaseCalculoCPRB_evapd
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoCPRB_evapd = value
        End Set
    End Property

    Protected _ValAdicoesCPRB_evapd As Double
    Public Overridable Property ValAdicoesCPRB_evapd() As Double
        Get
            Return _ValAdicoesCPRB_evapd
        End Get
        Set(ByVal value As Double)
            _ValAdicoesCPRB_evapd = value
        End Set
    End Property

    Protected _ValExclusoesCPRB_evapd As Double
    Public Overridable Property ValExclusoesCPRB_evapd() As Double
        Get
            Return _ValExclusoesCPRB_evapd
        End Get
        Set(ByVal value As Double)
            _ValExclusoesCPRB_evapd = value
        End Set
    End Property

    Protected _ValCPRB_evapd As Double
    Public Overridable Property ValCPRB_evapd() As Double
        Get
            Return _ValCPRB_evapd
        End Get
        Set(ByVal value As Double)
            _ValCPRB_evapd = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the object cached in m_ColumnNames, creating it only when the field is still
    ''' Nothing.
    ''' </summary>
    Public Function ColumnNames() As _EventoREINFApuracaoCPRBDetalhe.EventoREINFApuracaoCPRBDetalheColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New _EventoREINFApuracaoCPRBDetalhe.EventoREINFApuracaoCPRBDetalheColumnNames
        End If
        Return m_ColumnNames
    End Function

End Class
