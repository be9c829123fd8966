' Holds one record's values as a plain data object. Each column has a protected field and an
' overridable property that only reads or writes it, with no checks. It is filled by property sets
' after the empty constructor, or by the full constructor, which routes every argument through
' those properties. Tipo_opps and Latencia_opps are nullable underneath, so reading them before
' they are set throws.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

''' <summary>
''' AutoDual exposes a dual COM class interface generated from the public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PredPlanServOrcaGeInfo
Inherits Info

#Region " Atributos da Tabela "
''' <summary>
''' The fields are Protected, so a derived class can use them directly. The class shares its column
''' names with PredPlanServOrcaInfo but does not inherit from it.
''' </summary>
Protected _Num_opps        As System.Int32 
Protected _NumPla_opps        As System.Int32 
Protected _NumPlaPred_opps        As System.Int32 
''' <summary>
''' _Tipo_opps and _Latencia_opps stay without a value until their properties are assigned.
''' </summary>
Protected _Tipo_opps        As System.Byte? 
Protected _Latencia_opps        As System.Int16? 
Protected _NumGe_opps        As System.Int32 
#End Region

    ''' <summary>
    ''' Leaves the Int32 fields at 0 and the two nullable fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The non-nullable Tipo_opps and Latencia_opps arguments mean an object built here has a value
    ''' in both fields.
    ''' </summary>
    Public Sub New (ByVal Num_opps As System.Int32, _
ByVal NumPla_opps As System.Int32, _
ByVal NumPlaPred_opps As System.Int32, _
ByVal Tipo_opps As System.Byte, _
ByVal Latencia_opps As System.Int16, _
ByVal NumGe_opps As System.Int32 )
        ' Assignments go through the Overridable properties, so subclass setter overrides run
        ' during construction.
        Me.Num_opps = Num_opps
        Me.NumPla_opps = NumPla_opps
        Me.NumPlaPred_opps = NumPlaPred_opps
        Me.Tipo_opps = Tipo_opps
        Me.Latencia_opps = Latencia_opps
        Me.NumGe_opps = NumGe_opps
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property Num_opps() As System.Int32
     Get
            Return _Num_opps
     End Get
     Set(ByVal value As System.Int32)
            _Num_opps = value
     End Set
    End Property


    Public Overridable Property NumPla_opps() As System.Int32
     Get
            Return _NumPla_opps
     End Get
     Set(ByVal value As System.Int32)
            _NumPla_opps = value
     End Set
    End Property


    Public Overridable Property NumPlaPred_opps() As System.Int32
     Get
            Return _NumPlaPred_opps
     End Get
     Set(ByVal value As System.Int32)
            _NumPlaPred_opps = value
     End Set
    End Property


    ''' <summary>
    ''' .Value throws InvalidOperationException if Tipo_opps was never set.
    ''' </summary>
    Public Overridable Property Tipo_opps() As System.Byte
     Get
            Return _Tipo_opps.Value
     End Get
     Set(ByVal value As System.Byte)
            _Tipo_opps = value
     End Set
    End Property


    ''' <summary>
    ''' .Value throws InvalidOperationException if Latencia_opps was never set.
    ''' </summary>
    Public Overridable Property Latencia_opps() As System.Int16
     Get
            Return _Latencia_opps.Value
     End Get
     Set(ByVal value As System.Int16)
            _Latencia_opps = value
     End Set
    End Property


    Public Overridable Property NumGe_opps() As System.Int32
     Get
            Return _NumGe_opps
     End Get
     Set(ByVal value As System.Int32)
            _NumGe_opps = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    Private _ColumnNames As _PredPlanServOrcaGe.PredPlanServOrcaGeColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the same instance afterwards.
    ''' The check is not locked.
    ''' </summary>
    Public Function ColumnNames() As _PredPlanServOrcaGe.PredPlanServOrcaGeColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _PredPlanServOrcaGe.PredPlanServOrcaGeColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
