' Holds one record's values as a plain data object with private fields behind overridable
' properties, with no checks. It is filled through the empty constructor plus property sets, or
' through the full constructor. Two columns are nullable fields behind non-nullable properties, so
' reading them before they are set throws.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PredPlanServInfo
Inherits Info

#Region " Atributos da Tabela "
    Private _Empresa_pps As System.Int16
    Private _Obra_pps As System.String
    Private _Id_pps As System.Int32
    Private _IdPred_pps As System.Int32
    ''' <summary>
    ''' _Tipo_pps and _Latencia_pps are nullable and stay without a value after the empty
    ''' constructor until their properties are assigned.
    ''' </summary>
    Private _Tipo_pps As System.Byte?
    Private _Latencia_pps As System.Int16?
#End Region

    ''' <summary>
    ''' Leaves numbers at 0, Obra_pps Nothing, and the two nullable fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Tipo_pps and Latencia_pps arrive as non-nullable values, so this path stores a value in
    ''' both, and 0 cannot be told apart from none.
    ''' </summary>
    Public Sub New (ByVal Empresa_pps As System.Int16, _
ByVal Obra_pps As System.String, _
ByVal Id_pps As System.Int32, _
ByVal IdPred_pps As System.Int32, _
ByVal Tipo_pps As System.Byte, _
ByVal Latencia_pps As System.Int16 )
        Me.Empresa_pps = Empresa_pps
        Me.Obra_pps = Obra_pps
        Me.Id_pps = Id_pps
        Me.IdPred_pps = IdPred_pps
        Me.Tipo_pps = Tipo_pps
        Me.Latencia_pps = Latencia_pps
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property Empresa_pps() As System.Int16
     Get
        Return _Empresa_pps
     End Get
     Set(ByVal value As System.Int16)
        _Empresa_pps = value
     End Set
    End Property


    Public Overridable Property Obra_pps() As System.String
     Get
        Return _Obra_pps
     End Get
     Set(ByVal value As System.String)
        _Obra_pps = value
     End Set
    End Property


    Public Overridable Property Id_pps() As System.Int32
     Get
        Return _Id_pps
     End Get
     Set(ByVal value As System.Int32)
        _Id_pps = value
     End Set
    End Property


    Public Overridable Property IdPred_pps() As System.Int32
     Get
        Return _IdPred_pps
     End Get
     Set(ByVal value As System.Int32)
        _IdPred_pps = value
     End Set
    End Property


    ''' <summary>
    ''' .Value throws InvalidOperationException when no value has been set.
    ''' </summary>
    Public Overridable Property Tipo_pps() As System.Byte
     Get
        Return _Tipo_pps.Value
     End Get
     Set(ByVal value As System.Byte)
        _Tipo_pps = value
     End Set
    End Property


    ''' <summary>
    ''' Latencia_pps is an Int16, so it holds -32768 to 32767. Its getter throws until the value has
    ''' been set.
    ''' </summary>
    Public Overridable Property Latencia_pps() As System.Int16
     Get
        Return _Latencia_pps.Value
     End Get
     Set(ByVal value As System.Int16)
        _Latencia_pps = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    Private _ColumnNames As _PredPlanServ.PredPlanServColumnNames

    ''' <summary>
    ''' The first call creates the column-name object, and later calls on the same instance reuse
    ''' it. The check is not synchronised.
    ''' </summary>
    Public Function ColumnNames() As _PredPlanServ.PredPlanServColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _PredPlanServ.PredPlanServColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
