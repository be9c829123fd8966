' Carries one four-field record as a settable object, with four Private fields behind Overridable
' properties. It is filled either after the empty constructor or all at once by the full one, and
' ColumnNames hands out a column-name object created on first request and cached per instance.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoImpostoItemProcessoInfo
    Inherits Info
    ''' <summary>
    ''' Fields are Private, so derived classes must go through the properties. None is Nullable, so
    ''' every getter returns a value even on an empty object: 0 for the numbers and Nothing for the
    ''' strings.
    ''' </summary>
    Private _NumCimp_cimpi As System.Int32
    Private _CodIns_cimpi As System.String
    Private _Tipo_cimpi As System.Byte
    Private _Cap_cimpi As System.String

    Public Sub New()
    End Sub

    Public Sub New( _
                ByVal NumCimp_cimpi As System.Int32, _
                ByVal CodIns_cimpi As System.String, _
                ByVal Tipo_cimpi As System.Byte, _
                ByVal Cap_cimpi As System.String)
        ' Setting through the Overridable properties lets a derived setter override run during
        ' construction.
        Me.NumCimp_cimpi = NumCimp_cimpi
        Me.CodIns_cimpi = CodIns_cimpi
        Me.Tipo_cimpi = Tipo_cimpi
        Me.Cap_cimpi = Cap_cimpi
    End Sub

    Public Overridable Property NumCimp_cimpi As System.Int32
        Get
            Return Me._NumCimp_cimpi
        End Get
        Set
            Me._NumCimp_cimpi = value
        End Set
    End Property

    Public Overridable Property CodIns_cimpi As System.String
        Get
            Return Me._CodIns_cimpi
        End Get
        Set
            Me._CodIns_cimpi = Value
        End Set
    End Property

    Public Overridable Property Tipo_cimpi As System.Byte
        Get
            Return Me._Tipo_cimpi
        End Get
        Set
            Me._Tipo_cimpi = value
        End Set
    End Property

    Public Overridable Property Cap_cimpi As System.String
        Get
            Return Me._Cap_cimpi
        End Get
        Set
            Me._Cap_cimpi = Value
        End Set
    End Property

    Private _colunas As _CodigoImpostoItemProcesso.CodigoImpostoItemProcessoColumnNames

    Public Function ColumnNames() As _CodigoImpostoItemProcesso.CodigoImpostoItemProcessoColumnNames
        ' The first call creates the column-name object; later calls on the same instance return
        ' that one.
        If _colunas Is Nothing Then
            _colunas = New _CodigoImpostoItemProcesso.CodigoImpostoItemProcessoColumnNames
        End If
        Return _colunas
    End Function
End Class
