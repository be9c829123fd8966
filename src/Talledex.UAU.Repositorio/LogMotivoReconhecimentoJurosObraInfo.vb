''' <summary>
''' Holds a two-field record, an Int16 CodMotivo_lmr and a String DescMotivo_lmr, set through the
''' two-argument constructor or individually. ColumnNames lazily creates and then reuses one
''' LogMotivoReconhecimentoJurosObraColumnNames per record.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogMotivoReconhecimentoJurosObraInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal CodMotivo_lmr As Int16, ByVal DescMotivo_lmr As String)
        Me.CodMotivo_lmr = CodMotivo_lmr
        Me.DescMotivo_lmr = DescMotivo_lmr
    End Sub
    ''' <summary>
    ''' Int16 limits CodMotivo_lmr to -32768 through 32767. A caller converting 40000 into this type
    ''' gets an OverflowException before the setter runs.
    ''' </summary>
    Private _CodMotivo_lmr As Int16
    Public Overridable Property CodMotivo_lmr() As Int16
        Get
            Return _CodMotivo_lmr
        End Get
        Set(ByVal Value As Int16)
            _CodMotivo_lmr = Value
        End Set
    End Property
    Private _DescMotivo_lmr As String
    Public Overridable Property DescMotivo_lmr() As String
        Get
            Return _DescMotivo_lmr
        End Get
        Set(ByVal Value As String)
            _DescMotivo_lmr = Value
        End Set
    End Property
    Private _columnNames As _LogMotivoReconhecimentoJurosObra.LogMotivoReconhecimentoJurosObraColumnNames
    Public Function ColumnNames() As _LogMotivoReconhecimentoJurosObra.LogMotivoReconhecimentoJurosObraColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogMotivoReconhecimentoJurosObra.LogMotivoReconhecimentoJurosObraColumnNames
        Return _columnNames
    End Function
End Class
