' Carries one record of an Integer and a string as a COM-visible object derived from Info. Values
' are set through the two-argument constructor or the setters and returned unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigObrigacaoLGPDInfo
    Inherits Info

    Private _Cod_colgpd As Integer
    Private _Nome_colgpd As String

    Sub New()
    End Sub

    Sub New( _
   ByVal Cod_colgpd As Integer, _
   ByVal Nome_colgpd As String)


        ' Assigned through the Overridable properties, so a subclass's overriding setters run
        ' here.
        Me.Cod_colgpd = Cod_colgpd
        Me.Nome_colgpd = Nome_colgpd

    End Sub

    Public Overridable Property Cod_colgpd() As Integer
        Get
            Return _Cod_colgpd
        End Get
        Set(ByVal Value As Integer)
            _Cod_colgpd = Value
        End Set
    End Property
    Public Overridable Property Nome_colgpd() As String
        Get
            Return _Nome_colgpd
        End Get
        Set(ByVal Value As String)
            _Nome_colgpd = Value
        End Set
    End Property

    Private _columnNames As _ConfigObrigacaoLGPD.ConfigObrigacaoLGPDColumnNames
    Function ColumnNames() As _ConfigObrigacaoLGPD.ConfigObrigacaoLGPDColumnNames
        ' Lazily created on the first call and then returned from the cache.
        If _columnNames Is Nothing Then _columnNames = New _ConfigObrigacaoLGPD.ConfigObrigacaoLGPDColumnNames
        Return _columnNames
    End Function

End Class
