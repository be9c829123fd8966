' Pairs a code string with a description string as Overridable properties, set by the two-argument
' constructor or individually. ColumnNames lazily creates and then reuses one column-names object
' stored in cuj.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoTrabInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both values go through the Overridable setters; Nothing is accepted for either and is
    ''' returned as Nothing.
    ''' </summary>
    Public Sub New(ByVal Codigo_VincT As String, ByVal Descricao_VincT As String)
        Me.Codigo_VincT = Codigo_VincT
        Me.Descricao_VincT = Descricao_VincT
    End Sub

#End Region


#Region "Properties"
    Private _Codigo_VincT As String

    Public Overridable Property Codigo_VincT() As String
        Get
            Return _Codigo_VincT
        End Get
        Set(ByVal value As String)
            _Codigo_VincT = value
        End Set
    End Property


    Private _Descricao_VincT As String

    Public Overridable Property Descricao_VincT() As String
        Get
            Return _Descricao_VincT
        End Get
        Set(ByVal value As String)
            _Descricao_VincT = value
        End Set
    End Property


#End Region

#Region "ColumnNames"

    Public Function ColumnNames() As _VinculoTrab.VinculoTrabColumnNames
        If cuj Is Nothing Then
            cuj = New _VinculoTrab.VinculoTrabColumnNames
        End If
        Return cuj
    End Function

    ''' <summary>
    ''' Nothing until ColumnNames first runs.
    ''' </summary>
    Dim WithEvents cuj As _VinculoTrab.VinculoTrabColumnNames

#End Region

End Class
