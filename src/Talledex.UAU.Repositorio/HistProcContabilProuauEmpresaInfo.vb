' Carries one record of eight values through overridable properties on an Info subclass, exposed
' to COM through an AutoDual class interface. Three values are plain fields, and five (both dates,
' Execucoes_hpcpe and the two Mes values) sit in nullable fields behind non-nullable properties.
' An instance is filled either by the full constructor or by property setters, and ColumnNames
' hands out one cached column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistProcContabilProuauEmpresaInfo
    Inherits Info

    Private _Num_hpcpe As Integer

    Private _Empresa_hpcpe As Short

    ''' <summary>
    ''' A Byte, so it holds 0 to 255 and starts at 0 on the empty constructor.
    ''' </summary>
    Private _Status_hpcpe As Byte

    ''' <summary>
    ''' This field and the four after it are empty after New() and gain a value on their first
    ''' assignment. Their setters take non-nullable types, so no property can empty them again.
    ''' </summary>
    Private _DataInicio_hpcpe As Nullable(Of Date)

    Private _DataFim_hpcpe As Nullable(Of Date)

    Private _Execucoes_hpcpe As Nullable(Of Byte)

    Private _MesInicial_hpcpe As Nullable(Of Short)

    Private _MesFinal_hpcpe As Nullable(Of Short)

    ''' <summary>
    ''' After this constructor, reading any of the five nullable-backed properties throws until that
    ''' property has been set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so an object built here has all eight values present and no
    ''' getter will throw.
    ''' </summary>
    Public Sub New(ByVal Num_hpcpe As Integer, _
                   ByVal Empresa_hpcpe As Short, _
                   ByVal Status_hpcpe As Byte, _
                   ByVal DataInicio_hpcpe As Date, _
                   ByVal DataFim_hpcpe As Date, _
                   ByVal Execucoes_hpcpe As Byte, _
                   ByVal MesInicial_hpcpe As Short, _
                   ByVal MesFinal_hpcpe As Short)

        Me.Num_hpcpe = Num_hpcpe
        Me.Empresa_hpcpe = Empresa_hpcpe
        Me.Status_hpcpe = Status_hpcpe
        Me.DataInicio_hpcpe = DataInicio_hpcpe
        Me.DataFim_hpcpe = DataFim_hpcpe
        Me.Execucoes_hpcpe = Execucoes_hpcpe
        Me.MesInicial_hpcpe = MesInicial_hpcpe
        Me.MesFinal_hpcpe = MesFinal_hpcpe

    End Sub

    Public Overridable Property Num_hpcpe() As Integer
        Get
            Return _Num_hpcpe
        End Get

        Set(ByVal Value As Integer)
            _Num_hpcpe = Value
        End Set
    End Property

    Public Overridable Property Empresa_hpcpe() As Short
        Get
            Return _Empresa_hpcpe
        End Get

        Set(ByVal Value As Short)
            _Empresa_hpcpe = Value
        End Set
    End Property

    Public Overridable Property Status_hpcpe() As Byte
        Get
            Return _Status_hpcpe
        End Get

        Set(ByVal Value As Byte)
            _Status_hpcpe = Value
        End Set
    End Property

    Public Overridable Property DataInicio_hpcpe() As Date
        Get
            ' If DataInicio_hpcpe has never been set, .Value raises InvalidOperationException
            ' rather than returning a default date. The four getters below behave the same way.
            Return _DataInicio_hpcpe.Value
        End Get

        Set(ByVal Value As Date)
            _DataInicio_hpcpe = Value
        End Set
    End Property

    Public Overridable Property DataFim_hpcpe() As Date
        Get
            Return _DataFim_hpcpe.Value
        End Get

        Set(ByVal Value As Date)
            _DataFim_hpcpe = Value
        End Set
    End Property

    Public Overridable Property Execucoes_hpcpe() As Byte
        Get
            Return _Execucoes_hpcpe.Value
        End Get

        Set(ByVal Value As Byte)
            _Execucoes_hpcpe = Value
        End Set
    End Property

    Public Overridable Property MesInicial_hpcpe() As Short
        Get
            Return _MesInicial_hpcpe.Value
        End Get

        Set(ByVal Value As Short)
            _MesInicial_hpcpe = Value
        End Set
    End Property

    Public Overridable Property MesFinal_hpcpe() As Short
        Get
            Return _MesFinal_hpcpe.Value
        End Get

        Set(ByVal Value As Short)
            _MesFinal_hpcpe = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HistProcContabilProuauEmpresa.HistProcContabilProuauEmpresaColumnNames

    ''' <summary>
    ''' The first call creates the column-name object and every later call returns the same cached
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _HistProcContabilProuauEmpresa.HistProcContabilProuauEmpresaColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HistProcContabilProuauEmpresa.HistProcContabilProuauEmpresaColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
