''' <summary>
''' Holds a five-field record: two Int64 values, an Int16 code, a user string and a DateTime. The
''' values come from the constructor or from the individual properties. ColumnNames lazily creates
''' and reuses one LogReconhecimentoJurosObraColumnNames per record. AutoDual exposes the members to
''' COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogReconhecimentoJurosObraInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal Num_lrjo As Int64, ByVal CodMotivo_lrjo As Int16, ByVal NumRjo_lrjo As Int64, ByVal UsrCad_lrjo As String, ByVal DataCad_lrjo As DateTime)
        Me.Num_lrjo = Num_lrjo
        Me.CodMotivo_lrjo = CodMotivo_lrjo
        Me.NumRjo_lrjo = NumRjo_lrjo
        Me.UsrCad_lrjo = UsrCad_lrjo
        Me.DataCad_lrjo = DataCad_lrjo
    End Sub
    Private _Num_lrjo As Int64
    Public Overridable Property Num_lrjo() As Int64
        Get
            Return _Num_lrjo
        End Get
        Set(ByVal Value As Int64)
            _Num_lrjo = Value
        End Set
    End Property
    ''' <summary>
    ''' CodMotivo_lrjo has the same Int16 type as CodMotivo_lmr in
    ''' LogMotivoReconhecimentoJurosObraInfo, so values move between the two records without
    ''' conversion.
    ''' </summary>
    Private _CodMotivo_lrjo As Int16
    Public Overridable Property CodMotivo_lrjo() As Int16
        Get
            Return _CodMotivo_lrjo
        End Get
        Set(ByVal Value As Int16)
            _CodMotivo_lrjo = Value
        End Set
    End Property
    ''' <summary>
    ''' Int64 like Num_lrjo, holding up to 9,223,372,036,854,775,807. No field here is nullable, so
    ''' an unset record reads 0 and DateTime.MinValue.
    ''' </summary>
    Private _NumRjo_lrjo As Int64
    Public Overridable Property NumRjo_lrjo() As Int64
        Get
            Return _NumRjo_lrjo
        End Get
        Set(ByVal Value As Int64)
            _NumRjo_lrjo = Value
        End Set
    End Property
    Private _UsrCad_lrjo As String
    Public Overridable Property UsrCad_lrjo() As String
        Get
            Return _UsrCad_lrjo
        End Get
        Set(ByVal Value As String)
            _UsrCad_lrjo = Value
        End Set
    End Property
    Private _DataCad_lrjo As DateTime
    Public Overridable Property DataCad_lrjo() As DateTime
        Get
            Return _DataCad_lrjo
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_lrjo = Value
        End Set
    End Property
    Private _columnNames As _LogReconhecimentoJurosObra.LogReconhecimentoJurosObraColumnNames
    Public Function ColumnNames() As _LogReconhecimentoJurosObra.LogReconhecimentoJurosObraColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogReconhecimentoJurosObra.LogReconhecimentoJurosObraColumnNames
        Return _columnNames
    End Function
End Class
