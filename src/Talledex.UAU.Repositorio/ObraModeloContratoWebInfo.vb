' Holds five values of one ObraModeloContratoWeb record (Empresa_omcw, Obra_omcw, NumMcw_omcw,
' UsrCad_omcw and DataCad_omcw) in a mutable object on the DAL Info base class. The full
' constructor routes each value through the overridable setters. ColumnNames returns a
' per-instance column-names object created on first use.
#Region " ObraModeloContratoWebInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraModeloContratoWebInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Stays Nothing until ColumnNames assigns it.
    ''' </summary>
    Private _columnNames As _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' No field here is Nullable, so no read fails. A DataCad_omcw left unassigned by the empty
    ''' constructor reads as DateTime.MinValue.
    ''' </summary>
    Public Sub New(ByVal Empresa_omcw As Int16, ByVal Obra_omcw As String, ByVal NumMcw_omcw As Int32, ByVal UsrCad_omcw As String, ByVal DataCad_omcw As DateTime)
        Me.Empresa_omcw = Empresa_omcw
        Me.Obra_omcw = Obra_omcw
        Me.NumMcw_omcw = NumMcw_omcw
        Me.UsrCad_omcw = UsrCad_omcw
        Me.DataCad_omcw = DataCad_omcw
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_omcw As Int16
    Public Overridable Property Empresa_omcw() As Int16
        Get
            Return _Empresa_omcw
        End Get
        Set(ByVal Value As Int16)
            _Empresa_omcw = Value
        End Set
    End Property
    Private _Obra_omcw As String
    Public Overridable Property Obra_omcw() As String
        Get
            Return _Obra_omcw
        End Get
        Set(ByVal Value As String)
            _Obra_omcw = Value
        End Set
    End Property
    Private _NumMcw_omcw As Int32
    Public Overridable Property NumMcw_omcw() As Int32
        Get
            Return _NumMcw_omcw
        End Get
        Set(ByVal Value As Int32)
            _NumMcw_omcw = Value
        End Set
    End Property
    Private _UsrCad_omcw As String
    Public Overridable Property UsrCad_omcw() As String
        Get
            Return _UsrCad_omcw
        End Get
        Set(ByVal Value As String)
            _UsrCad_omcw = Value
        End Set
    End Property
    Private _DataCad_omcw As DateTime
    Public Overridable Property DataCad_omcw() As DateTime
        Get
            Return _DataCad_omcw
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_omcw = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the column-names object once and returns the cached one afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraModeloContratoWeb.ObraModeloContratoWebColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
