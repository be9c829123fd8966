' Holds one record of six values behind Overridable pass-through properties. An instance is either
' created empty or filled by a six-argument constructor that routes each value through the
' setters. The attachment field is Nullable(Of Byte) but surfaces as a plain Byte, so it is empty
' only until first assigned. ColumnNames gives out a column-name object created on first use and
' cached per instance.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MascaraGeralEmpresaInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' The three Short fields accept -32768 through 32767. Nothing checks that the year or numbers
    ''' are positive.
    ''' </summary>
    Private _Empresa_mge As Short
    Private _Ano_mge As Short
    Private _NumMsc_mge As Short
    Private _UsrCad_mge As String
    ''' <summary>
    ''' Date.MinValue until assigned. The class does not stamp the current date itself.
    ''' </summary>
    Private _DataCad_mge As Date
    ''' <summary>
    ''' Empty after the parameterless constructor. Anexos_mge throws InvalidOperationException when
    ''' read before a value is stored.
    ''' </summary>
    Private _Anexos_mge As Nullable(Of Byte)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Empresa_mge As Short, _
              ByVal Ano_mge As Short, _
              ByVal NumMsc_mge As Short, _
              ByVal UsrCad_mge As String, _
              ByVal DataCad_mge As Date, _
              ByVal Anexos_mge As Byte)
        ' Goes through the Overridable properties, so derived setter overrides run during
        ' construction and Anexos_mge is always left with a value.
        MyBase.New()
        Me.Empresa_mge = Empresa_mge
        Me.Ano_mge = Ano_mge
        Me.NumMsc_mge = NumMsc_mge
        Me.UsrCad_mge = UsrCad_mge
        Me.DataCad_mge = DataCad_mge
        Me.Anexos_mge = Anexos_mge
    End Sub

    Public Overridable Property Empresa_mge() As Short
        Get
            Return Me._Empresa_mge
        End Get
        Set(ByVal value As Short)
            Me._Empresa_mge = value
        End Set
    End Property

    Public Overridable Property Ano_mge() As Short
        Get
            Return Me._Ano_mge
        End Get
        Set(ByVal value As Short)
            Me._Ano_mge = value
        End Set
    End Property

    Public Overridable Property NumMsc_mge() As Short
        Get
            Return Me._NumMsc_mge
        End Get
        Set(ByVal value As Short)
            Me._NumMsc_mge = value
        End Set
    End Property

    Public Overridable Property UsrCad_mge() As String
        Get
            Return Me._UsrCad_mge
        End Get
        Set(ByVal value As String)
            Me._UsrCad_mge = value
        End Set
    End Property

    Public Overridable Property DataCad_mge() As Date
        Get
            Return Me._DataCad_mge
        End Get
        Set(ByVal value As Date)
            Me._DataCad_mge = value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps implicitly and fails on an empty field. Assigning Nothing stores 0.
    ''' </summary>
    Public Overridable Property Anexos_mge() As Byte
        Get
            Return Me._Anexos_mge
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_mge = value
        End Set
    End Property

    Private mColumnNames As _MascaraGeralEmpresa.MascaraGeralEmpresaColumnNames
    Public Function ColumnNames() As _MascaraGeralEmpresa.MascaraGeralEmpresaColumnNames
        ' Lazily created on the first call and reused afterwards, so one instance always returns
        ' the same column-name object.
        If mColumnNames Is Nothing Then
            mColumnNames = New _MascaraGeralEmpresa.MascaraGeralEmpresaColumnNames
        End If
        Return mColumnNames
    End Function

End Class
