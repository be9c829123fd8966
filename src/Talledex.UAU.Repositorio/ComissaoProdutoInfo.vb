Option Strict Off
Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoProdutoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    Private _NumCom_cpr As Int32
    Private _NumProd_cpr As Int32
    Private _DataCad_cpr As Date
    Private _UsrCad_cpr As String
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each value passes through its Overridable property, so subclass setter logic runs here too.
    ''' </summary>
    Public Sub New(ByVal NumCom_cpr As Int32, ByVal NumProd_cpr As Int32, ByVal DataCad_cpr As Date, ByVal UsrCad_cpr As String)
        Me.NumCom_cpr = NumCom_cpr
        Me.NumProd_cpr = NumProd_cpr
        Me.DataCad_cpr = DataCad_cpr
        Me.UsrCad_cpr = UsrCad_cpr
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property NumCom_cpr() As Int32
        Get
            Return _NumCom_cpr
        End Get
        Set(ByVal Value As Int32)
            _NumCom_cpr = Value
        End Set
    End Property

    Public Overridable Property NumProd_cpr() As Int32
        Get
            Return _NumProd_cpr
        End Get
        Set(ByVal Value As Int32)
            _NumProd_cpr = Value
        End Set
    End Property

    Public Overridable Property DataCad_cpr() As Date
        Get
            Return _DataCad_cpr
        End Get
        Set(ByVal Value As Date)
            _DataCad_cpr = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cpr() As String
        Get
            Return _UsrCad_cpr
        End Get
        Set(ByVal Value As String)
            _UsrCad_cpr = Value
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _ComissaoProduto.ComissaoProdutoColumnNames

    Public Function ColumnNames() As _ComissaoProduto.ComissaoProdutoColumnNames
        ' The first call creates the helper and later calls return that same reference.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ComissaoProduto.ComissaoProdutoColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
