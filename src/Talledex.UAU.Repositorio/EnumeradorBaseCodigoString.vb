' Holds a fixed code and description pair, both set once by the constructor and then read-only.
' Because the only constructor takes arguments, COM clients can use instances they are given but
' cannot create new ones.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EnumeradorBaseCodigoString
    Private _codigo As String
    Private _descricao As String
    ''' <summary>
    ''' Stores both values as given: neither is checked, so Nothing or empty strings pass straight
    ''' through to Codigo and Descricao.
    ''' </summary>
    Public Sub New(codigo As String, descricao As String)
        _codigo = codigo
        _descricao = descricao
    End Sub

    Public ReadOnly Property Codigo As String
        Get
            Return _codigo
        End Get
    End Property

    Public ReadOnly Property Descricao As String
        Get
            Return _descricao
        End Get
    End Property

End Class
