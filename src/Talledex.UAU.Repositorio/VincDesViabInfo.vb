' Carries one record of three fields (a String, an Int32 and a String) as a property bag with a
' full constructor, and caches one column-name object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VincDesViabInfo
    Inherits Info

#Region " Variables "

    Private _CodCatViab_vdv As System.String
    Private _Num_vdv As System.Int32
    Private _CategVinc_vdv As System.String

#End Region

#Region " Constructors "

    ''' <summary>
    ''' All three fields start at Nothing or 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The two String parameters sit on either side of Num_vdv, so swapping CodCatViab_vdv and
    ''' CategVinc_vdv compiles without complaint.
    ''' </summary>
    Public Sub New(
                    ByVal CodCatViab_vdv As System.String, _
                    ByVal Num_vdv As System.Int32, _
                    ByVal CategVinc_vdv As System.String _
                    )

        ' Assigns through the Overridable properties, so derived overrides run during
        ' construction.
        Me.CodCatViab_vdv = CodCatViab_vdv
        Me.Num_vdv = Num_vdv
        Me.CategVinc_vdv = CategVinc_vdv
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property CodCatViab_vdv() As System.String
        Get
            Return _CodCatViab_vdv
        End Get
        Set(ByVal Value As System.String)
            _CodCatViab_vdv = Value
        End Set
    End Property

    Public Overridable Property Num_vdv() As System.Int32
        Get
            Return _Num_vdv
        End Get
        Set(ByVal Value As System.Int32)
            _Num_vdv = Value
        End Set
    End Property

    Public Overridable Property CategVinc_vdv() As System.String
        Get
            Return _CategVinc_vdv
        End Get
        Set(ByVal Value As System.String)
            _CategVinc_vdv = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VincDesViab.VincDesViabColumnNames

    ''' <summary>
    ''' Created on the first call and cached on the instance.
    ''' </summary>
    Public Function ColumnNames() As _VincDesViab.VincDesViabColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VincDesViab.VincDesViabColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
