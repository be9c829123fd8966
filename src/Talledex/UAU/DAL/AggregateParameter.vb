' Holds one aggregate request over a column, together with the ADODB parameter it was built with.
' The column and the parameter are fixed when the object is created. The function, alias and
' distinct flag are set later. Each of those three setters raises IsDirty, and nothing in the
' class lowers it again, so IsDirty tells whether any of them was ever assigned.
Imports System.Runtime.InteropServices

Namespace UAU.DAL
    ''' <summary>
    ''' An aggregate over one column. It goes into the SELECT only once Function is set (IsDirty),
    ''' as FUNCTION([column]) AS [Alias]; without an alias the column name is used.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class AggregateParameter

        ''' <summary>
        ''' Values start at 1, so a Func variable left at its default of 0 matches no member.
        ''' </summary>
        Public Enum Func
            Avg = 1
            Count = 2
            Max = 3
            Min = 4
            Sum = 5
            StdDev = 6
            Var = 7
            ' Other names callers give: the highest value is the last one.
            Maximum = 3
            Último = 3
            MINIMO = 4
        End Enum

        Private _column As String
        Private _param As UAUADODB.Parameter
        ''' <summary>
        ''' Defaults to Sum, so Function reads as Sum even while IsDirty is still False.
        ''' </summary>
        Private _function As Func = Func.Sum
        Private _alias As String = String.Empty
        Private _distinct As Boolean = False
        Private _isDirty As Boolean = False

        Public Sub New(ByVal column As String, ByVal param As UAUADODB.Parameter)
            _column = column
            _param = param
        End Sub

        Public ReadOnly Property Column() As String
            Get
                Return _column
            End Get
        End Property

        Public ReadOnly Property Param() As UAUADODB.Parameter
            Get
                Return _param
            End Get
        End Property

        Public ReadOnly Property IsDirty() As Boolean
            Get
                Return _isDirty
            End Get
        End Property

        Public Property [Function]() As Func
            Get
                Return _function
            End Get
            Set(ByVal value As Func)
                _function = value
                ' The dirty mark is set on every assignment, even one that stores the value
                ' already held; setting Alias or Distinct alone marks it the same way.
                _isDirty = True
            End Set
        End Property

        Public Property [Alias]() As String
            Get
                Return _alias
            End Get
            Set(ByVal value As String)
                _alias = value
                _isDirty = True
            End Set
        End Property

        Public Property Distinct() As Boolean
            Get
                Return _distinct
            End Get
            Set(ByVal value As Boolean)
                _distinct = value
                _isDirty = True
            End Set
        End Property
    End Class
End Namespace
