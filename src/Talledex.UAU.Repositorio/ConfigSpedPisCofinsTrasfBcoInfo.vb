' Holds one record's values as plain properties over protected backing fields, with no validation
' or conversion, and exposes the class to COM through an automatically generated dual interface.
' Values arrive either one at a time through the property setters or all at once through the full
' constructor, which sends them through those same setters. ColumnNames hands out one lazily
' created column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigSpedPisCofinsTrasfBcoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so a subclass can write these fields directly and skip any logic it adds by
    ''' overriding the matching property.
    ''' </summary>
    Protected _NumCspc_csptb As Integer
    Protected _CAP_csptb As String
    Protected _TipoReceita_csptb As Byte
    Protected _DataCad_csptb As Date
    Protected _UsrCad_csptb As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass that
    ''' overrides a setter has its logic run here, before the subclass constructor body runs.
    ''' </summary>
    Public Sub New(ByVal NumCspc_csptb As Integer, ByVal CAP_csptb As String, ByVal TipoReceita_csptb As Byte, ByVal DataCad_csptb As Date, ByVal UsrCad_csptb As String)

        Me.NumCspc_csptb = NumCspc_csptb
        Me.CAP_csptb = CAP_csptb
        Me.TipoReceita_csptb = TipoReceita_csptb
        Me.DataCad_csptb = DataCad_csptb
        Me.UsrCad_csptb = UsrCad_csptb

    End Sub

    Public Overridable Property NumCspc_csptb() As Integer
        Get
            Return _NumCspc_csptb
        End Get
        Set(ByVal Value As Integer)
            _NumCspc_csptb = Value
        End Set
    End Property

    Public Overridable Property CAP_csptb() As String
        Get
            Return _CAP_csptb
        End Get
        Set(ByVal Value As String)
            _CAP_csptb = Value
        End Set
    End Property

    Public Overridable Property TipoReceita_csptb() As Byte
        Get
            Return _TipoReceita_csptb
        End Get
        Set(ByVal Value As Byte)
            _TipoReceita_csptb = Value
        End Set
    End Property

    Public Overridable Property DataCad_csptb() As Date
        Get
            Return _DataCad_csptb
        End Get
        Set(ByVal Value As Date)
            _DataCad_csptb = Value
        End Set
    End Property

    Public Overridable Property UsrCad_csptb() As String
        Get
            Return _UsrCad_csptb
        End Get
        Set(ByVal Value As String)
            _UsrCad_csptb = Value
        End Set
    End Property

    Private _ColumnNames As _ConfigSpedPisCofinsTrasfBco.ConfigSpedPisCofinsTrasfBcoColumnNames

    Public Function ColumnNames() As _ConfigSpedPisCofinsTrasfBco.ConfigSpedPisCofinsTrasfBcoColumnNames

        ' Created on the first call and then cached, so every later call on the same instance
        ' returns that same object; until then the field stays Nothing.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigSpedPisCofinsTrasfBco.ConfigSpedPisCofinsTrasfBcoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
