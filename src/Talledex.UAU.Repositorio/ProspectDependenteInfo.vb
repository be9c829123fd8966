' Stores one record's values as fields behind overridable properties that only read and write. The
' full constructor chains to the parameterless one, which runs the Info base constructor, and then
' sets each value through its setter. DataCasam_Pdep is a Date property over a Nullable(Of Date)
' field, so reading it needs a prior assignment. ColumnNames caches one column-names object per
' instance.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectDependenteInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' The two leading Integer parameters are adjacent and easy to swap by mistake. Each value
    ''' passes through its property so overridden setters see it.
    ''' </summary>
    Public Sub New(ByVal NumPpt_Pdep As Integer, ByVal NumPptDep_Pdep As Integer, ByVal DataCasam_Pdep As Date, ByVal Cartorio_Pdep As String, ByVal UsrCad_Pdep As String, ByVal NumGPar_Pdep As Byte, ByVal DataCad_Pdep As Date)
        Me.New()
        Me.NumPpt_Pdep = NumPpt_Pdep
        Me.NumPptDep_Pdep = NumPptDep_Pdep
        Me.DataCasam_Pdep = DataCasam_Pdep
        Me.Cartorio_Pdep = Cartorio_Pdep
        Me.UsrCad_Pdep = UsrCad_Pdep
        Me.NumGPar_Pdep = NumGPar_Pdep
        Me.DataCad_Pdep = DataCad_Pdep
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumPpt_Pdep() As Integer
        Get
            Return _NumPpt_Pdep
        End Get
        Set(ByVal Value As Integer)
            _NumPpt_Pdep = Value
        End Set
    End Property
    Public Overridable Property NumPptDep_Pdep() As Integer
        Get
            Return _NumPptDep_Pdep
        End Get
        Set(ByVal Value As Integer)
            _NumPptDep_Pdep = Value
        End Set
    End Property
    Public Overridable Property DataCasam_Pdep() As Date
        Get
            ' Converts the Nullable field to Date. On an instance where DataCasam_Pdep was never
            ' set, this raises InvalidOperationException.
            Return _DataCasam_Pdep
        End Get
        Set(ByVal Value As Date)
            ' The incoming Date always has a value once widened, so this property can't clear the
            ' field.
            _DataCasam_Pdep = Value
        End Set
    End Property
    Public Overridable Property Cartorio_Pdep() As String
        Get
            Return _Cartorio_Pdep
        End Get
        Set(ByVal Value As String)
            _Cartorio_Pdep = Value
        End Set
    End Property
    Public Overridable Property UsrCad_Pdep() As String
        Get
            Return _UsrCad_Pdep
        End Get
        Set(ByVal Value As String)
            _UsrCad_Pdep = Value
        End Set
    End Property
    Public Overridable Property NumGPar_Pdep() As Byte
        Get
            Return _NumGPar_Pdep
        End Get
        Set(ByVal Value As Byte)
            _NumGPar_Pdep = Value
        End Set
    End Property
    Public Overridable Property DataCad_Pdep() As Date
        Get
            Return _DataCad_Pdep
        End Get
        Set(ByVal Value As Date)
            _DataCad_Pdep = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' _DataCasam_Pdep starts empty. _DataCad_Pdep starts at Date.MinValue, the Integers and the
    ''' Byte start at 0, and the strings start as Nothing.
    ''' </summary>
    Private _NumPpt_Pdep As Integer
    Private _NumPptDep_Pdep As Integer
    Private _DataCasam_Pdep As Nullable(Of Date)
    Private _Cartorio_Pdep As String
    Private _UsrCad_Pdep As String
    Private _NumGPar_Pdep As Byte
    Private _DataCad_Pdep As Date
    Private _ColumnNames As _ProspectDependente.ProspectDependenteColumnNames

    ''' <summary>
    ''' Builds the column-names object on the first call and returns the cached instance on all
    ''' later calls.
    ''' </summary>
    Public Function ColumnNames() As _ProspectDependente.ProspectDependenteColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectDependente.ProspectDependenteColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
