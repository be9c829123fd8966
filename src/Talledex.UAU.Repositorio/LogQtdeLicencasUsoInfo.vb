''' <summary>
''' Holds a three-field record: Num_loglu, NumLicencaUso_Loglu and DataCad_Loglu. They are set
''' together by the constructor or separately through their properties. ColumnNames lazily creates
''' and reuses a LogQtdeLicencasUsoColumnNames. AutoDual exposes the members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogQtdeLicencasUsoInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal Num_loglu As Int32, ByVal NumLicencaUso_Loglu As Int32, ByVal DataCad_Loglu As DateTime)
        Me.Num_loglu = Num_loglu
        Me.NumLicencaUso_Loglu = NumLicencaUso_Loglu
        Me.DataCad_Loglu = DataCad_Loglu
    End Sub
    ''' <summary>
    ''' No member here is nullable, so a record from the parameterless constructor reads 0, 0 and
    ''' DateTime.MinValue rather than throwing. Any Int32, including negatives, is stored unchecked.
    ''' </summary>
    Private _Num_loglu As Int32
    Public Overridable Property Num_loglu() As Int32
        Get
            Return _Num_loglu
        End Get
        Set(ByVal Value As Int32)
            _Num_loglu = Value
        End Set
    End Property
    Private _NumLicencaUso_Loglu As Int32
    Public Overridable Property NumLicencaUso_Loglu() As Int32
        Get
            Return _NumLicencaUso_Loglu
        End Get
        Set(ByVal Value As Int32)
            _NumLicencaUso_Loglu = Value
        End Set
    End Property
    Private _DataCad_Loglu As DateTime
    Public Overridable Property DataCad_Loglu() As DateTime
        Get
            Return _DataCad_Loglu
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Loglu = Value
        End Set
    End Property
    Private _columnNames As _LogQtdeLicencasUso.LogQtdeLicencasUsoColumnNames
    Public Function ColumnNames() As _LogQtdeLicencasUso.LogQtdeLicencasUsoColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogQtdeLicencasUso.LogQtdeLicencasUsoColumnNames
        Return _columnNames
    End Function
End Class
