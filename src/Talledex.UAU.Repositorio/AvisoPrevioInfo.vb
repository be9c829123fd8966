' Holds one set of _AvPr values, filled field by field after the parameterless constructor or all
' at once through the fifteen-argument constructor. Most properties are auto-properties.
' DataCanc_AvPr and MotivCanc_AvPr instead keep their values in Nullable fields that stay empty
' until assigned. ColumnNames builds one _AvisoPrevio.AvisoPrevioColumnNames object on first use
' and reuses it for the life of the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual class interface, so COM clients can call these public members
''' by early or late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AvisoPrevioInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' Leaves auto-properties at their type defaults (0, Nothing, Date.MinValue) and leaves both
    ''' Nullable-backed fields empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the properties, so the two Nullable-backed fields receive values here and
    ''' become readable.
    ''' </summary>
    Public Sub New(NumCapRH_AvPr As Integer, NumSeq_AvPr As Integer, DataAviso_AvPr As Date, DataPrevDeslig_AvPr As Date, TipoRescisao_AvPr As String, TipoAviso_AvPr As Byte, Observacao_AvPr As String, DataCanc_AvPr As Date, ObservCanc_AvPr As String, MotivCanc_AvPr As Byte, DataAlt_AvPr As Date, UsrAlt_AvPr As String, Status_AvPr As Byte, DataComu_AvPr As Date, MotDesligamento_AvPr As String)
        Me.NumCapRH_AvPr = NumCapRH_AvPr
        Me.NumSeq_AvPr = NumSeq_AvPr
        Me.DataAviso_AvPr = DataAviso_AvPr
        Me.DataPrevDeslig_AvPr = DataPrevDeslig_AvPr
        Me.TipoRescisao_AvPr = TipoRescisao_AvPr
        Me.TipoAviso_AvPr = TipoAviso_AvPr
        Me.Observacao_AvPr = Observacao_AvPr
        Me.DataCanc_AvPr = DataCanc_AvPr
        Me.ObservCanc_AvPr = ObservCanc_AvPr
        Me.MotivCanc_AvPr = MotivCanc_AvPr
        Me.DataAlt_AvPr = DataAlt_AvPr
        Me.UsrAlt_AvPr = UsrAlt_AvPr
        Me.Status_AvPr = Status_AvPr
        Me.DataComu_AvPr = DataComu_AvPr
        Me.MotDesligamento_AvPr = MotDesligamento_AvPr
    End Sub

    Public Overridable Property NumCapRH_AvPr() As Integer

    Public Overridable Property NumSeq_AvPr() As Integer

    Public Overridable Property DataAviso_AvPr() As Date

    Public Overridable Property DataPrevDeslig_AvPr() As Date

    Public Overridable Property TipoRescisao_AvPr() As String

    Public Overridable Property TipoAviso_AvPr() As Byte

    Public Overridable Property Observacao_AvPr() As String

    Private _DataCanc_AvPr As Date?
    ''' <summary>
    ''' Reading before any assignment throws InvalidOperationException from Nullable.Value. The
    ''' setter takes a plain Date, so once set the field cannot be emptied through this property.
    ''' </summary>
    Public Overridable Property DataCanc_AvPr() As Date
        Get
            Return _DataCanc_AvPr.Value
        End Get
        Set(value As Date)
            _DataCanc_AvPr = value
        End Set
    End Property

    Public Overridable Property ObservCanc_AvPr() As String

    Private _MotivCanc_AvPr As Byte?
    ''' <summary>
    ''' Follows the same rule as DataCanc_AvPr: an unset read throws, and assigning 0 stores a real
    ''' value rather than the empty state.
    ''' </summary>
    Public Overridable Property MotivCanc_AvPr() As Byte
        Get
            Return _MotivCanc_AvPr.Value
        End Get
        Set(value As Byte)
            _MotivCanc_AvPr = value
        End Set
    End Property

    Public Overridable Property DataAlt_AvPr() As Date

    Public Overridable Property UsrAlt_AvPr() As String

    Public Overridable Property Status_AvPr() As Byte

    Public Overridable Property DataComu_AvPr() As Date

    Public Overridable Property MotDesligamento_AvPr() As String


    Private col As _AvisoPrevio.AvisoPrevioColumnNames
    ''' <summary>
    ''' The first call creates the column-names object and caches it in col; later calls return that
    ''' same instance.
    ''' </summary>
    Public Function ColumnNames() As _AvisoPrevio.AvisoPrevioColumnNames
        If col Is Nothing Then
            col = New _AvisoPrevio.AvisoPrevioColumnNames
        End If
        Return col
    End Function

End Class
