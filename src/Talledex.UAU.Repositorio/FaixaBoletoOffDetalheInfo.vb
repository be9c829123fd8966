' Carries one row of six numeric values as an Info-derived data object: an Integer, a Short, and
' two Ini/Fim pairs, one of Int64 and one of Integer. Values arrive through the six-argument
' constructor or the setters, which store them without checks, and ColumnNames hands out a
' column-name object created once per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FaixaBoletoOffDetalheInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_fbod As Integer
    Private _Banco_fbod As Short
    ''' <summary>
    ''' Int64 is used for this pair, so values beyond the Integer limit of 2,147,483,647 fit here;
    ''' the class places no ordering rule between the Ini and Fim values.
    ''' </summary>
    Private _SeuNumIni_fbod As Int64
    Private _SeuNumFim_fbod As Int64
    Private _NumRemessaIni_fbod As Integer
    Private _NumRemessaFim_fbod As Integer

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so subclass overrides run during construction;
    ''' New() instead leaves all six values at 0.
    ''' </summary>
    Public Sub New(ByVal Num_fbod As Integer, ByVal Banco_fbod As Short, ByVal SeuNumIni_fbod As Int64, ByVal SeuNumFim_fbod As Int64, ByVal NumRemessaIni_fbod As Integer, ByVal NumRemessaFim_fbod As Integer)
        Me.Num_fbod = Num_fbod
        Me.Banco_fbod = Banco_fbod
        Me.SeuNumIni_fbod = SeuNumIni_fbod
        Me.SeuNumFim_fbod = SeuNumFim_fbod
        Me.NumRemessaIni_fbod = NumRemessaIni_fbod
        Me.NumRemessaFim_fbod = NumRemessaFim_fbod
    End Sub

    Public Overridable Property Num_fbod() As Integer
        Get
            Return _Num_fbod
        End Get
        Set(ByVal Value As Integer)
            _Num_fbod = Value
        End Set
    End Property

    Public Overridable Property Banco_fbod() As Short
        Get
            Return _Banco_fbod
        End Get
        Set(ByVal Value As Short)
            _Banco_fbod = Value
        End Set
    End Property

    Public Overridable Property SeuNumIni_fbod() As Int64
        Get
            Return _SeuNumIni_fbod
        End Get
        Set(ByVal Value As Int64)
            _SeuNumIni_fbod = Value
        End Set
    End Property

    Public Overridable Property SeuNumFim_fbod() As Int64
        Get
            Return _SeuNumFim_fbod
        End Get
        Set(ByVal Value As Int64)
            _SeuNumFim_fbod = Value
        End Set
    End Property

    Public Overridable Property NumRemessaIni_fbod() As Integer
        Get
            Return _NumRemessaIni_fbod
        End Get
        Set(ByVal Value As Integer)
            _NumRemessaIni_fbod = Value
        End Set
    End Property

    Public Overridable Property NumRemessaFim_fbod() As Integer
        Get
            Return _NumRemessaFim_fbod
        End Get
        Set(ByVal Value As Integer)
            _NumRemessaFim_fbod = Value
        End Set
    End Property

    Private _columnNames As _FaixaBoletoOffDetalhe.FaixaBoletoOffDetalheColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that cached object on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _FaixaBoletoOffDetalhe.FaixaBoletoOffDetalheColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FaixaBoletoOffDetalhe.FaixaBoletoOffDetalheColumnNames()
        End If
        Return _columnNames
    End Function

End Class
