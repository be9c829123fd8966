' Holds one record of seven values, of which only the attachment indicator sits in a Nullable
' field. That field's getter returns .Value, so Anexos_prg throws InvalidOperationException on an
' object from New() until it is assigned, while every other property returns its CLR default.
' ColumnNames provides a ProgramasColumnNames instance created once per object.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Programas

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProgramasInfo
    Inherits Info

    Private _Cod_prg As String
    Private _Tit_prg As String
    Private _Seq_prg As String
    ''' <summary>
    ''' Status_prg and AtInat_prg are Bytes stored as given, anywhere from 0 through 255, with no
    ''' check.
    ''' </summary>
    Private _Status_prg As Byte
    Private _Anexos_prg As Nullable(Of Byte)
    Private _Obs_prg As String
    Private _AtInat_prg As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The Byte parameter for Anexos_prg means an object built here always has the attachment
    ''' indicator present; assignments go through the Overridable setters.
    ''' </summary>
    Public Sub New(Cod_prg As String, Tit_prg As String, Seq_prg As String, Status_prg As Byte, Anexos_prg As Byte, Obs_prg As String, AtInat_prg As Byte)
        Me.Cod_prg = Cod_prg
        Me.Tit_prg = Tit_prg
        Me.Seq_prg = Seq_prg
        Me.Status_prg = Status_prg
        Me.Anexos_prg = Anexos_prg
        Me.Obs_prg = Obs_prg
        Me.AtInat_prg = AtInat_prg
    End Sub

    Public Overridable Property Cod_prg As String
        Get
            Return _Cod_prg
        End Get
        Set(value As String)
            _Cod_prg = value
        End Set
    End Property

    Public Overridable Property Tit_prg As String
        Get
            Return _Tit_prg
        End Get
        Set(value As String)
            _Tit_prg = value
        End Set
    End Property

    Public Overridable Property Seq_prg As String
        Get
            Return _Seq_prg
        End Get
        Set(value As String)
            _Seq_prg = value
        End Set
    End Property

    Public Overridable Property Status_prg As Byte
        Get
            Return _Status_prg
        End Get
        Set(value As Byte)
            _Status_prg = value
        End Set
    End Property

    Public Overridable Property Anexos_prg As Byte
        Get
            ' Throws while Anexos_prg is unset; after any assignment, including 0, it returns that
            ' value.
            Return _Anexos_prg.Value
        End Get
        Set(value As Byte)
            _Anexos_prg = value
        End Set
    End Property

    Public Overridable Property Obs_prg As String
        Get
            Return _Obs_prg
        End Get
        Set(value As String)
            _Obs_prg = value
        End Set
    End Property

    Public Overridable Property AtInat_prg As Byte
        Get
            Return _AtInat_prg
        End Get
        Set(value As Byte)
            _AtInat_prg = value
        End Set
    End Property

    Private _columnNames As ProgramasColumnNames

    ''' <summary>
    ''' Creates ProgramasColumnNames on the first call and returns the cached instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As ProgramasColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New ProgramasColumnNames
        End If
        Return _columnNames
    End Function

End Class
