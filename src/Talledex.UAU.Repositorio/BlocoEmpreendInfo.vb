' Carries one record's values as overridable properties on a class derived from UAU.DAL.Info. An
' instance is filled either by the empty constructor followed by setters, or all at once by the
' full constructor. Only Anexos_Bloco is stored in a nullable field, so it is the one property
' that must be assigned before it is read. ColumnNames returns a column-name object that is
' created on first request and kept for the life of the instance.
Option Strict On

Imports Talledex.UAU.DAL
#Region "BlocoEmpreendInfo"
''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so COM clients see these
''' properties and ColumnNames directly.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class BlocoEmpreendInfo
    Inherits UAU.DAL.Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assignment goes through the Overridable property setters, so a subclass override of any of
    ''' them runs during construction.
    ''' </summary>
    Public Sub New(Num_Bloco As Int32, Cod_Bloco As String, Descricao_Bloco As String, Anexos_Bloco As System.Byte _
               , DataInicio_Bloco As DateTime, DataFim_Bloco As DateTime, UsrAlt_Bloco As String, DtAlt_Bloco As DateTime _
               , DataEntrega_Bloco As DateTime, NumSet_Bloco As Int16, NumContEmpree_Bloco As String, CodEmpree_Bloco As String _
               , Emp_Bloco As Int16 _
        )
        Me.Num_Bloco = Num_Bloco
        Me.Cod_Bloco = Cod_Bloco
        Me.Descricao_Bloco = Descricao_Bloco
        Me.Anexos_Bloco = Anexos_Bloco
        Me.DataInicio_Bloco = DataInicio_Bloco
        Me.DataFim_Bloco = DataFim_Bloco
        Me.UsrAlt_Bloco = UsrAlt_Bloco
        Me.DtAlt_Bloco = DtAlt_Bloco
        Me.DataEntrega_Bloco = DataEntrega_Bloco
        Me.NumSet_Bloco = NumSet_Bloco
        Me.NumContEmpree_Bloco = NumContEmpree_Bloco
        Me.CodEmpree_Bloco = CodEmpree_Bloco
        Me.Emp_Bloco = Emp_Bloco

    End Sub

    Public Overridable Property Num_Bloco As Int32

    Public Overridable Property Cod_Bloco As String

    Public Overridable Property Descricao_Bloco As String

    ''' <summary>
    ''' Stays Nothing until the setter runs, so the empty constructor leaves it unset.
    ''' </summary>
    Private _Anexos_Bloco As System.Byte?

    Public Overridable Property Anexos_Bloco As System.Byte
        Get
            ' Reading .Value on an unset Nullable throws InvalidOperationException: New
            ' BlocoEmpreendInfo().Anexos_Bloco fails, while an instance from the full constructor
            ' returns the byte that was passed.
            Return _Anexos_Bloco.Value
        End Get
        Set(value As System.Byte)
            _Anexos_Bloco = value
        End Set
    End Property

    Public Overridable Property DataInicio_Bloco As DateTime

    Public Overridable Property DataFim_Bloco As DateTime

    Public Overridable Property UsrAlt_Bloco As String

    Public Overridable Property DtAlt_Bloco As DateTime

    Public Overridable Property DataEntrega_Bloco As DateTime

    Public Overridable Property NumSet_Bloco As Int16

    Public Overridable Property NumContEmpree_Bloco As String

    Public Overridable Property CodEmpree_Bloco As String

    Public Overridable Property Emp_Bloco As Int16


    Private _columnNames As Talledex.UAU.Repositorio._BlocoEmpreend.BlocoEmpreendColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._BlocoEmpreend.BlocoEmpreendColumnNames

        ' The first call builds the object, and later calls on the same instance return that
        ' cached reference.
        If _columnNames Is Nothing Then
            _columnNames = New Talledex.UAU.Repositorio._BlocoEmpreend.BlocoEmpreendColumnNames()
        End If

        Return _columnNames

    End Function

End Class
#End Region
