' Holds one set of _brr values, filled by property assignment after the parameterless constructor
' or by the seven-argument constructor. NumCid_brr, DataCad_brr and CodigoDNE_brr keep their
' values in Nullable fields that stay empty until assigned. ColumnNames builds one
' _Bairro.BairroColumnNames object on first use and caches it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BairroInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' Leaves the three Nullable-backed fields empty, so their getters throw until each one is set.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(Num_brr As Integer, NumCid_brr As Integer, Desc_brr As String, UsrCad_brr As String, DataCad_brr As Date, AtInat_brr As Boolean, CodigoDNE_brr As Integer)
        Me.Num_brr = Num_brr
        Me.NumCid_brr = NumCid_brr
        Me.Desc_brr = Desc_brr
        Me.UsrCad_brr = UsrCad_brr
        Me.DataCad_brr = DataCad_brr
        Me.AtInat_brr = AtInat_brr
        Me.CodigoDNE_brr = CodigoDNE_brr
    End Sub

    Public Overridable Property Num_brr() As Integer

    Private _NumCid_brr As Integer?
    ''' <summary>
    ''' Reads go through Nullable.Value, which throws InvalidOperationException when no value was
    ''' ever assigned; assigning 0 counts as a value.
    ''' </summary>
    Public Overridable Property NumCid_brr() As Integer
        Get
            Return _NumCid_brr.Value
        End Get
        Set(value As Integer)
            _NumCid_brr = value
        End Set
    End Property

    Public Overridable Property Desc_brr() As String

    Public Overridable Property UsrCad_brr() As String

    Private _DataCad_brr As Date?
    Public Overridable Property DataCad_brr() As Date
        Get
            Return _DataCad_brr.Value
        End Get
        Set(value As Date)
            _DataCad_brr = value
        End Set
    End Property

    Public Overridable Property AtInat_brr() As Boolean

    Private _CodigoDNE_brr As Integer?
    Public Overridable Property CodigoDNE_brr() As Integer
        Get
            Return _CodigoDNE_brr.Value
        End Get
        Set(value As Integer)
            _CodigoDNE_brr = value
        End Set
    End Property


    Private col As _Bairro.BairroColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call only and returns the cached instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _Bairro.BairroColumnNames
        If col Is Nothing Then
            col = New _Bairro.BairroColumnNames
        End If
        Return col
    End Function

End Class
