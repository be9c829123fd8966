Option Strict Off
Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoUnidadePerInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    Private _NumCom_cup As Int32
    ''' <summary>
    ''' Int16, so only -32768 to 32767 fit here. A caller holding a wider integer has to narrow it
    ''' before assigning.
    ''' </summary>
    Private _EmpresaUnid_cup As Int16
    Private _ProdUnid_cup As Int32
    Private _NumPerUnid_cup As Int32
    Private _DataCad_cup As Date
    Private _UsrCad_cup As String
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All six parameters are plain types matching the fields, so every property has a value after
    ''' this overload.
    ''' </summary>
    Public Sub New(ByVal NumCom_cup As Int32, ByVal EmpresaUnid_cup As Int16, ByVal ProdUnid_cup As Int32, ByVal NumPerUnid_cup As Int32, ByVal DataCad_cup As Date, ByVal UsrCad_cup As String)
        Me.NumCom_cup = NumCom_cup
        Me.EmpresaUnid_cup = EmpresaUnid_cup
        Me.ProdUnid_cup = ProdUnid_cup
        Me.NumPerUnid_cup = NumPerUnid_cup
        Me.DataCad_cup = DataCad_cup
        Me.UsrCad_cup = UsrCad_cup
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property NumCom_cup() As Int32
        Get
            Return _NumCom_cup
        End Get
        Set(ByVal Value As Int32)
            _NumCom_cup = Value
        End Set
    End Property

    Public Overridable Property EmpresaUnid_cup() As Int16
        Get
            Return _EmpresaUnid_cup
        End Get
        Set(ByVal Value As Int16)
            _EmpresaUnid_cup = Value
        End Set
    End Property

    Public Overridable Property ProdUnid_cup() As Int32
        Get
            Return _ProdUnid_cup
        End Get
        Set(ByVal Value As Int32)
            _ProdUnid_cup = Value
        End Set
    End Property

    Public Overridable Property NumPerUnid_cup() As Int32
        Get
            Return _NumPerUnid_cup
        End Get
        Set(ByVal Value As Int32)
            _NumPerUnid_cup = Value
        End Set
    End Property

    Public Overridable Property DataCad_cup() As Date
        Get
            Return _DataCad_cup
        End Get
        Set(ByVal Value As Date)
            _DataCad_cup = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cup() As String
        Get
            Return _UsrCad_cup
        End Get
        Set(ByVal Value As String)
            _UsrCad_cup = Value
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _ComissaoUnidadePer.ComissaoUnidadePerColumnNames

    Public Function ColumnNames() As _ComissaoUnidadePer.ComissaoUnidadePerColumnNames
        ' Lazy creation: the helper is built when first requested and the same instance is handed
        ' back afterwards.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ComissaoUnidadePer.ComissaoUnidadePerColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
