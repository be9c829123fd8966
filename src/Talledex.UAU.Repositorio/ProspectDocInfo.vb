' Holds one record's values in fields behind overridable properties, with no checks on any value.
' The parameterless constructor runs the Info base constructor. The full constructor chains to it
' and assigns every argument through its property. The three date properties are typed Date but
' backed by Nullable(Of Date) fields, so each getter converts and fails if its field was never
' set. ColumnNames makes a single column-names object per instance on demand.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectDocInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Four string parameters follow one another, and so do three Date parameters, so argument
    ''' order matters: a swap compiles and silently stores the values in the wrong properties.
    ''' Values go through the setters.
    ''' </summary>
    Public Sub New(ByVal NumPpt_ppd As Integer, ByVal Tipo_ppd As Byte, ByVal Registro_ppd As String, ByVal OrgaoEmissor_ppd As String, ByVal CodNacao_ppd As String, ByVal UfDoc_ppd As String, ByVal DataDoc_ppd As Date, ByVal DataValidade_ppd As Date, ByVal DataAlt_ppd As Date, ByVal UsrAlt_ppd As String)
        Me.New()
        Me.NumPpt_ppd = NumPpt_ppd
        Me.Tipo_ppd = Tipo_ppd
        Me.Registro_ppd = Registro_ppd
        Me.OrgaoEmissor_ppd = OrgaoEmissor_ppd
        Me.CodNacao_ppd = CodNacao_ppd
        Me.UfDoc_ppd = UfDoc_ppd
        Me.DataDoc_ppd = DataDoc_ppd
        Me.DataValidade_ppd = DataValidade_ppd
        Me.DataAlt_ppd = DataAlt_ppd
        Me.UsrAlt_ppd = UsrAlt_ppd
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumPpt_ppd() As Integer
        Get
            Return _NumPpt_ppd
        End Get
        Set(ByVal Value As Integer)
            _NumPpt_ppd = Value
        End Set
    End Property
    Public Overridable Property Tipo_ppd() As Byte
        Get
            Return _Tipo_ppd
        End Get
        Set(ByVal Value As Byte)
            _Tipo_ppd = Value
        End Set
    End Property
    Public Overridable Property Registro_ppd() As String
        Get
            Return _Registro_ppd
        End Get
        Set(ByVal Value As String)
            _Registro_ppd = Value
        End Set
    End Property
    Public Overridable Property OrgaoEmissor_ppd() As String
        Get
            Return _OrgaoEmissor_ppd
        End Get
        Set(ByVal Value As String)
            _OrgaoEmissor_ppd = Value
        End Set
    End Property
    Public Overridable Property CodNacao_ppd() As String
        Get
            Return _CodNacao_ppd
        End Get
        Set(ByVal Value As String)
            _CodNacao_ppd = Value
        End Set
    End Property
    Public Overridable Property UfDoc_ppd() As String
        Get
            Return _UfDoc_ppd
        End Get
        Set(ByVal Value As String)
            _UfDoc_ppd = Value
        End Set
    End Property
    Public Overridable Property DataDoc_ppd() As Date
        Get
            ' Converts the Nullable field to Date. If DataDoc_ppd was never assigned, this raises
            ' InvalidOperationException.
            Return _DataDoc_ppd
        End Get
        Set(ByVal Value As Date)
            _DataDoc_ppd = Value
        End Set
    End Property
    Public Overridable Property DataValidade_ppd() As Date
        Get
            ' Same conversion as DataDoc_ppd: an unassigned field makes this read raise
            ' InvalidOperationException.
            Return _DataValidade_ppd
        End Get
        Set(ByVal Value As Date)
            _DataValidade_ppd = Value
        End Set
    End Property
    Public Overridable Property DataAlt_ppd() As Date
        Get
            ' Same rule again: read only after DataAlt_ppd has been set, or
            ' InvalidOperationException is raised.
            Return _DataAlt_ppd
        End Get
        Set(ByVal Value As Date)
            ' Each date setter widens its Date into a Nullable that has a value, so once a date is
            ' assigned, these properties can't empty it again.
            _DataAlt_ppd = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_ppd() As String
        Get
            Return _UsrAlt_ppd
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ppd = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Before assignment, the three Nullable date fields hold no value, the Integer and Byte are 0,
    ''' and the strings are Nothing.
    ''' </summary>
    Private _NumPpt_ppd As Integer
    Private _Tipo_ppd As Byte
    Private _Registro_ppd As String
    Private _OrgaoEmissor_ppd As String
    Private _CodNacao_ppd As String
    Private _UfDoc_ppd As String
    Private _DataDoc_ppd As Nullable(Of Date)
    Private _DataValidade_ppd As Nullable(Of Date)
    Private _DataAlt_ppd As Nullable(Of Date)
    Private _UsrAlt_ppd As String
    Private _ColumnNames As _ProspectDoc.ProspectDocColumnNames

    ''' <summary>
    ''' Returns one column-names object for this instance, created on the first call and reused
    ''' after that.
    ''' </summary>
    Public Function ColumnNames() As _ProspectDoc.ProspectDocColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectDoc.ProspectDocColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
