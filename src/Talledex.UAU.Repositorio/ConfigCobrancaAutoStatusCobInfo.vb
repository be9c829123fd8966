' Holds one pairing of an automatic billing configuration number with an Int32 CodigoStc code,
' plus the user and time of registration. These are kept as private fields behind Overridable
' pass-through properties. NumCca_ccasc has the same Int32 type as ConfigCobrancaAutoInfo.Num_cca,
' but no check ties the two together or rejects duplicate pairings.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Columns
Imports System.Runtime.InteropServices
Imports System.collections.generic
Imports System.reflection
Imports System.collections.objectmodel
Imports Talledex.UAU.Exceptions

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigCobrancaAutoStatusCobInfo
    Inherits Info

    Private _NumCca_ccasc As Int32
    Private _CodigoStc_ccasc As Int32
    Private _UsrCad_ccasc As String
    Private _DataCad_ccasc As DateTime

    ''' <summary>
    ''' Leaves both codes at 0, UsrCad_ccasc at Nothing and DataCad_ccasc at DateTime.MinValue until
    ''' they are set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Arguments go through the properties in declaration order, and the two Int32 codes are
    ''' adjacent, so swapping them still compiles.
    ''' </summary>
    Public Sub New(NumCca_ccasc As Int32, CodigoStc_ccasc As Int32, UsrCad_ccasc As String, DataCad_ccasc As DateTime)
        Me.NumCca_ccasc = NumCca_ccasc
        Me.CodigoStc_ccasc = CodigoStc_ccasc
        Me.UsrCad_ccasc = UsrCad_ccasc
        Me.DataCad_ccasc = DataCad_ccasc
    End Sub

    Public Overridable Property NumCca_ccasc As Int32
        Get
            Return Me._NumCca_ccasc
        End Get
        Set(value As Int32)
            Me._NumCca_ccasc = value
        End Set
    End Property

    Public Overridable Property CodigoStc_ccasc As Int32
        Get
            Return Me._CodigoStc_ccasc
        End Get
        Set(value As Int32)
            Me._CodigoStc_ccasc = value
        End Set
    End Property

    Public Overridable Property UsrCad_ccasc As String
        Get
            Return Me._UsrCad_ccasc
        End Get
        Set(value As String)
            Me._UsrCad_ccasc = value
        End Set
    End Property

    Public Overridable Property DataCad_ccasc As DateTime
        Get
            Return Me._DataCad_ccasc
        End Get
        Set(value As DateTime)
            Me._DataCad_ccasc = value
        End Set
    End Property

    Private c_c_a_stC_columnNamesField As _ConfigCobrancaAutoStatusCob.ConfigCobrancaAutoStatusCobColumnNames

    ''' <summary>
    ''' Lazily creates and caches the column-name object, returning the same instance on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNames() As _ConfigCobrancaAutoStatusCob.ConfigCobrancaAutoStatusCobColumnNames
        If (Me.c_c_a_stC_columnNamesField Is Nothing) Then
            Me.c_c_a_stC_columnNamesField = New _ConfigCobrancaAutoStatusCob.ConfigCobrancaAutoStatusCobColumnNames
        End If
        Return Me.c_c_a_stC_columnNamesField
    End Function

End Class
