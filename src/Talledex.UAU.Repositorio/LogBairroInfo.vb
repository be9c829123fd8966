''' <summary>
''' Holds one record of three Int32 values in private-field-backed properties. The values are filled
''' either by the three-argument constructor or one by one after the parameterless constructor.
''' ColumnNames creates a LogBairroColumnNames object on first call and returns that same object on
''' later calls. The AutoDual class interface also makes the public members callable from COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogBairroInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal NumBrr_logBrr As Int32, ByVal NumLogr_logBrr As Int32, ByVal CodigoDNE_logBrr As Int32)
        Me.NumBrr_logBrr = NumBrr_logBrr
        Me.NumLogr_logBrr = NumLogr_logBrr
        Me.CodigoDNE_logBrr = CodigoDNE_logBrr
    End Sub
    Private _NumBrr_logBrr As Int32
    Public Overridable Property NumBrr_logBrr() As Int32
        Get
            Return _NumBrr_logBrr
        End Get
        Set(ByVal Value As Int32)
            _NumBrr_logBrr = Value
        End Set
    End Property
    Private _NumLogr_logBrr As Int32
    Public Overridable Property NumLogr_logBrr() As Int32
        Get
            Return _NumLogr_logBrr
        End Get
        Set(ByVal Value As Int32)
            _NumLogr_logBrr = Value
        End Set
    End Property
    ''' <summary>
    ''' This backing field is nullable. After the parameterless constructor it holds no value, so
    ''' reading CodigoDNE_logBrr before any assignment throws InvalidOperationException instead of
    ''' returning 0.
    ''' </summary>
    Private _CodigoDNE_logBrr As Int32?
    Public Overridable Property CodigoDNE_logBrr() As Int32
        Get
            Return _CodigoDNE_logBrr.Value
        End Get
        Set(ByVal Value As Int32)
            _CodigoDNE_logBrr = Value
        End Set
    End Property
    Private _columnNames As _LogBairro.LogBairroColumnNames
    Public Function ColumnNames() As _LogBairro.LogBairroColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogBairro.LogBairroColumnNames
        Return _columnNames
    End Function
End Class
