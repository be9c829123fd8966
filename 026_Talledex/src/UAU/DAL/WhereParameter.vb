Imports System.Runtime.InteropServices

Namespace UAU.DAL
    <ClassInterface(ClassInterfaceType.None)>
    Public Class WhereParameter
        Implements IWhereParameter

        Public Enum Dir
            ASC = 1
            DESC = 2
        End Enum

        Public Enum Operand
            Equal = 1
            Igual = 1
            NotEqual = 2
            GreaterThan = 3
            GreaterThanOrEqual = 4
            LessThan = 5
            LessThanOrEqual = 6
            Like_ = 7
            NotLike = 8
            IsNull = 9
            IsNotNull = 10
            Between = 11
            In_ = 12
            NotIn = 13
        End Enum

        Public Enum Conj
            AND_ = 1
            OR_ = 2
            UseDefault = 3
        End Enum

        '' A tabela/alias que foi atrelada ao parêmtro que está sendo setado...
        Private _TableAlias As String

        Private _operator As Operand
        Private _conjuction As Conj = Conj.UseDefault
        Private _value As Object = Nothing
        Private _column As String
        Private _param As UAUADODB.Parameter

        Private _isDirty As Boolean = False
        Private _UseParameter As Boolean = True
        Private _betweenBegin As Object
        Private _betweenEnd As Object

        Public Sub New(ByVal column As String, ByVal param As UAUADODB.Parameter, Optional ByVal [operator] As Operand = WhereParameter.Operand.Equal)
            MyBase.New()

            _column = column
            _param = param
            _operator = [operator]
        End Sub

        Public ReadOnly Property IsDirty() As Boolean Implements IWhereParameter.IsDirty
            Get
                Return _isDirty
            End Get
        End Property

        Public ReadOnly Property Column() As String Implements IWhereParameter.Column
            Get
                Return _column
            End Get
        End Property

        Public ReadOnly Property Param() As UAUADODB.Parameter Implements IWhereParameter.Param
            Get
                Return _param
            End Get
        End Property

        Public Sub SetValue(ByVal Valor As Object) Implements IWhereParameter.SetValue
            Me.Value = Valor
        End Sub

        Public Property Value() As Object Implements IWhereParameter.Value
            Get
                Return Me._value
            End Get
            Set(ByVal Value As Object)
                Me._value = Value
                _isDirty = True
            End Set
        End Property

        Public Property [Operator]() As Operand Implements IWhereParameter.Operator
            Get
                Return _operator
            End Get
            Set(ByVal value As Operand)
                _operator = value
                _isDirty = True
            End Set
        End Property

        Public Property Conjuction() As Conj Implements IWhereParameter.Conjuction
            Get
                Return Me._conjuction
            End Get
            Set(ByVal Value As Conj)
                _conjuction = Value
                _isDirty = True
            End Set
        End Property

        Public Sub SetBetweenBeginValue(ByVal Valor As Object) Implements IWhereParameter.SetBetweenBeginValue
            Me.BetweenBeginValue = Valor
        End Sub

        Public Property BetweenBeginValue() As Object Implements IWhereParameter.BetweenBeginValue
            Get
                Return Me._betweenBegin
            End Get
            Set(ByVal Value As Object)
                Me._betweenBegin = Value
                _isDirty = True
            End Set
        End Property


        Public Sub SetBetweenEndValue(ByVal Valor As Object) Implements IWhereParameter.SetBetweenEndValue
            Me.BetweenEndValue = Valor
        End Sub

        Public Property BetweenEndValue() As Object Implements IWhereParameter.BetweenEndValue
            Get
                Return Me._betweenEnd
            End Get
            Set(ByVal Value As Object)
                Me._betweenEnd = Value
                _isDirty = True
            End Set
        End Property

        Friend Property TableAlias() As String
            Get
                Return Me._TableAlias
            End Get
            Set(ByVal value As String)
                Me._TableAlias = value
            End Set
        End Property

        Public Property UseParameter() As Boolean Implements IWhereParameter.UseParameter
            Get
                Return _UseParameter
            End Get
            Set(ByVal value As Boolean)
                _UseParameter = value
            End Set
        End Property
    End Class
End Namespace
