' Holds one record's values as fields behind overridable properties, with plain reads and writes.
' The parameterless constructor runs the Info base constructor. The full constructor chains to it
' and then pushes every argument through the matching setter. Every field here is non-nullable, so
' each getter is safe to call on a new object and returns a type default until it is set.
' ColumnNames gives one column-names object per instance, made on first call.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes a generated COM class interface built from the public members, so changes to
''' those members change what COM callers see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectAcompInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Five Integer parameters come first in a row, so callers must keep their order: a swap
    ''' compiles but stores the values in the wrong properties. Assigning through the properties
    ''' lets overriding setters observe these values.
    ''' </summary>
    Public Sub New(ByVal NumProsp_ppa As Integer, ByVal NumGrlc_ppa As Integer, ByVal NumPgr_ppa As Integer, ByVal NumRlc_ppa As Integer, ByVal Num_ppa As Integer, ByVal Obs_ppa As String, ByVal UsrCad_ppa As String, ByVal DataCad_ppa As Date, ByVal DataAcomp_ppa As Date)
        Me.New()
        Me.NumProsp_ppa = NumProsp_ppa
        Me.NumGrlc_ppa = NumGrlc_ppa
        Me.NumPgr_ppa = NumPgr_ppa
        Me.NumRlc_ppa = NumRlc_ppa
        Me.Num_ppa = Num_ppa
        Me.Obs_ppa = Obs_ppa
        Me.UsrCad_ppa = UsrCad_ppa
        Me.DataCad_ppa = DataCad_ppa
        Me.DataAcomp_ppa = DataAcomp_ppa
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumProsp_ppa() As Integer
        Get
            Return _NumProsp_ppa
        End Get
        Set(ByVal Value As Integer)
            _NumProsp_ppa = Value
        End Set
    End Property
    Public Overridable Property NumGrlc_ppa() As Integer
        Get
            Return _NumGrlc_ppa
        End Get
        Set(ByVal Value As Integer)
            _NumGrlc_ppa = Value
        End Set
    End Property
    Public Overridable Property NumPgr_ppa() As Integer
        Get
            Return _NumPgr_ppa
        End Get
        Set(ByVal Value As Integer)
            _NumPgr_ppa = Value
        End Set
    End Property
    Public Overridable Property NumRlc_ppa() As Integer
        Get
            Return _NumRlc_ppa
        End Get
        Set(ByVal Value As Integer)
            _NumRlc_ppa = Value
        End Set
    End Property
    Public Overridable Property Num_ppa() As Integer
        Get
            Return _Num_ppa
        End Get
        Set(ByVal Value As Integer)
            _Num_ppa = Value
        End Set
    End Property
    ''' <summary>
    ''' Obs_ppa holds whatever string is passed, including Nothing or an empty string. The class
    ''' imposes no length limit.
    ''' </summary>
    Public Overridable Property Obs_ppa() As String
        Get
            Return _Obs_ppa
        End Get
        Set(ByVal Value As String)
            _Obs_ppa = Value
        End Set
    End Property
    Public Overridable Property UsrCad_ppa() As String
        Get
            Return _UsrCad_ppa
        End Get
        Set(ByVal Value As String)
            _UsrCad_ppa = Value
        End Set
    End Property
    Public Overridable Property DataCad_ppa() As Date
        Get
            Return _DataCad_ppa
        End Get
        Set(ByVal Value As Date)
            _DataCad_ppa = Value
        End Set
    End Property
    Public Overridable Property DataAcomp_ppa() As Date
        Get
            Return _DataAcomp_ppa
        End Get
        Set(ByVal Value As Date)
            _DataAcomp_ppa = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Before assignment, the Integers are 0, the strings are Nothing and both dates are
    ''' Date.MinValue, so an unset date can't be told apart from a stored Date.MinValue.
    ''' </summary>
    Private _NumProsp_ppa As Integer
    Private _NumGrlc_ppa As Integer
    Private _NumPgr_ppa As Integer
    Private _NumRlc_ppa As Integer
    Private _Num_ppa As Integer
    Private _Obs_ppa As String
    Private _UsrCad_ppa As String
    Private _DataCad_ppa As Date
    Private _DataAcomp_ppa As Date
    Private _ColumnNames As _ProspectAcomp.ProspectAcompColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProspectAcomp.ProspectAcompColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectAcomp.ProspectAcompColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
