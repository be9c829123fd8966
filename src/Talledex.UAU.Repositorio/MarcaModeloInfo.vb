' Holds a code, a description and an attachment value behind Overridable pass-through properties,
' built empty or through a three-argument constructor that uses the setters. The attachment field
' is Nullable(Of Byte) but exposed as Byte. ColumnNames lazily creates and caches a per-instance
' column-name object.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MarcaModeloInfo
    Inherits Talledex.UAU.DAL.Info


    Private _Codigo_marc As String
    Private _Desc_marc As String
    ''' <summary>
    ''' Empty after the parameterless constructor. Anexos_marc throws InvalidOperationException if
    ''' read before a value is set.
    ''' </summary>
    Private _Anexos_marc As Nullable(Of Byte)


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Codigo_marc As String, _
                   ByVal Desc_marc As String, _
                   ByVal Anexos_marc As Byte)
        ' Assigns through the Overridable properties, so a subclass setter override already runs
        ' here, and Anexos_marc always ends up with a value.
        MyBase.New()
        Me.Codigo_marc = Codigo_marc
        Me.Desc_marc = Desc_marc
        Me.Anexos_marc = Anexos_marc
    End Sub


    Public Overridable Property Codigo_marc() As String
        Get
            Return Me._Codigo_marc
        End Get
        Set(ByVal value As String)
            Me._Codigo_marc = value
        End Set
    End Property

    Public Overridable Property Desc_marc() As String
        Get
            Return Me._Desc_marc
        End Get
        Set(ByVal value As String)
            Me._Desc_marc = value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps the Nullable field implicitly. Assigning Nothing stores 0 as a real
    ''' value.
    ''' </summary>
    Public Overridable Property Anexos_marc() As Byte
        Get
            Return Me._Anexos_marc
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_marc = value
        End Set
    End Property


    Private mColumnNames As _MarcaModelo.MarcaModeloColumnNames
    Public Function ColumnNames() As _MarcaModelo.MarcaModeloColumnNames
        ' Created on the first call only, then the same instance is returned on later calls.
        If mColumnNames Is Nothing Then
            mColumnNames = New _MarcaModelo.MarcaModeloColumnNames
        End If
        Return mColumnNames
    End Function


End Class
