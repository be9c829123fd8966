' Holds one record of five values behind Overridable pass-through properties. An instance is
' either created empty or filled by a constructor that routes every value through the setters. Two
' of the fields are Nullable but exposed as plain Date and Byte, so they can be empty only until
' first assigned. ColumnNames returns a column-name object created on first use and kept with the
' instance.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MarcaInsumoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Codigo_Mar As String
    Private _Descricao_Mar As String
    Private _UsrAlt_Mar As String
    ''' <summary>
    ''' This field and the next start empty. Their properties throw InvalidOperationException when
    ''' read before a value is stored.
    ''' </summary>
    Private _DataAlt_Mar As Nullable(Of Date)
    Private _Anexos_Mar As Nullable(Of Byte)


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes a plain Date and Byte, so both Nullable fields end up holding a value; there is no way
    ''' to pass "no value" here.
    ''' </summary>
    Public Sub New(ByVal Codigo_Mar As String,
                   ByVal Descricao_Mar As String,
                   ByVal UsrAlt_Mar As String,
                   ByVal DataAlt_Mar As Date,
                   ByVal Anexos_Mar As Byte)
        MyBase.New()
        Me.Codigo_Mar = Codigo_Mar
        Me.Descricao_Mar = Descricao_Mar
        Me.UsrAlt_Mar = UsrAlt_Mar
        Me.DataAlt_Mar = DataAlt_Mar
        Me.Anexos_Mar = Anexos_Mar
    End Sub

    Public Overridable Property Codigo_Mar As String
        Get
            Return Me._Codigo_Mar
        End Get
        Set(ByVal value As String)
            Me._Codigo_Mar = value
        End Set
    End Property

    Public Overridable Property Descricao_Mar As String
        Get
            Return Me._Descricao_Mar
        End Get
        Set(ByVal value As String)
            Me._Descricao_Mar = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Mar As String
        Get
            Return Me._UsrAlt_Mar
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_Mar = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing stores Date.MinValue (1 January 0001) as a real value rather than clearing
    ''' the field. The getter unwraps implicitly and fails while the field is empty.
    ''' </summary>
    Public Overridable Property DataAlt_Mar As Date
        Get
            Return Me._DataAlt_Mar
        End Get
        Set(value As Date)
            Me._DataAlt_Mar = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing stores 0. Reading the property before any assignment throws, since the
    ''' getter unwraps the Nullable field.
    ''' </summary>
    Public Overridable Property Anexos_Mar As Byte
        Get
            Return Me._Anexos_Mar
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_Mar = value
        End Set
    End Property

    Private mColumnNames As _MarcaInsumo.MarcaInsumoColumnNames
    Public Function ColumnNames() As _MarcaInsumo.MarcaInsumoColumnNames
        ' Built once per instance on first call. Later calls return the same object.
        If mColumnNames Is Nothing Then
            mColumnNames = New _MarcaInsumo.MarcaInsumoColumnNames
        End If
        Return mColumnNames
    End Function

End Class
