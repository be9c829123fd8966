' Holds one record's values as a plain data object. Each column has a protected field and an
' overridable property that reads or writes it as is. It is filled by property sets after the
' empty constructor, or by the full constructor through the same properties. Tipo_opps and
' Latencia_opps are nullable underneath and throw on read until they are set.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PredPlanServOrcaInfo
Inherits Info

#Region " Atributos da Tabela "
''' <summary>
''' The fields are Protected, so derived classes can bypass the properties.
''' </summary>
Protected _Num_opps        As System.Int32 
Protected _NumPla_opps        As System.Int32 
Protected _NumPlaPred_opps        As System.Int32 
''' <summary>
''' These two nullable fields stay without a value after the empty constructor until assigned.
''' </summary>
Protected _Tipo_opps        As System.Byte? 
Protected _Latencia_opps        As System.Int16? 
#End Region

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Both nullable columns are passed as non-nullable values, so after this constructor both
    ''' fields hold a value.
    ''' </summary>
    Public Sub New (ByVal Num_opps As System.Int32, _
ByVal NumPla_opps As System.Int32, _
ByVal NumPlaPred_opps As System.Int32, _
ByVal Tipo_opps As System.Byte, _
ByVal Latencia_opps As System.Int16 )
        ' Assignments route through the Overridable properties, so subclass overrides run during
        ' construction.
        Me.Num_opps = Num_opps
        Me.NumPla_opps = NumPla_opps
        Me.NumPlaPred_opps = NumPlaPred_opps
        Me.Tipo_opps = Tipo_opps
        Me.Latencia_opps = Latencia_opps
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
    ''' .Value throws InvalidOperationException if no value has been set.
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
    ''' Holds an Int16, so -32768 to 32767. Reading it throws until it has been set.
    ''' </summary>
    Public Overridable Property Latencia_opps() As System.Int16
     Get
            Return _Latencia_opps.Value
     End Get
     Set(ByVal value As System.Int16)
            _Latencia_opps = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    Private _ColumnNames As _PredPlanServOrca.PredPlanServOrcaColumnNames

    ''' <summary>
    ''' The first call creates the column-name object, and later calls reuse it. The check is not
    ''' synchronised.
    ''' </summary>
    Public Function ColumnNames() As _PredPlanServOrca.PredPlanServOrcaColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _PredPlanServOrca.PredPlanServOrcaColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
