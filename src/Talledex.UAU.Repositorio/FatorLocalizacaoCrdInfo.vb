' Carries one row of nine values as an Info-derived data object. Most properties read and write
' plain private fields. DataAlt_flc and Anexo_flc are backed by Nullable fields whose getters
' unwrap with .Value, so whether they can be read depends on whether a value was ever set.
' ColumnNames returns a column-name object created once per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FatorLocalizacaoCrdInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_flc As Short
    Private _Num_flc As Integer
    Private _Desc_flc As String
    Private _Fator_flc As Double
    Private _UsrCad_flc As String
    ''' <summary>
    ''' DataCad_flc is a plain DateTime, so after New() it reads as DateTime.MinValue rather than
    ''' failing.
    ''' </summary>
    Private _DataCad_flc As DateTime
    Private _UsrAlt_flc As String
    ''' <summary>
    ''' These two stay empty (HasValue False) until they are assigned. Because the public properties
    ''' expose them as non-nullable types, this class offers no way to clear them back to empty.
    ''' </summary>
    Private _DataAlt_flc As Nullable(Of DateTime)
    Private _Anexo_flc As Nullable(Of Byte)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is non-nullable, so this constructor always fills DataAlt_flc and Anexo_flc.
    ''' Values go through the Overridable setters, so subclass overrides run here.
    ''' </summary>
    Public Sub New(ByVal Empresa_flc As Short, ByVal Num_flc As Integer, ByVal Desc_flc As String, ByVal Fator_flc As Double, ByVal UsrCad_flc As String, ByVal DataCad_flc As DateTime, ByVal UsrAlt_flc As String, ByVal DataAlt_flc As DateTime, ByVal Anexo_flc As Byte)
        Me.Empresa_flc = Empresa_flc
        Me.Num_flc = Num_flc
        Me.Desc_flc = Desc_flc
        Me.Fator_flc = Fator_flc
        Me.UsrCad_flc = UsrCad_flc
        Me.DataCad_flc = DataCad_flc
        Me.UsrAlt_flc = UsrAlt_flc
        Me.DataAlt_flc = DataAlt_flc
        Me.Anexo_flc = Anexo_flc
    End Sub

    Public Overridable Property Empresa_flc() As Short
        Get
            Return _Empresa_flc
        End Get
        Set(ByVal Value As Short)
            _Empresa_flc = Value
        End Set
    End Property

    Public Overridable Property Num_flc() As Integer
        Get
            Return _Num_flc
        End Get
        Set(ByVal Value As Integer)
            _Num_flc = Value
        End Set
    End Property

    Public Overridable Property Desc_flc() As String
        Get
            Return _Desc_flc
        End Get
        Set(ByVal Value As String)
            _Desc_flc = Value
        End Set
    End Property

    Public Overridable Property Fator_flc() As Double
        Get
            Return _Fator_flc
        End Get
        Set(ByVal Value As Double)
            _Fator_flc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_flc() As String
        Get
            Return _UsrCad_flc
        End Get
        Set(ByVal Value As String)
            _UsrCad_flc = Value
        End Set
    End Property

    Public Overridable Property DataCad_flc() As DateTime
        Get
            Return _DataCad_flc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_flc = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_flc() As String
        Get
            Return _UsrAlt_flc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_flc = Value
        End Set
    End Property

    Public Overridable Property DataAlt_flc() As DateTime
        Get
            ' Throws InvalidOperationException when no value was ever assigned, for example on an
            ' object made with New() and not yet filled.
            Return _DataAlt_flc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_flc = Value
        End Set
    End Property

    Public Overridable Property Anexo_flc() As Byte
        Get
            ' Same rule as DataAlt_flc: reading before any assignment throws
            ' InvalidOperationException.
            Return _Anexo_flc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexo_flc = Value
        End Set
    End Property

    Private _columnNames As _FatorLocalizacaoCrd.FatorLocalizacaoCrdColumnNames

    Public Function ColumnNames() As _FatorLocalizacaoCrd.FatorLocalizacaoCrdColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FatorLocalizacaoCrd.FatorLocalizacaoCrdColumnNames()
        End If
        Return _columnNames
    End Function

End Class
