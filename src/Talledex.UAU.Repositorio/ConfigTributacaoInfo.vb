' Holds one tax configuration row in memory: a Byte type code, a description, four Double amounts,
' and who last changed the row and when. Values enter through either constructor or the property
' setters and leave through the getters. The full constructor sends every argument through the
' Overridable properties, so a derived class that overrides a setter also sees the values given at
' construction. The four amounts are stored as Nullable(Of Double) but exposed as plain Double, so
' a row filled field by field must have each amount set before it is read. ColumnNames hands out a
' single column-name object per instance, built the first time it is asked for.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Tax configuration record. Its fields are Private, unlike the other records here, so derived
''' classes must go through the properties.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigTributacaoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' A Byte type code, so it ranges from 0 to 255 and reads 0 until assigned.
    ''' </summary>
    Private _CodTipoTrib_ctrib As Byte
    ''' <summary>
    ''' Descricao_ctrib and UsrAlt_ctrib are reference fields and read Nothing until assigned.
    ''' </summary>
    Private _Descricao_ctrib As String
    ''' <summary>
    ''' After the parameterless constructor, these four Nullable amounts are empty. Their getters
    ''' read .Value and throw InvalidOperationException until they are assigned.
    ''' </summary>
    Private _AliqBaseCSLL_ctrib As Nullable(Of Double)
    Private _AliqBaseIR_ctrib As Nullable(Of Double)
    Private _LimiteExcedenteIR_ctrib As Nullable(Of Double)
    Private _AliqExcedenteIR_ctrib As Nullable(Of Double)
    Private _UsrAlt_ctrib As String
    ''' <summary>
    ''' Holds DateTime.MinValue if never assigned.
    ''' </summary>
    Private _DataAlt_ctrib As DateTime


    ''' <summary>
    ''' Leaves every field at its default, with the four Nullable amounts empty.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Takes plain Double values, so a record built here always has all four amounts set.
    ''' </summary>
    Public Sub New( _
       ByVal CodTipoTrib_ctrib As Byte, _
       ByVal Descricao_ctrib As String, _
       ByVal AliqBaseCSLL_ctrib As Double, _
       ByVal AliqBaseIR_ctrib As Double, _
       ByVal LimiteExcedenteIR_ctrib As Double, _
       ByVal AliqExcedenteIR_ctrib As Double, _
       ByVal UsrAlt_ctrib As String, _
       ByVal DataAlt_ctrib As DateTime)

        ' Assigning through Me.Property instead of the fields means any override of these setters
        ' runs during construction.
        Me.CodTipoTrib_ctrib = CodTipoTrib_ctrib
        Me.Descricao_ctrib = Descricao_ctrib
        Me.AliqBaseCSLL_ctrib = AliqBaseCSLL_ctrib
        Me.AliqBaseIR_ctrib = AliqBaseIR_ctrib
        Me.LimiteExcedenteIR_ctrib = LimiteExcedenteIR_ctrib
        Me.AliqExcedenteIR_ctrib = AliqExcedenteIR_ctrib
        Me.UsrAlt_ctrib = UsrAlt_ctrib
        Me.DataAlt_ctrib = DataAlt_ctrib


    End Sub


    Public Overridable Property CodTipoTrib_ctrib() As Byte
        Get
            Return _CodTipoTrib_ctrib
        End Get

        Set(ByVal Value As Byte)
            _CodTipoTrib_ctrib = Value
        End Set

    End Property


    Public Overridable Property Descricao_ctrib() As String
        Get
            Return _Descricao_ctrib
        End Get

        Set(ByVal Value As String)
            _Descricao_ctrib = Value
        End Set

    End Property


    Public Overridable Property AliqBaseCSLL_ctrib() As Double
        Get
            Return _AliqBaseCSLL_ctrib.Value
        End Get

        Set(ByVal Value As Double)
            ' The Double converts implicitly to a Nullable that has a value, so once this setter
            ' runs the getter stops throwing. Nothing in this class empties the field again.
            _AliqBaseCSLL_ctrib = Value
        End Set

    End Property


    Public Overridable Property AliqBaseIR_ctrib() As Double
        Get
            Return _AliqBaseIR_ctrib.Value
        End Get

        Set(ByVal Value As Double)
            _AliqBaseIR_ctrib = Value
        End Set

    End Property


    Public Overridable Property LimiteExcedenteIR_ctrib() As Double
        Get
            Return _LimiteExcedenteIR_ctrib.Value
        End Get

        Set(ByVal Value As Double)
            _LimiteExcedenteIR_ctrib = Value
        End Set

    End Property


    Public Overridable Property AliqExcedenteIR_ctrib() As Double
        Get
            Return _AliqExcedenteIR_ctrib.Value
        End Get

        Set(ByVal Value As Double)
            _AliqExcedenteIR_ctrib = Value
        End Set

    End Property


    Public Overridable Property UsrAlt_ctrib() As String
        Get
            Return _UsrAlt_ctrib
        End Get

        Set(ByVal Value As String)
            _UsrAlt_ctrib = Value
        End Set

    End Property


    Public Overridable Property DataAlt_ctrib() As DateTime
        Get
            Return _DataAlt_ctrib
        End Get

        Set(ByVal Value As DateTime)
            _DataAlt_ctrib = Value
        End Set

    End Property


    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call. From then on it holds the single instance
    ''' that every later call returns.
    ''' </summary>
    Private _ColumnNames As _ConfigTributacao.ConfigTributacaoColumnNames

    Public Function ColumnNames() As _ConfigTributacao.ConfigTributacaoColumnNames

        ' Creates the object lazily on first use. Every later call on the same record returns that
        ' same object, so callers share it.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigTributacao.ConfigTributacaoColumnNames
        End If

        Return _ColumnNames

    End Function



End Class
