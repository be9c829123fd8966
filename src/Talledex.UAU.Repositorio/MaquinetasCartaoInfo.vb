' Represents one record as seven private fields behind Overridable pass-through properties. An
' instance is either built empty or filled by a seven-argument constructor that routes each value
' through the setters. Valor_mac is stored as Nullable(Of Double) but exposed as Double, so the
' field can be empty only until its first assignment. ColumnNames returns a per-instance
' column-name object created on first use.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MaquinetasCartaoInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' Short, so -32768 through 32767. No check is made for zero or negative numbers.
    ''' </summary>
    Private _Num_mac As Short
    ''' <summary>
    ''' Byte, 0 through 255. Callers converting a larger Integer implicitly get an
    ''' OverflowException.
    ''' </summary>
    Private _NumAdq_mac As Byte
    Private _CodMaqAdq_mac As String
    ''' <summary>
    ''' Empty after the parameterless constructor. The Double getter throws
    ''' InvalidOperationException until a value has been set.
    ''' </summary>
    Private _Valor_mac As Nullable(Of Double)
    Private _Alugada_mac As Boolean
    Private _UsrCad_mac As String
    Private _DataCad_mac As Date

    Public Sub New()
        ' Leaves the numbers at 0, the flag at False, the strings at Nothing, the date at
        ' Date.MinValue and Valor_mac empty.
        MyBase.New()
    End Sub

    Public Sub New(ByVal Num_mac As Short, _
              ByVal NumAdq_mac As Byte, _
              ByVal CodMaqAdq_mac As String, _
              ByVal Valor_mac As Double, _
              ByVal Alugada_mac As Boolean, _
              ByVal UsrCad_mac As String, _
              ByVal DataCad_mac As Date)
        MyBase.New()
        ' Assigns through the Overridable properties, so a derived setter override already runs
        ' during construction.
        Me.Num_mac = Num_mac
        Me.NumAdq_mac = NumAdq_mac
        Me.CodMaqAdq_mac = CodMaqAdq_mac
        ' Wrapped into the Nullable field with a value, so Valor_mac always reads back after this
        ' constructor. A value of 0.0 is stored as a real 0, not as empty.
        Me.Valor_mac = Valor_mac
        Me.Alugada_mac = Alugada_mac
        Me.UsrCad_mac = UsrCad_mac
        Me.DataCad_mac = DataCad_mac
    End Sub

    Public Overridable Property Num_mac() As Short
        Get
            Return Me._Num_mac
        End Get
        Set(ByVal value As Short)
            Me._Num_mac = value
        End Set
    End Property

    Public Overridable Property NumAdq_mac() As Byte
        Get
            Return Me._NumAdq_mac
        End Get
        Set(ByVal value As Byte)
            Me._NumAdq_mac = value
        End Set
    End Property

    Public Overridable Property CodMaqAdq_mac() As String
        Get
            Return Me._CodMaqAdq_mac
        End Get
        Set(ByVal value As String)
            Me._CodMaqAdq_mac = value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the Nullable field to Double implicitly and fails while it is empty.
    ''' Assigning Nothing stores 0.0 with a value.
    ''' </summary>
    Public Overridable Property Valor_mac() As Double
        Get
            Return Me._Valor_mac
        End Get
        Set(ByVal value As Double)
            Me._Valor_mac = value
        End Set
    End Property

    Public Overridable Property Alugada_mac() As Boolean
        Get
            Return Me._Alugada_mac
        End Get
        Set(ByVal value As Boolean)
            Me._Alugada_mac = value
        End Set
    End Property

    Public Overridable Property UsrCad_mac() As String
        Get
            Return Me._UsrCad_mac
        End Get
        Set(ByVal value As String)
            Me._UsrCad_mac = value
        End Set
    End Property

    Public Overridable Property DataCad_mac() As Date
        Get
            Return Me._DataCad_mac
        End Get
        Set(ByVal value As Date)
            Me._DataCad_mac = value
        End Set
    End Property

    Private mColumnNames As _MaquinetasCartao.MaquinetasCartaoColumnNames
    Public Function ColumnNames() As _MaquinetasCartao.MaquinetasCartaoColumnNames
        ' Created lazily on the first call and then reused, so repeated calls on one instance
        ' return the same object.
        If mColumnNames Is Nothing Then
            mColumnNames = New _MaquinetasCartao.MaquinetasCartaoColumnNames
        End If
        Return mColumnNames
    End Function

End Class
