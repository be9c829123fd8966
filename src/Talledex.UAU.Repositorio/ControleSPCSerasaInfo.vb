Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ControleSPCSerasaInfo : Inherits Info
    ''' <summary>
    ''' The fields are Protected, so derived classes can write them directly and bypass any
    ''' overridden setter. Changing a field's type here also changes what subclasses see.
    ''' </summary>
    Protected _Id_cspc As Long
    ''' <summary>
    ''' Empresa_cspc is a Short and holds only −32768 to 32767, while Id_cspc is a 64-bit Long.
    ''' </summary>
    Protected _Empresa_cspc As Short
    Protected _Obra_cspc As String
    Protected _NumVen_cspc As Integer
    Protected _TipoPar_cspc As String
    Protected _NumParc_cspc As Integer
    Protected _NumParcGer_cspc As Integer
    Protected _ValParc_cspc As Double
    Protected _NumInt_cspc As Integer
    ''' <summary>
    ''' A plain Boolean starts as False, so an unset status reads the same as one explicitly set to
    ''' False.
    ''' </summary>
    Protected _Status_cspc As Boolean
    Protected _IdRegra_cspc As Integer
    Protected _UsrCad_cspc As String
    ''' <summary>
    ''' This field is not nullable, so it reads DateTime.MinValue when never assigned.
    ''' </summary>
    Protected _DataCad_cspc As DateTime

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets each value through its property, so subclass overrides of the setters run while the
    ''' object is still being constructed.
    ''' </summary>
    Public Sub New(ByVal Id_cspc As Long, ByVal Empresa_cspc As Short, ByVal Obra_cspc As String, ByVal NumVen_cspc As Integer, ByVal TipoPar_cspc As String, ByVal NumParc_cspc As Integer, ByVal NumParcGer_cspc As Integer, ByVal ValParc_cspc As Double, ByVal NumInt_cspc As Integer, ByVal Status_cspc As Boolean, ByVal IdRegra_cspc As Integer, ByVal UsrCad_cspc As String, ByVal DataCad_cspc As DateTime)
        Me.Id_cspc = Id_cspc
        Me.Empresa_cspc = Empresa_cspc
        Me.Obra_cspc = Obra_cspc
        Me.NumVen_cspc = NumVen_cspc
        Me.TipoPar_cspc = TipoPar_cspc
        Me.NumParc_cspc = NumParc_cspc
        Me.NumParcGer_cspc = NumParcGer_cspc
        Me.ValParc_cspc = ValParc_cspc
        Me.NumInt_cspc = NumInt_cspc
        Me.Status_cspc = Status_cspc
        Me.IdRegra_cspc = IdRegra_cspc
        Me.UsrCad_cspc = UsrCad_cspc
        Me.DataCad_cspc = DataCad_cspc
    End Sub

    Public Overridable Property Id_cspc As Long
        Get
            Return _Id_cspc
        End Get
        Set(ByVal value As Long)
            _Id_cspc = value
        End Set
    End Property

    Public Overridable Property Empresa_cspc As Short
        Get
            Return _Empresa_cspc
        End Get
        Set(ByVal value As Short)
            _Empresa_cspc = value
        End Set
    End Property

    Public Overridable Property Obra_cspc As String
        Get
            Return _Obra_cspc
        End Get
        Set(ByVal value As String)
            _Obra_cspc = value
        End Set
    End Property

    Public Overridable Property NumVen_cspc As Integer
        Get
            Return _NumVen_cspc
        End Get
        Set(ByVal value As Integer)
            _NumVen_cspc = value
        End Set
    End Property

    Public Overridable Property TipoPar_cspc As String
        Get
            Return _TipoPar_cspc
        End Get
        Set(ByVal value As String)
            _TipoPar_cspc = value
        End Set
    End Property

    Public Overridable Property NumParc_cspc As Integer
        Get
            Return _NumParc_cspc
        End Get
        Set(ByVal value As Integer)
            _NumParc_cspc = value
        End Set
    End Property

    Public Overridable Property NumParcGer_cspc As Integer
        Get
            Return _NumParcGer_cspc
        End Get
        Set(ByVal value As Integer)
            _NumParcGer_cspc = value
        End Set
    End Property

    Public Overridable Property ValParc_cspc As Double
        Get
            Return _ValParc_cspc
        End Get
        Set(ByVal value As Double)
            _ValParc_cspc = value
        End Set
    End Property

    Public Overridable Property NumInt_cspc As Integer
        Get
            Return _NumInt_cspc
        End Get
        Set(ByVal value As Integer)
            _NumInt_cspc = value
        End Set
    End Property

    Public Overridable Property Status_cspc As Boolean
        Get
            Return _Status_cspc
        End Get
        Set(ByVal value As Boolean)
            _Status_cspc = value
        End Set
    End Property

    Public Overridable Property IdRegra_cspc As Integer
        Get
            Return _IdRegra_cspc
        End Get
        Set(ByVal value As Integer)
            _IdRegra_cspc = value
        End Set
    End Property

    Public Overridable Property UsrCad_cspc As String
        Get
            Return _UsrCad_cspc
        End Get
        Set(ByVal value As String)
            _UsrCad_cspc = value
        End Set
    End Property

    Public Overridable Property DataCad_cspc As DateTime
        Get
            Return _DataCad_cspc
        End Get
        Set(ByVal value As DateTime)
            _DataCad_cspc = value
        End Set
    End Property

    Private _columnNames As _ControleSPCSerasa.ControleSPCSerasaColumnNames

    ''' <summary>
    ''' The first call builds the column-names object; later calls return the cached instance.
    ''' </summary>
    Public Function ColumnNames() As _ControleSPCSerasa.ControleSPCSerasaColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _ControleSPCSerasa.ControleSPCSerasaColumnNames
        End If
        Return _columnNames
    End Function

End Class
