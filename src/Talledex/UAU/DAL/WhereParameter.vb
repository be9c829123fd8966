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
            ' Other names of Equal that table classes of other versions give as the default operand.
            EQ = 1
            IgualA = 1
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
            ' No operator given: a join condition compares with "=".
            None = 0
            Pass = 0
            AND_Renamed = 0
            ' Other names of these operators that callers in the table classes and components use.
            Equals = 1
            Equal_ = 1
            Igual_ = 1
            IsEqual = 1
            ExactlyEqual = 1
            Different = 2
            Diferente = 2
            Diferent = 2
            Not_Equal = 2
            NOT_EqualS_TO = 2
            NotEqual_ = 2
            DoesNotEqual = 2
            DifferentThan = 2
            Different_ = 2
            Diferente_ = 2
            Diferent_From = 2
            DifDe = 2
            Not_Eq = 2
            Greater = 3
            Maior = 3
            Opr_Maior = 3
            GreatThan = 3
            Greater_Than = 3
            Major = 3
            GreaterThen = 3
            GreaterOrEqual = 4
            MaiorOuIgual = 4
            Greater_Equal = 4
            Maior_Igual = 4
            MoreOrEqual = 4
            MaiorIgual = 4
            Greater_Than_Or_Equal = 4
            GreaterThanEqual = 4
            GREATER_OR_EQUAL = 4
            MoreEqual = 4
            Maior_Ou_Igual_A = 4
            Greater_Than_Equal = 4
            GreaterThan_EqualsTo = 4
            Ge = 4
            GT_OR_EQUAL = 4
            Bigger_Equal = 4
            Greater_Than_or_Equal_To = 4
            Menor = 5
            Lower = 5
            Less = 5
            LowerThan = 5
            LessThen = 5
            MinorThan = 5
            Less_Than = 5
            LessOrEqual = 6
            Less_Than_Or_Equal = 6
            Menor_Igual = 6
            Less_Equal = 6
            MenorIgual = 6
            Smaller_Equal = 6
            Menor_ou_Igual_que = 6
            Menor_Ou_Igual_A = 6
            MenorOuIgual = 6
            MINOR_EQUAL_THAN = 6
            LessThan_EqualThan = 6
            LessThanEqual = 6
            LessEqual = 6
            Le = 6
            Less_Than_or_Equal_To = 6
            [Like] = 7
            ' Other names of LIKE, for a value that begins the column: the callers put the % in it.
            StartsLike = 7
            StartLike = 7
            BeginsLike = 7
            IS_NULL = 9
            IsNull_ = 9
            Nulo = 9
            Null = 9
            IS_NOT_NULL = 10
            IsNot_NULL = 10
            NotNull = 10
            NotNullable = 10
            DifferentNull = 10
            _Between = 11
            BetweenAnd = 11
            Entre = 11
            [In] = 12
            __IN = 12
            _In = 12
            IsIn = 12
            InList = 12
            IN_LIST = 12
            Em = 12
            UsarIN_ = 12
            Inside = 12
            NOT_IN_ = 13
            ' The value lists patterns between commas (as for IN); the column matches LIKE any of them.
            Any_LIKE = 14
            DifferentLIKE = 14
            LikeInclusive = 14
            ' The condition is left out of the statement: no filter on the column.
            NoFilter = 15
            ' The column begins with the value: the % is added to it.
            LikeStart = 16
            LikeIni = 16
            StartsWith = 16
            ' LIKE that ignores case.
            Ilike = 17
            ' A text column holds the value anywhere in it (LIKE %value%); any other column is one
            ' of the values listed between commas (as for IN).
            Contains = 18
            Contem = 18
            ' "= value", or the column is NULL.
            IsNullOrEqual = 19
            ' "<> value", or the column is NULL.
            DifferentOrNull = 20
            ' "<> value", or the column is not NULL.
            Diferente_or_IS_NOT_NULL = 21
            ' The column is NULL or empty text.
            NullOrEmpty = 22
            ' "= value", the value being SQL text that goes in as written (a quoted literal).
            EqualExpression = 23
            ' More names of the operators above; with no value, Equal and NotEqual test for NULL.
            IsTrue = 1
            Equal_IsNull = 1
            Equal_Null = 1
            ThanDiff = 2
            NotEqual_IsNotNull = 2
            EqualsGreaterThan = 4
            Maior_Ou_Igual = 4
            Menor_Ou_Igual = 6
            In2 = 12
            IN_OR_EQUAL = 12
            CustomIn = 12
        End Enum

        Public Enum Conj
            AND_ = 1
            OR_ = 2
            UseDefault = 3
            ' Other names of AND and OR that callers use.
            [And] = 1
            AndSql = 1
            AndC = 1
            _And = 1
            AndX = 1
            [Or] = 2
            _Or = 2
            [Nothing] = 3
            NULL = 3
            Nenhum = 3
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
