Option Strict Off
Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoParcelasDesconsiderarInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    Private _Num_cpd As Int32
    Private _NumCfc_cpd As Int32
    Private _TipoPar_cpd As String
    Private _UsrCad_cpd As String
    Private _DataCad_cpd As Date
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in parameter order, so a subclass override of a
    ''' later setter already sees the earlier values in place.
    ''' </summary>
    Public Sub New(ByVal Num_cpd As Int32, ByVal NumCfc_cpd As Int32, ByVal TipoPar_cpd As String, ByVal UsrCad_cpd As String, ByVal DataCad_cpd As Date)
        Me.Num_cpd = Num_cpd
        Me.NumCfc_cpd = NumCfc_cpd
        Me.TipoPar_cpd = TipoPar_cpd
        Me.UsrCad_cpd = UsrCad_cpd
        Me.DataCad_cpd = DataCad_cpd
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property Num_cpd() As Int32
        Get
            Return _Num_cpd
        End Get
        Set(ByVal Value As Int32)
            _Num_cpd = Value
        End Set
    End Property

    Public Overridable Property NumCfc_cpd() As Int32
        Get
            Return _NumCfc_cpd
        End Get
        Set(ByVal Value As Int32)
            _NumCfc_cpd = Value
        End Set
    End Property

    Public Overridable Property TipoPar_cpd() As String
        Get
            Return _TipoPar_cpd
        End Get
        Set(ByVal Value As String)
            _TipoPar_cpd = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cpd() As String
        Get
            Return _UsrCad_cpd
        End Get
        Set(ByVal Value As String)
            _UsrCad_cpd = Value
        End Set
    End Property

    Public Overridable Property DataCad_cpd() As Date
        Get
            Return _DataCad_cpd
        End Get
        Set(ByVal Value As Date)
            _DataCad_cpd = Value
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _ComissaoParcelasDesconsiderar.ComissaoParcelasDesconsiderarColumnNames

    Public Function ColumnNames() As _ComissaoParcelasDesconsiderar.ComissaoParcelasDesconsiderarColumnNames
        ' Built on the first call, then cached, so repeated calls return the same object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ComissaoParcelasDesconsiderar.ComissaoParcelasDesconsiderarColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
