' Holds one row of product category price data, with seven columns exposed as overridable
' properties. No field is nullable, so every getter returns a value even on an object from the
' parameterless constructor. In that state Data_cpp and Quando_cpp read Date.MinValue, Valor_cpp
' reads 0.0, Empresa_cpp and NumProd_cpp read 0, and the strings read Nothing. The seven-argument
' constructor assigns each column through its setter. ColumnNames returns a column-names object
' from the DAL namespace, built once per instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasPrecoProdInfo
    Inherits Info
    Private _NumProd_cpp As Integer
    Private _Codigo_cpp As String
    ''' <summary>
    ''' Plain Date: an unset value is indistinguishable from a stored Date.MinValue.
    ''' </summary>
    Private _Data_cpp As Date
    ''' <summary>
    ''' Double, so it carries binary floating-point values. For example, 0.1 + 0.2 stored here reads
    ''' back as 0.30000000000000004, not exactly 0.3.
    ''' </summary>
    Private _Valor_cpp As Double
    Private _Login_cpp As String
    Private _Quando_cpp As Date
    ''' <summary>
    ''' Short, so it accepts values from -32768 to 32767. Assigning a larger Integer with Option
    ''' Strict off raises OverflowException at the conversion.
    ''' </summary>
    Private _Empresa_cpp As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every value passes through the overridable property setters, so a derived class's overrides
    ''' take part in construction.
    ''' </summary>
    Public Sub New(ByVal NumProd_cpp As Integer, ByVal Codigo_cpp As String, ByVal Data_cpp As Date, ByVal Valor_cpp As Double, ByVal Login_cpp As String, ByVal Quando_cpp As Date, ByVal Empresa_cpp As Short)
        Me.NumProd_cpp = NumProd_cpp
        Me.Codigo_cpp = Codigo_cpp
        Me.Data_cpp = Data_cpp
        Me.Valor_cpp = Valor_cpp
        Me.Login_cpp = Login_cpp
        Me.Quando_cpp = Quando_cpp
        Me.Empresa_cpp = Empresa_cpp
    End Sub

    Public Overridable Property NumProd_cpp() As Integer
        Get
            Return Me._NumProd_cpp
        End Get
        Set
            Me._NumProd_cpp = Value
        End Set
    End Property

    Public Overridable Property Codigo_cpp() As String
        Get
            Return Me._Codigo_cpp
        End Get
        Set
            Me._Codigo_cpp = Value
        End Set
    End Property

    Public Overridable Property Data_cpp() As Date
        Get
            Return Me._Data_cpp
        End Get
        Set
            Me._Data_cpp = Value
        End Set
    End Property

    Public Overridable Property Valor_cpp() As Double
        Get
            Return Me._Valor_cpp
        End Get
        Set
            Me._Valor_cpp = Value
        End Set
    End Property

    Public Overridable Property Login_cpp() As String
        Get
            Return Me._Login_cpp
        End Get
        Set
            Me._Login_cpp = Value
        End Set
    End Property

    Public Overridable Property Quando_cpp() As Date
        Get
            Return Me._Quando_cpp
        End Get
        Set
            Me._Quando_cpp = Value
        End Set
    End Property

    Public Overridable Property Empresa_cpp() As Short
        Get
            Return Me._Empresa_cpp
        End Get
        Set
            Me._Empresa_cpp = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasPrecoProd.CategoriasPrecoProdColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns that cached instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasPrecoProd.CategoriasPrecoProdColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasPrecoProd.CategoriasPrecoProdColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
