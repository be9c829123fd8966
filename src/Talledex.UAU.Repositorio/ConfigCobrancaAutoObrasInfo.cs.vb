' Holds one row that links an automatic billing configuration, by its Int32 number, to an Empresa
' and Obra pair. The row is kept as five private fields behind Overridable pass-through
' properties, with a lazily cached ColumnNames object. Nothing here checks that the number matches
' an existing ConfigCobrancaAutoInfo.Num_cca or that the pair is unique.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Columns
Imports System.Runtime.InteropServices
Imports System.collections.generic
Imports System.reflection
Imports System.collections.objectmodel
Imports Talledex.UAU.Exceptions

''' <summary>
''' AutoDual exposes this class to COM through a generated dual interface that follows its public
''' member layout.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigCobrancaAutoObrasInfo
    Inherits Info

    Private _NumCca_ccao As Int32
    ''' <summary>
    ''' Empresa_ccao is an Int16, so company codes are limited to -32768 through 32767.
    ''' </summary>
    Private _Empresa_ccao As Int16
    Private _Obra_ccao As String
    Private _UsrCad_ccao As String
    Private _DataCad_ccao As DateTime

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so any overrides run during construction;
    ''' DataCad_ccao is not filled automatically.
    ''' </summary>
    Public Sub New(NumCca_ccao As Int32, Empresa_ccao As Int16, Obra_ccao As String, UsrCad_ccao As String, DataCad_ccao As DateTime)
        Me.NumCca_ccao = NumCca_ccao
        Me.Empresa_ccao = Empresa_ccao
        Me.Obra_ccao = Obra_ccao
        Me.UsrCad_ccao = UsrCad_ccao
        Me.DataCad_ccao = DataCad_ccao
    End Sub

    Public Overridable Property NumCca_ccao As Int32
        Get
            Return Me._NumCca_ccao
        End Get
        Set(value As Int32)
            Me._NumCca_ccao = value
        End Set
    End Property

    Public Overridable Property Empresa_ccao As Int16
        Get
            Return Me._Empresa_ccao
        End Get
        Set(value As Int16)
            Me._Empresa_ccao = value
        End Set
    End Property

    Public Overridable Property Obra_ccao As String
        Get
            Return Me._Obra_ccao
        End Get
        Set(value As String)
            Me._Obra_ccao = value
        End Set
    End Property

    Public Overridable Property UsrCad_ccao As String
        Get
            Return Me._UsrCad_ccao
        End Get
        Set(value As String)
            Me._UsrCad_ccao = value
        End Set
    End Property

    Public Overridable Property DataCad_ccao As DateTime
        Get
            Return Me._DataCad_ccao
        End Get
        Set(value As DateTime)
            Me._DataCad_ccao = value
        End Set
    End Property

    Private c_c_a_obrasColumnNamesField As _ConfigCobrancaAutoObras.ConfigCobrancaAutoObrasColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ConfigCobrancaAutoObras.ConfigCobrancaAutoObrasColumnNames
        If (Me.c_c_a_obrasColumnNamesField Is Nothing) Then
            Me.c_c_a_obrasColumnNamesField = New _ConfigCobrancaAutoObras.ConfigCobrancaAutoObrasColumnNames
        End If
        Return Me.c_c_a_obrasColumnNamesField
    End Function


End Class
