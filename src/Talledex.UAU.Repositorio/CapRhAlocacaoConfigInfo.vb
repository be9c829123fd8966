' Carries one record of eight values as a COM-visible object whose properties read and write
' private fields. Values arrive either through the full constructor, which goes through the
' Overridable setters, or one by one after the empty constructor. Two values, Anexo and
' DataTermino, are nullable internally but exposed as plain types, so their getters need a prior
' assignment. ColumnNames lazily supplies a per-instance column-names object.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual generates a dual COM class interface so COM clients can use these properties.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CapRhAlocacaoConfigInfo
    Inherits Info


    ''' <summary>
    ''' Anexo and DataTermino are the two nullable fields; both are empty after New() and filled by
    ''' any assignment.
    ''' </summary>
    Private _Anexo_CapRhAlocC As Byte?
    Private _Num_CapRhAlocC As Int32
    Private _Empresa_CapRhAlocC As Int16
    Private _AlocacaoDiasTrabDesc_CapRhAlocC As Byte
    Private _DataInicio_CapRhAlocC As DateTime
    Private _DataTermino_CapRhAlocC As DateTime?
    Private _DataCad_CapRhAlocC As DateTime
    Private _UsrCad_CapRhAlocC As String

    ''' <summary>
    ''' Both nullable fields receive values here because the parameters are non-nullable. Passing
    ''' Nothing for the end date stores DateTime.MinValue rather than leaving the field empty.
    ''' </summary>
    Public Sub New(Anexo_CapRhAlocC As Byte, Num_CapRhAlocC As Int32, Empresa_CapRhAlocC As Int16, AlocacaoDiasTrabDesc_CapRhAlocC As Byte, DataInicio_CapRhAlocC As DateTime, DataTermino_CapRhAlocC As DateTime, DataCad_CapRhAlocC As DateTime, UsrCad_CapRhAlocC As String)
        Me.Anexo_CapRhAlocC = Anexo_CapRhAlocC
        Me.Num_CapRhAlocC = Num_CapRhAlocC
        Me.Empresa_CapRhAlocC = Empresa_CapRhAlocC
        Me.AlocacaoDiasTrabDesc_CapRhAlocC = AlocacaoDiasTrabDesc_CapRhAlocC
        Me.DataInicio_CapRhAlocC = DataInicio_CapRhAlocC
        Me.DataTermino_CapRhAlocC = DataTermino_CapRhAlocC
        Me.DataCad_CapRhAlocC = DataCad_CapRhAlocC
        Me.UsrCad_CapRhAlocC = UsrCad_CapRhAlocC
    End Sub
    Public Sub New()
    End Sub


    Public Overridable Property Anexo_CapRhAlocC() As Byte
        Get
            Return _Anexo_CapRhAlocC.Value
        End Get
        Set(ByVal value As Byte)
            _Anexo_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property Num_CapRhAlocC() As Int32
        Get
            Return _Num_CapRhAlocC
        End Get
        Set(ByVal value As Int32)
            _Num_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property Empresa_CapRhAlocC() As Int16
        Get
            Return _Empresa_CapRhAlocC
        End Get
        Set(ByVal value As Int16)
            _Empresa_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property AlocacaoDiasTrabDesc_CapRhAlocC() As Byte
        Get
            Return _AlocacaoDiasTrabDesc_CapRhAlocC
        End Get
        Set(ByVal value As Byte)
            _AlocacaoDiasTrabDesc_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property DataInicio_CapRhAlocC() As DateTime
        Get
            Return _DataInicio_CapRhAlocC
        End Get
        Set(ByVal value As DateTime)
            _DataInicio_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property DataTermino_CapRhAlocC() As DateTime
        Get
            ' Throws InvalidOperationException when _DataTermino_CapRhAlocC is still Nothing; once
            ' set to a date, it returns that date.
            Return _DataTermino_CapRhAlocC.Value
        End Get
        Set(ByVal value As DateTime)
            _DataTermino_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property DataCad_CapRhAlocC() As DateTime
        Get
            Return _DataCad_CapRhAlocC
        End Get
        Set(ByVal value As DateTime)
            _DataCad_CapRhAlocC = value
        End Set
    End Property
    Public Overridable Property UsrCad_CapRhAlocC() As String
        Get
            Return _UsrCad_CapRhAlocC
        End Get
        Set(ByVal value As String)
            _UsrCad_CapRhAlocC = value
        End Set
    End Property

    ''' <summary>
    ''' A class-level Dim is Private; the field caches the column-names object for this instance.
    ''' </summary>
    Dim _columnNames As _CapRhAlocacaoConfig.CapRhAlocacaoConfigColumnNames
    Public Function ColumnNames() As _CapRhAlocacaoConfig.CapRhAlocacaoConfigColumnNames
        ' The object is created on the first call only; later calls return the same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _CapRhAlocacaoConfig.CapRhAlocacaoConfigColumnNames()
        End If
        Return _columnNames
    End Function

End Class
