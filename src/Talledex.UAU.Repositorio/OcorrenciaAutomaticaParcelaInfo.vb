' Holds a two-value record, an Integer and a String, behind overridable properties, set by the
' two-argument constructor or after the empty one. ColumnNames returns a column-names object that
' is created on first use and kept per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The public members define the COM dual interface in their declared order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaAutomaticaParcelaInfo
    Inherits Info
    ''' <summary>
    ''' Protected, so subclasses can write the fields directly and bypass the property setters.
    ''' </summary>
    Protected _NumOca_oap As Integer
    Protected _TipoPar_oap As String


    Public Sub New()
    End Sub

    Public Sub New(ByVal NumOca_oap As Integer, ByVal TipoPar_oap As String)
        Me.NumOca_oap = NumOca_oap
        Me.TipoPar_oap = TipoPar_oap
    End Sub


    Public Overridable Property NumOca_oap() As Integer
        Get
            Return _NumOca_oap
        End Get
        Set(ByVal Value As Integer)
            _NumOca_oap = Value
        End Set
    End Property


    Public Overridable Property TipoPar_oap() As String
        Get
            Return _TipoPar_oap
        End Get
        Set(ByVal Value As String)
            _TipoPar_oap = Value
        End Set
    End Property

    ''' <summary>
    ''' Lazily created and then reused for every later call on this instance.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaAutomaticaParcela.OcorrenciaAutomaticaParcelaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaAutomaticaParcela.OcorrenciaAutomaticaParcelaColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaAutomaticaParcela.OcorrenciaAutomaticaParcelaColumnNames
End Class
