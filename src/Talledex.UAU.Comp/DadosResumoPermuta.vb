''' <summary>
''' Carries a ValorPer amount along with the category number, month, table column and column type it
''' belongs to, exposed to COM through plain read/write properties. IComparable orders instances by
''' ColunaTabela alone, so sorting a list of them groups the items by column. Items that share a
''' column keep no guaranteed order, since List.Sort is not stable.
''' </summary>
<ComClass()> _
Public Class DadosResumoPermuta
    Implements IComparable

    Private valor_Per As Double
    Private num_Cat As Integer
    Private mes_Per As Date
    Private coluna, tipo_col As Short

    ''' <summary>
    ''' The parameterless constructor leaves every field at its default (0 and Date.MinValue), so
    ''' COM callers can create an instance and fill it property by property.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(Valor_Per As Double, num_cat As Integer, mes_per As Date, coluna As Short, tipo_col As Short)
        Me.valor_Per = Valor_Per
        Me.num_Cat = num_cat
        Me.mes_Per = mes_per
        Me.coluna = coluna
        Me.tipo_col = tipo_col
    End Sub


    Public Property ValorPer() As Double
        Get
            Return Me.valor_Per
        End Get
        Set(value As Double)
            Me.valor_Per = value
        End Set
    End Property

    Public Property NumCat() As Integer
        Get
            Return Me.num_Cat
        End Get
        Set(value As Integer)
            Me.num_Cat = value
        End Set
    End Property

    Public Property MesPer() As Date
        Get
            Return Me.mes_Per
        End Get
        Set(value As Date)
            Me.mes_Per = value
        End Set
    End Property

    Public Property ColunaTabela() As Short
        Get
            Return Me.coluna
        End Get
        Set(value As Short)
            Me.coluna = value
        End Set
    End Property

    Public Property TipoColuna() As Short
        Get
            Return Me.tipo_col
        End Get
        Set(value As Short)
            Me.tipo_col = value
        End Set
    End Property

    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        ' Nothing sorts before any instance, as IComparable expects.
        If obj Is Nothing Then Return 1

        Dim oDadosResumo As DadosResumoPermuta = TryCast(obj, DadosResumoPermuta)
        If oDadosResumo IsNot Nothing Then
            ' Only the column counts: columns 3 and 5 give a negative result whatever the value,
            ' month or category.
            Return Me.ColunaTabela.CompareTo(oDadosResumo.ColunaTabela)
        Else
            ' Any other type is rejected, so a list mixing types fails to sort.
            Throw New ArgumentException("Object is not a Class DadosResumoPermuta")
        End If
    End Function

End Class
