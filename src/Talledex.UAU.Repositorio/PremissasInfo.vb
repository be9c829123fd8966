' Holds one record's values as a plain data object with private fields behind overridable
' properties, with no validation. It is filled by property sets after the empty constructor, or by
' the full constructor through the same properties. No field is nullable, so every getter returns
' a value, and an unset column reads as its type default. ColumnNames returns a column-name object
' that each instance creates once and reuses.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

''' <summary>
''' AutoDual exposes a dual COM class interface generated from the public members, so changing them
''' changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PremissasInfo
Inherits Info

#Region " Atributos da Tabela "
    ''' <summary>
    ''' The fields are Private, so subclasses reach them only through the overridable properties.
    ''' </summary>
    Private _NumSet_Prem As System.Int16
    Private _NumContEmpree_Prem As System.String
    Private _CodEmpree_Prem As System.String
    Private _Emp_Prem As System.Int16
    Private _Tipo_Prem As System.Byte
    Private _Campo_Prem As System.String
    ''' <summary>
    ''' Valor_Prem is a Double, so binary rounding applies. For example, 0.1 + 0.2 stored here reads
    ''' back as 0.30000000000000004.
    ''' </summary>
    Private _Valor_Prem As System.Double
#End Region

    ''' <summary>
    ''' Leaves the numeric fields at 0 and the strings as Nothing. Because nothing is nullable, a
    ''' caller cannot tell an unset column from one set to 0.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Each argument is assigned through its Overridable property, so an overriding setter in a
    ''' subclass runs during construction.
    ''' </summary>
    Public Sub New (ByVal NumSet_Prem As System.Int16, _
ByVal NumContEmpree_Prem As System.String, _
ByVal CodEmpree_Prem As System.String, _
ByVal Emp_Prem As System.Int16, _
ByVal Tipo_Prem As System.Byte, _
ByVal Campo_Prem As System.String, _
ByVal Valor_Prem As System.Double )
        Me.NumSet_Prem = NumSet_Prem
        Me.NumContEmpree_Prem = NumContEmpree_Prem
        Me.CodEmpree_Prem = CodEmpree_Prem
        Me.Emp_Prem = Emp_Prem
        Me.Tipo_Prem = Tipo_Prem
        Me.Campo_Prem = Campo_Prem
        Me.Valor_Prem = Valor_Prem
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property NumSet_Prem() As System.Int16
     Get
        Return _NumSet_Prem
     End Get
     Set(ByVal value As System.Int16)
        _NumSet_Prem = value
     End Set
    End Property


    Public Overridable Property NumContEmpree_Prem() As System.String
     Get
        Return _NumContEmpree_Prem
     End Get
     Set(ByVal value As System.String)
        _NumContEmpree_Prem = value
     End Set
    End Property


    Public Overridable Property CodEmpree_Prem() As System.String
     Get
        Return _CodEmpree_Prem
     End Get
     Set(ByVal value As System.String)
        _CodEmpree_Prem = value
     End Set
    End Property


    Public Overridable Property Emp_Prem() As System.Int16
     Get
        Return _Emp_Prem
     End Get
     Set(ByVal value As System.Int16)
        _Emp_Prem = value
     End Set
    End Property


    Public Overridable Property Tipo_Prem() As System.Byte
     Get
        Return _Tipo_Prem
     End Get
     Set(ByVal value As System.Byte)
        _Tipo_Prem = value
     End Set
    End Property


    Public Overridable Property Campo_Prem() As System.String
     Get
        Return _Campo_Prem
     End Get
     Set(ByVal value As System.String)
        _Campo_Prem = value
     End Set
    End Property


    Public Overridable Property Valor_Prem() As System.Double
     Get
        Return _Valor_Prem
     End Get
     Set(ByVal value As System.Double)
        _Valor_Prem = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    Private _ColumnNames As _Premissas.PremissasColumnNames

    ''' <summary>
    ''' The first call creates the column-name object, and later calls on the same instance return
    ''' it. The check is not locked.
    ''' </summary>
    Public Function ColumnNames() As _Premissas.PremissasColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _Premissas.PremissasColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
