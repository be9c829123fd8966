' Holds one record's values, several of them stored in Nullable fields but exposed through
' non-nullable properties. Writing a property wraps the value, so the field counts as filled once
' set. Reading unwraps it with Value, which throws InvalidOperationException while the field is
' still empty. The full constructor sets every property, so its instances can be read freely, but
' an instance from the empty constructor needs each Nullable-backed property set before it is
' read. A column-names object created on first use completes the type.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoProcSuspensaoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    Private _NumProce_HProcSusp As Integer
    Private _NumSusp_HProcSusp As Integer
    Private _IndSuspensao_HProcSusp As String
    ''' <summary>
    ''' These Nullable fields start empty, and no property can make them empty again, because every
    ''' setter receives a plain value.
    ''' </summary>
    Private _DataDecisao_HProcSusp As Nullable(Of DateTime)
    Private _IndDeposito_HProcSusp As Nullable(Of Boolean)
    Private _DataAlt_HProcSusp As DateTime
    Private _UsrAlt_HProcSusp As String
    Private _Anexos_HProcSusp As Nullable(Of Byte)
    ''' <summary>
    ''' DataInicio_HProcSusp and DataAlt_HProcSusp are plain DateTime, so they read back without
    ''' error even when never set.
    ''' </summary>
    Private _DataInicio_HProcSusp As DateTime
    Private _DataTermino_HProcSusp As Nullable(Of DateTime)
    Private _CodEvento_HProcSusp As Nullable(Of Long)

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Takes plain, non-nullable arguments, so after this constructor all five Nullable fields hold
    ''' values and every getter succeeds.
    ''' </summary>
    Public Sub New(NumProce_HProcSusp As Integer, NumSusp_HProcSusp As Integer, IndSuspensao_HProcSusp As String, DataDecisao_HProcSusp As DateTime, IndDeposito_HProcSusp As Boolean, DataAlt_HProcSusp As DateTime, UsrAlt_HProcSusp As String, Anexos_HProcSusp As Byte, DataInicio_HProcSusp As DateTime, DataTermino_HProcSusp As DateTime, CodEvento_HProcSusp As Long)

        Me.NumProce_HProcSusp = NumProce_HProcSusp
        Me.NumSusp_HProcSusp = NumSusp_HProcSusp
        Me.IndSuspensao_HProcSusp = IndSuspensao_HProcSusp
        Me.DataDecisao_HProcSusp = DataDecisao_HProcSusp
        Me.IndDeposito_HProcSusp = IndDeposito_HProcSusp
        Me.DataAlt_HProcSusp = DataAlt_HProcSusp
        Me.UsrAlt_HProcSusp = UsrAlt_HProcSusp
        Me.Anexos_HProcSusp = Anexos_HProcSusp
        Me.DataInicio_HProcSusp = DataInicio_HProcSusp
        Me.DataTermino_HProcSusp = DataTermino_HProcSusp
        Me.CodEvento_HProcSusp = CodEvento_HProcSusp

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property NumProce_HProcSusp() As Integer

        Get
            Return _NumProce_HProcSusp
        End Get
        Set(value As Integer)
            _NumProce_HProcSusp = value
        End Set
    End Property

    Public Overridable Property NumSusp_HProcSusp() As Integer

        Get
            Return _NumSusp_HProcSusp
        End Get
        Set(value As Integer)
            _NumSusp_HProcSusp = value
        End Set
    End Property

    Public Overridable Property IndSuspensao_HProcSusp() As String

        Get
            Return _IndSuspensao_HProcSusp
        End Get
        Set(value As String)
            _IndSuspensao_HProcSusp = value
        End Set
    End Property

    Public Overridable Property DataDecisao_HProcSusp() As DateTime
        Get
            ' Unwraps with Value: on an instance from the empty constructor, reading this before
            ' setting it throws InvalidOperationException.
            Return _DataDecisao_HProcSusp.value
        End Get
        Set(value As DateTime)
            _DataDecisao_HProcSusp = value
        End Set
    End Property

    Public Overridable Property IndDeposito_HProcSusp() As Boolean
        Get
            ' Unwraps the same way as the date above, so an unset field throws instead of
            ' returning False.
            Return _IndDeposito_HProcSusp.value
        End Get
        Set(value As Boolean)
            _IndDeposito_HProcSusp = value
        End Set
    End Property

    Public Overridable Property DataAlt_HProcSusp() As DateTime

        Get
            Return _DataAlt_HProcSusp
        End Get
        Set(value As DateTime)
            _DataAlt_HProcSusp = value
        End Set
    End Property

    Public Overridable Property UsrAlt_HProcSusp() As String

        Get
            Return _UsrAlt_HProcSusp
        End Get
        Set(value As String)
            _UsrAlt_HProcSusp = value
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed and Nullable: a value outside 0 to 255 fails in the conversion to Byte, and an
    ''' unset field throws on read.
    ''' </summary>
    Public Overridable Property Anexos_HProcSusp() As Byte
        Get
            Return _Anexos_HProcSusp.value
        End Get
        Set(value As Byte)
            _Anexos_HProcSusp = value
        End Set
    End Property

    Public Overridable Property DataInicio_HProcSusp() As DateTime

        Get
            Return _DataInicio_HProcSusp
        End Get
        Set(value As DateTime)
            _DataInicio_HProcSusp = value
        End Set
    End Property

    Public Overridable Property DataTermino_HProcSusp() As DateTime
        Get
            Return _DataTermino_HProcSusp.value
        End Get
        Set(value As DateTime)
            _DataTermino_HProcSusp = value
        End Set
    End Property

    Public Overridable Property CodEvento_HProcSusp() As Long
        Get
            Return _CodEvento_HProcSusp.value
        End Get
        Set(value As Long)
            _CodEvento_HProcSusp = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Returns the same column-names object on every call after the first, creating it in _names
    ''' only while that field is still Nothing.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoProcSuspensao.HistoricoProcSuspensaoColumnNames

#End Region

End Class
