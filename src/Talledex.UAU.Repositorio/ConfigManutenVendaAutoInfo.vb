' Carries one record of seven values (a Long, two dates, two strings and two Bytes) as a
' COM-visible object derived from Info. Both dates are kept in Nullable(Of DateTime) fields but
' exposed as plain DateTime, so the object can hold "not yet set" internally while callers only
' ever see a value. The seven-argument constructor fills every field, whereas the parameterless
' one leaves both date fields empty. ColumnNames returns a lazily created object that is shared
' per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigManutenVendaAutoInfo
    Inherits Info

    Private _Num_mva As Long
    ''' <summary>
    ''' Stays empty until the setter or constructor assigns it. The getter reads .Value, so reading
    ''' DataManutencao_mva on a default-constructed object throws InvalidOperationException.
    ''' </summary>
    Private _DataManutencao_mva As Nullable(Of DateTime)
    Private _Descricao_mva As String
    Private _UsrCad_mva As String
    Private _DataCad_mva As Nullable(Of DateTime)
    ''' <summary>
    ''' Byte fields default to 0 and accept only 0 to 255. A caller passing a larger number must
    ''' convert it first, and a checked conversion of 256 fails.
    ''' </summary>
    Private _Status_mva As Byte
    Private _UtilizaBlocoEtapa_mva As Byte

    Sub New()
    End Sub

    Sub New( _
   ByVal Num_mva As Long, _
   ByVal DataManutencao_mva As DateTime, _
   ByVal Descricao_mva As String, _
   ByVal UsrCad_mva As String, _
   ByVal DataCad_mva As DateTime, _
   ByVal Status_mva As Byte, _
   ByVal UtilizaBlocoEtapa_mva As Byte)


        ' Each DateTime argument passes through a setter that wraps it into its nullable field.
        ' With the setters as written here, both date getters succeed after this constructor.
        Me.Num_mva = Num_mva
        Me.DataManutencao_mva = DataManutencao_mva
        Me.Descricao_mva = Descricao_mva
        Me.UsrCad_mva = UsrCad_mva
        Me.DataCad_mva = DataCad_mva
        Me.Status_mva = Status_mva
        Me.UtilizaBlocoEtapa_mva = UtilizaBlocoEtapa_mva

    End Sub

    Public Overridable Property Num_mva() As Long
        Get
            Return _Num_mva
        End Get
        Set(ByVal Value As Long)
            _Num_mva = Value
        End Set
    End Property
    Public Overridable Property DataManutencao_mva() As DateTime
        Get
            Return _DataManutencao_mva.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataManutencao_mva = Value
        End Set
    End Property
    Public Overridable Property Descricao_mva() As String
        Get
            Return _Descricao_mva
        End Get
        Set(ByVal Value As String)
            _Descricao_mva = Value
        End Set
    End Property
    Public Overridable Property UsrCad_mva() As String
        Get
            Return _UsrCad_mva
        End Get
        Set(ByVal Value As String)
            _UsrCad_mva = Value
        End Set
    End Property
    ''' <summary>
    ''' Same rule as DataManutencao_mva: a value must have been assigned before this getter is read,
    ''' or .Value throws.
    ''' </summary>
    Public Overridable Property DataCad_mva() As DateTime
        Get
            Return _DataCad_mva.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_mva = Value
        End Set
    End Property
    Public Overridable Property Status_mva() As Byte
        Get
            Return _Status_mva
        End Get
        Set(ByVal Value As Byte)
            _Status_mva = Value
        End Set
    End Property
    Public Overridable Property UtilizaBlocoEtapa_mva() As Byte
        Get
            Return _UtilizaBlocoEtapa_mva
        End Get
        Set(ByVal Value As Byte)
            _UtilizaBlocoEtapa_mva = Value
        End Set
    End Property

    Private _columnNames As _ConfigManutenVendaAuto.ConfigManutenVendaAutoColumnNames
    Function ColumnNames() As _ConfigManutenVendaAuto.ConfigManutenVendaAutoColumnNames
        ' The object is built once, on the first call, and reused for the lifetime of this
        ' instance.
        If _columnNames Is Nothing Then _columnNames = New _ConfigManutenVendaAuto.ConfigManutenVendaAutoColumnNames
        Return _columnNames
    End Function

End Class
