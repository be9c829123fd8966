' Carries one record of nine values through overridable properties on an Info subclass, published
' to COM through an AutoDual class interface. NumCategStatus_hst is the only value held as
' nullable, and the others sit in plain fields with their type defaults. An instance is filled
' either by the nine-argument constructor or by setters, and ColumnNames supplies one cached
' column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistStatusPersonInfo
    Inherits Info

    Private _NumProd_hst As Integer

    Private _Empresa_hst As Short

    Private _NumPer_hst As Integer

    Private _Num_hst As Integer

    Private _Login_hst As String

    Private _DtAlt_hst As Date

    ''' <summary>
    ''' Byte range 0 to 255, default 0. The setter accepts any Byte without checking it.
    ''' </summary>
    Private _UltStatus_hst As Byte

    Private _Obs_hst As String

    ''' <summary>
    ''' Empty until first assigned. Because the property is typed Integer, the empty state is
    ''' visible only as the exception its getter throws.
    ''' </summary>
    Private _NumCategStatus_hst As Nullable(Of Integer)

    ''' <summary>
    ''' Leaves NumCategStatus_hst empty, so reading it before assignment fails, while the other
    ''' properties return defaults (0, Nothing or Date.MinValue).
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' All arguments are required and non-nullable. This fills every field, including the nullable
    ''' one, and passes each value through an overridable setter.
    ''' </summary>
    Public Sub New(ByVal NumProd_hst As Integer, _
                   ByVal Empresa_hst As Short, _
                   ByVal NumPer_hst As Integer, _
                   ByVal Num_hst As Integer, _
                   ByVal Login_hst As String, _
                   ByVal DtAlt_hst As Date, _
                   ByVal UltStatus_hst As Byte, _
                   ByVal Obs_hst As String, _
                   ByVal NumCategStatus_hst As Integer)

        Me.NumProd_hst = NumProd_hst
        Me.Empresa_hst = Empresa_hst
        Me.NumPer_hst = NumPer_hst
        Me.Num_hst = Num_hst
        Me.Login_hst = Login_hst
        Me.DtAlt_hst = DtAlt_hst
        Me.UltStatus_hst = UltStatus_hst
        Me.Obs_hst = Obs_hst
        Me.NumCategStatus_hst = NumCategStatus_hst

    End Sub

    Public Overridable Property NumProd_hst() As Integer
        Get
            Return _NumProd_hst
        End Get

        Set(ByVal Value As Integer)
            _NumProd_hst = Value
        End Set
    End Property

    Public Overridable Property Empresa_hst() As Short
        Get
            Return _Empresa_hst
        End Get

        Set(ByVal Value As Short)
            _Empresa_hst = Value
        End Set
    End Property

    Public Overridable Property NumPer_hst() As Integer
        Get
            Return _NumPer_hst
        End Get

        Set(ByVal Value As Integer)
            _NumPer_hst = Value
        End Set
    End Property

    Public Overridable Property Num_hst() As Integer
        Get
            Return _Num_hst
        End Get

        Set(ByVal Value As Integer)
            _Num_hst = Value
        End Set
    End Property

    Public Overridable Property Login_hst() As String
        Get
            Return _Login_hst
        End Get

        Set(ByVal Value As String)
            _Login_hst = Value
        End Set
    End Property

    Public Overridable Property DtAlt_hst() As Date
        Get
            Return _DtAlt_hst
        End Get

        Set(ByVal Value As Date)
            _DtAlt_hst = Value
        End Set
    End Property

    Public Overridable Property UltStatus_hst() As Byte
        Get
            Return _UltStatus_hst
        End Get

        Set(ByVal Value As Byte)
            _UltStatus_hst = Value
        End Set
    End Property

    Public Overridable Property Obs_hst() As String
        Get
            Return _Obs_hst
        End Get

        Set(ByVal Value As String)
            _Obs_hst = Value
        End Set
    End Property

    Public Overridable Property NumCategStatus_hst() As Integer
        Get
            ' For example, after NumCategStatus_hst = 7 this returns 7, but on a fresh empty
            ' object it throws InvalidOperationException.
            Return _NumCategStatus_hst.Value
        End Get

        Set(ByVal Value As Integer)
            _NumCategStatus_hst = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HistStatusPerson.HistStatusPersonColumnNames

    ''' <summary>
    ''' Creates the object once and returns the same instance on every later call for this record.
    ''' </summary>
    Public Function ColumnNames() As _HistStatusPerson.HistStatusPersonColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HistStatusPerson.HistStatusPersonColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
