' Declares the contract of a multi-dimensional array object. It reports bounds and sizes per
' dimension and offers an indexed Value taking up to ten indices. Set, Get and ReDim take their
' indices as a ParamArray, and other members insert or remove single elements or whole dimensions.
Namespace ParcelasTempProxy
#Region "XArray"

    Public Interface XArray

        ReadOnly Property LowerBound(nDim As Short) As Integer

        ReadOnly Property UpperBound(nDim As Short) As Integer

        Property Value(Index1 As Integer, Optional ByVal index2 As Object = Nothing, Optional ByVal index3 As Object = Nothing, Optional ByVal index4 As Object = Nothing, Optional ByVal index5 As Object = Nothing, Optional ByVal index6 As Object = Nothing, Optional ByVal index7 As Object = Nothing, Optional ByVal index8 As Object = Nothing, Optional ByVal index9 As Object = Nothing, Optional ByVal index10 As Object = Nothing) As Object

        ReadOnly Property DataSource As Object

        ''' <summary>
        ''' As the Default property, Count is what xa(n) reads, so indexing an XArray directly
        ''' returns the size of dimension n, not an element.
        ''' </summary>
        Default ReadOnly Property Count(nDim As Short) As Integer

        Sub AboutBox()

        Property AutoReDim As Boolean

        Sub Clear()

        Sub [Set](ByVal [var] As Object, ParamArray ppIndices As Object())

        Sub [Get](ByRef pVar As Object, ParamArray ppIndices As Object())

        Sub [ReDim](ParamArray ppIndices As Object())

        Sub Insert(nDim As Short, index As Integer)

        Sub Delete(nDim As Short, index As Integer)

        Sub InsertDim(nDim As Short, LowerBound As Integer, UpperBound As Integer)

        Sub DeleteDim(nDim As Short)

    End Interface

#End Region

End Namespace
