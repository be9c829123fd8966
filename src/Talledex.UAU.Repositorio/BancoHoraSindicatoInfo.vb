' Holds one set of _bhs values, filled by assignment after the parameterless constructor or by the
' ten-argument constructor. DataTermino_bhs and DataAlt_bhs keep their values in Nullable fields
' that start empty, so they must be assigned before they are read. The other date properties are
' auto-properties that default to Date.MinValue. ColumnNames creates and caches one
' _BancoHoraSindicato.BancoHoraSindicatoColumnNames object on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoHoraSindicatoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passing the arguments through the properties makes DataTermino_bhs and DataAlt_bhs readable,
    ''' because their Nullable fields receive values here.
    ''' </summary>
    Public Sub New(Num_bhs As Integer, CodBch_bhs As Integer, CodSind_bhs As Integer, CodEmp_bhs As Short, DataInicio_bhs As Date, DataTermino_bhs As Date, UsrCad_bhs As String, DataCad_bhs As Date, UsrAlt_bhs As String, DataAlt_bhs As Date)
        Me.Num_bhs = Num_bhs
        Me.CodBch_bhs = CodBch_bhs
        Me.CodSind_bhs = CodSind_bhs
        Me.CodEmp_bhs = CodEmp_bhs
        Me.DataInicio_bhs = DataInicio_bhs
        Me.DataTermino_bhs = DataTermino_bhs
        Me.UsrCad_bhs = UsrCad_bhs
        Me.DataCad_bhs = DataCad_bhs
        Me.UsrAlt_bhs = UsrAlt_bhs
        Me.DataAlt_bhs = DataAlt_bhs
    End Sub

    Public Overridable Property Num_bhs() As Integer

    Public Overridable Property CodBch_bhs() As Integer

    Public Overridable Property CodSind_bhs() As Integer

    Public Overridable Property CodEmp_bhs() As Short

    Public Overridable Property DataInicio_bhs() As Date

    Private _DataTermino_bhs As Date?
    ''' <summary>
    ''' An unset read throws InvalidOperationException from Nullable.Value. The plain Date setter
    ''' means the field cannot be reset to empty through this property.
    ''' </summary>
    Public Overridable Property DataTermino_bhs() As Date
        Get
            Return _DataTermino_bhs.Value
        End Get
        Set(value As Date)
            _DataTermino_bhs = value
        End Set
    End Property

    Public Overridable Property UsrCad_bhs() As String

    Public Overridable Property DataCad_bhs() As Date

    Public Overridable Property UsrAlt_bhs() As String

    Private _DataAlt_bhs As Date?
    ''' <summary>
    ''' Follows the same Nullable rule as DataTermino_bhs, whether or not UsrAlt_bhs has been set.
    ''' </summary>
    Public Overridable Property DataAlt_bhs() As Date
        Get
            Return _DataAlt_bhs.Value
        End Get
        Set(value As Date)
            _DataAlt_bhs = value
        End Set
    End Property


    Private col As _BancoHoraSindicato.BancoHoraSindicatoColumnNames
    ''' <summary>
    ''' Builds the column-names object on the first call and reuses col after that.
    ''' </summary>
    Public Function ColumnNames() As _BancoHoraSindicato.BancoHoraSindicatoColumnNames
        If col Is Nothing Then
            col = New _BancoHoraSindicato.BancoHoraSindicatoColumnNames
        End If
        Return col
    End Function

End Class
