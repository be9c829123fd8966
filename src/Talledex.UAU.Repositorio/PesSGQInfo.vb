' Carries one PesSGQ row as a COM-visible data object: a person code, two optional Byte values, a
' Short and three Boolean flags. QualiFor_pes and Audi_pes are stored nullable but exposed as
' Byte, so they must be set before they are read, while the other fields fall back to their type
' defaults. ColumnNames returns a lazily built DAL column-name helper that is cached per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes the public members as a dual COM interface, so changing members changes that
''' interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PesSGQInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Private fields; derived classes go through the Overridable properties.
    ''' </summary>
    Private _CodPessoas_pes As Integer
    ''' <summary>
    ''' Nothing until QualiFor_pes is assigned, and the same holds for Audi_pes below.
    ''' </summary>
    Private _QualiFor_pes As Byte?
    Private _Audi_pes As Byte?
    ''' <summary>
    ''' Short holds -32768 to 32767; a caller assigning a larger Integer gets an overflow at the
    ''' conversion, not here.
    ''' </summary>
    Private _Emp_pes As Short
    ''' <summary>
    ''' The three flags default to False, so an unset flag cannot be told apart from one explicitly
    ''' set to False.
    ''' </summary>
    Private _Funcionario_Pes As Boolean
    Private _Cliente_pes As Boolean
    Private _Fornecedor_pes As Boolean

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves the codes at 0, the flags at False and both nullable Bytes at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Uses the Overridable setters, so derived overrides run during construction; afterwards
    ''' QualiFor_pes and Audi_pes hold values.
    ''' </summary>
    Public Sub New(ByVal CodPessoas_pes As Integer, ByVal QualiFor_pes As Byte, ByVal Audi_pes As Byte, ByVal Emp_pes As Short, ByVal Funcionario_Pes As Boolean, ByVal Cliente_pes As Boolean, ByVal Fornecedor_pes As Boolean)
        Me.CodPessoas_pes = CodPessoas_pes
        Me.QualiFor_pes = QualiFor_pes
        Me.Audi_pes = Audi_pes
        Me.Emp_pes = Emp_pes
        Me.Funcionario_Pes = Funcionario_Pes
        Me.Cliente_pes = Cliente_pes
        Me.Fornecedor_pes = Fornecedor_pes
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property CodPessoas_pes() As Integer
        Get
            Return _CodPessoas_pes
        End Get
        Set(ByVal Value As Integer)
            _CodPessoas_pes = Value
        End Set
    End Property

    Public Overridable Property QualiFor_pes() As Byte
        Get
            ' Reads .Value, so after New PesSGQInfo() this throws InvalidOperationException until
            ' QualiFor_pes = 1 is set, after which it returns 1.
            Return _QualiFor_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _QualiFor_pes = Value
        End Set
    End Property

    Public Overridable Property Audi_pes() As Byte
        Get
            Return _Audi_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _Audi_pes = Value
        End Set
    End Property

    Public Overridable Property Emp_pes() As Short
        Get
            Return _Emp_pes
        End Get
        Set(ByVal Value As Short)
            _Emp_pes = Value
        End Set
    End Property

    Public Overridable Property Funcionario_Pes() As Boolean
        Get
            Return _Funcionario_Pes
        End Get
        Set(ByVal Value As Boolean)
            _Funcionario_Pes = Value
        End Set
    End Property

    Public Overridable Property Cliente_pes() As Boolean
        Get
            Return _Cliente_pes
        End Get
        Set(ByVal Value As Boolean)
            _Cliente_pes = Value
        End Set
    End Property

    Public Overridable Property Fornecedor_pes() As Boolean
        Get
            Return _Fornecedor_pes
        End Get
        Set(ByVal Value As Boolean)
            _Fornecedor_pes = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cached helper; Nothing until ColumnNames runs once.
    ''' </summary>
    Private _columnNames As _PesSGQ.PesSGQColumnNames
    Public Function ColumnNames() As _PesSGQ.PesSGQColumnNames
        ' Construction happens only on the first call; subsequent calls reuse the instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PesSGQ.PesSGQColumnNames()
        End If
        Return _columnNames
    End Function

End Class
