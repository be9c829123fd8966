' Holds a number and a one-byte type value as a pair of Overridable properties. They are filled
' either one by one after the empty constructor or together through the two-argument one.
' ColumnNames hands out a single column-names object per instance, created on first request and
' cached in cuc.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoCategoriaWorkFlowInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both assignments go through the Overridable properties, so a derived class's setter override
    ''' runs here, before that class's own constructor body has executed.
    ''' </summary>
    Public Sub New(ByVal Num_vcwf As Integer, ByVal Tipo_vcwf As Byte)
        Me.Num_vcwf = Num_vcwf
        Me.Tipo_vcwf = Tipo_vcwf
    End Sub

#End Region


#Region "Properties"
    Private _Num_vcwf As Integer
    Private _Tipo_vcwf As Byte

    Public Overridable Property Num_vcwf As Integer
        Get
            Return _Num_vcwf
        End Get
        Set(value As Integer)
            _Num_vcwf = value
        End Set
    End Property


    Public Overridable Property Tipo_vcwf As Byte
        Get
            Return _Tipo_vcwf
        End Get
        Set(value As Byte)
            _Tipo_vcwf = value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Public Function ColumnNames() As _VinculoCategoriaWorkFlow.VinculoCategoriaWorkFlowColumnNames
        If cuc Is Nothing Then
            cuc = New _VinculoCategoriaWorkFlow.VinculoCategoriaWorkFlowColumnNames
        End If
        Return cuc
    End Function

    Dim WithEvents cuc As _VinculoCategoriaWorkFlow.VinculoCategoriaWorkFlowColumnNames

#End Region

End Class
