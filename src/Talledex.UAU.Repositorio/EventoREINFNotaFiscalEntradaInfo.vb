''' <summary>
''' Represents one NotaFiscalEntrada line tied to a REINF event. It carries keys for the note and
''' the event, a payment date, a gross total, and a base/amount pair for each of INSS, IR, PIS,
''' COFINS, CSLL and Agreg. Values arrive either all at once through the full constructor or
''' property by property after the empty constructor. DataPagamento_evtrnf is the only
''' nullable-backed column, so it alone throws when read before being set; every other property
''' returns its type default. ColumnNames hands out one lazily created column-name object per
''' instance, and AutoDual exposes the public members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFNotaFiscalEntradaInfo   ' Info

    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call, then holds the shared instance for this
    ''' object.
    ''' </summary>
    Private m_ColumnNames As _EventoREINFNotaFiscalEntrada.EventoREINFNotaFiscalEntradaColumnNames

    ''' <summary>
    ''' Leaves every key and amount at 0 and the payment date empty, so only DataPagamento_evtrnf
    ''' throws if read at this point.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores each argument as given through its Overridable property, so overridden setters in a
    ''' derived class run during construction. No base is checked against its tax, so a base of
    ''' 1000.0 with an INSS of 110.0 is kept exactly as passed. The Date parameter always fills the
    ''' nullable payment field; passing Nothing stores Date.MinValue.
    ''' </summary>
    Public Sub New(ByVal EmpresaNF_evtrnf As Short, ByVal NumNF_evtrnf As Integer, ByVal NumEvento_evtrnf As Long, ByVal DataPagamento_evtrnf As Date, ByVal Num_evtrnf As Integer, ByVal ValTotalBruto_evtrnf As Double, ByVal ValBaseCalculoINSS_evtrnf As Double, ByVal ValINSS_evtrnf As Double, ByVal ValBaseCalculoIR_evtrnf As Double, ByVal ValIR_evtrnf As Double, ByVal ValBaseCalculoPIS_evtrnf As Double, ByVal ValPIS_evtrnf As Double, ByVal ValBaseCalculoCOFINS_evtrnf As Double, ByVal ValCOFINS_evtrnf As Double, ByVal ValBaseCalculoCSLL_evtrnf As Double, ByVal ValCSLL_evtrnf As Double, ByVal ValBaseCalculoAgreg_evtrnf As Double, ByVal ValAgreg_evtrnf As Double)

        Me.EmpresaNF_evtrnf = EmpresaNF_evtrnf
        Me.NumNF_evtrnf = NumNF_evtrnf
        Me.NumEvento_evtrnf = NumEvento_evtrnf
        Me.DataPagamento_evtrnf = DataPagamento_evtrnf
        Me.Num_evtrnf = Num_evtrnf
        Me.ValTotalBruto_evtrnf = ValTotalBruto_evtrnf
        Me.ValBaseCalculoINSS_evtrnf = ValBaseCalculoINSS_evtrnf
        Me.ValINSS_evtrnf = ValINSS_evtrnf
        Me.ValBaseCalculoIR_evtrnf = ValBaseCalculoIR_evtrnf
        Me.ValIR_evtrnf = ValIR_evtrnf
        Me.ValBaseCalculoPIS_evtrnf = ValBaseCalculoPIS_evtrnf
        Me.ValPIS_evtrnf = ValPIS_evtrnf
        Me.ValBaseCalculoCOFINS_evtrnf = ValBaseCalculoCOFINS_evtrnf
        Me.ValCOFINS_evtrnf = ValCOFINS_evtrnf
        Me.ValBaseCalculoCSLL_evtrnf = ValBaseCalculoCSLL_evtrnf
        Me.ValCSLL_evtrnf = ValCSLL_evtrnf
        Me.ValBaseCalculoAgreg_evtrnf = ValBaseCalculoAgreg_evtrnf
        Me.ValAgreg_evtrnf = ValAgreg_evtrnf

    End Sub

#Region "ColumnNames"

    ''' <summary>
    ''' Short holds the company code in the range -32768 through 32767; the field is Protected, so
    ''' derived classes can reach it directly.
    ''' </summary>
    Protected _EmpresaNF_evtrnf As Short
    Public Overridable Property EmpresaNF_evtrnf() As Short
        Get
            Return _EmpresaNF_evtrnf
        End Get
        Set(ByVal value As Short)
            _EmpresaNF_evtrnf = value
        End Set
    End Property

    Protected _NumNF_evtrnf As Integer
    Public Overridable Property NumNF_evtrnf() As Integer
        Get
            Return _NumNF_evtrnf
        End Get
        Set(ByVal value As Integer)
            _NumNF_evtrnf = value
        End Set
    End Property

    Protected _NumEvento_evtrnf As Long
    Public Overridable Property NumEvento_evtrnf() As Long
        Get
            Return _NumEvento_evtrnf
        End Get
        Set(ByVal value As Long)
            _NumEvento_evtrnf = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so an empty instance can tell "no payment date yet" apart from a real date. A
    ''' derived class can check HasValue here before reading the property.
    ''' </summary>
    Protected _DataPagamento_evtrnf As Date?
    Public Overridable Property DataPagamento_evtrnf() As Date
        Get
            ' Throws InvalidOperationException when no payment date was stored. For example, New
            ' EventoREINFNotaFiscalEntradaInfo().DataPagamento_evtrnf throws, while after an
            ' assignment it returns that date.
            Return _DataPagamento_evtrnf.Value
        End Get
        Set(ByVal value As Date)
            ' The Date widens to Date?, so any assignment makes HasValue true, and this setter
            ' cannot clear the date again.
            _DataPagamento_evtrnf = value
        End Set
    End Property

    Protected _Num_evtrnf As Integer
    Public Overridable Property Num_evtrnf() As Integer
        Get
            Return _Num_evtrnf
        End Get
        Set(ByVal value As Integer)
            _Num_evtrnf = value
        End Set
    End Property

    ''' <summary>
    ''' The amounts are Double and default to 0.0, so a reading of 0.0 cannot tell an unset amount
    ''' from a real zero.
    ''' </summary>
    Protected _ValTotalBruto_evtrnf As Double
    Public Overridable Property ValTotalBruto_evtrnf() As Double
        Get
            Return _ValTotalBruto_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValTotalBruto_evtrnf = value
        End Set
    End Property

    ''' <summary>
    ''' Each tax keeps its base and its amount in separate fields, and nothing here derives one from
    ''' the other; callers must set both.
    ''' </summary>
    Protected _ValBaseCalculoINSS_evtrnf As Double
    Public Overridable Property ValBaseCalculoINSS_evtrnf() As Double
        Get
            Return _ValBaseCalculoINSS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoINSS_evtrnf = value
        End Set
    End Property

    Protected _ValINSS_evtrnf As Double
    Public Overridable Property ValINSS_evtrnf() As Double
        Get
            Return _ValINSS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValINSS_evtrnf = value
        End Set
    End Property

    Protected _ValBaseCalculoIR_evtrnf As Double
    Public Overridable Property ValBaseCalculoIR_evtrnf() As Double
        Get
            Return _ValBaseCalculoIR_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoIR_evtrnf = value
        End Set
    End Property

    Protected _ValIR_evtrnf As Double
    Public Overridable Property ValIR_evtrnf() As Double
        Get
            Return _ValIR_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValIR_evtrnf = value
        End Set
    End Property

    Protected _ValBaseCalculoPIS_evtrnf As Double
    Public Overridable Property ValBaseCalculoPIS_evtrnf() As Double
        Get
            Return _ValBaseCalculoPIS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoPIS_evtrnf = value
        End Set
    End Property

    Protected _ValPIS_evtrnf As Double
    Public Overridable Property ValPIS_evtrnf() As Double
        Get
            Return _ValPIS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValPIS_evtrnf = value
        End Set
    End Property

    Protected _ValBaseCalculoCOFINS_evtrnf As Double
    Public Overridable Property ValBaseCalculoCOFINS_evtrnf() As Double
        Get
            Return _ValBaseCalculoCOFINS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoCOFINS_evtrnf = value
        End Set
    End Property

    Protected _ValCOFINS_evtrnf As Double
    Public Overridable Property ValCOFINS_evtrnf() As Double
        Get
            Return _ValCOFINS_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValCOFINS_evtrnf = value
        End Set
    End Property

    Protected _ValBaseCalculoCSLL_evtrnf As Double
    Public Overridable Property ValBaseCalculoCSLL_evtrnf() As Double
        Get
            Return _ValBaseCalculoCSLL_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoCSLL_evtrnf = value
        End Set
    End Property

    Protected _ValCSLL_evtrnf As Double
    Public Overridable Property ValCSLL_evtrnf() As Double
        Get
            Return _ValCSLL_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValCSLL_evtrnf = value
        End Set
    End Property

    ''' <summary>
    ''' The Agreg base/amount pair follows the same independent-field pattern as the tax pairs
    ''' above.
    ''' </summary>
    Protected _ValBaseCalculoAgreg_evtrnf As Double
    Public Overridable Property ValBaseCalculoAgreg_evtrnf() As Double
        Get
            Return _ValBaseCalculoAgreg_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValBaseCalculoAgreg_evtrnf = value
        End Set
    End Property

    Protected _ValAgreg_evtrnf As Double
    Public Overridable Property ValAgreg_evtrnf() As Double
        Get
            Return _ValAgreg_evtrnf
        End Get
        Set(ByVal value As Double)
            _ValAgreg_evtrnf = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the object cached in m_ColumnNames, creating it only when the field is still
    ''' Nothing, so every call after the first reuses it.
    ''' </summary>
    Public Function ColumnNames() As _EventoREINFNotaFiscalEntrada.EventoREINFNotaFiscalEntradaColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New _EventoREINFNotaFiscalEntrada.EventoREINFNotaFiscalEntradaColumnNames
        End If
        Return m_ColumnNames
    End Function

End Class
