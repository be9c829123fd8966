''' <summary>
''' Wraps a two-dimensional string array with 1-based indexing: REdimVetor sizes it and records
''' whether it is used as one or two dimensions, and the default property Vetor subtracts 1 from
''' each index. In one-dimension mode the second index is ignored and column 0 is used.
''' </summary>
Public Class clsVetorString

    Private m_VetorMatriz As String(,)
    Private intQtdeDimensoes As Integer
    Default Public Property Vetor(ByVal Indice1 As Integer, Optional ByVal indice2 As Integer = 0) As String
        Get
            Select Case intQtdeDimensoes

                Case 1
                    Return m_VetorMatriz(Indice1 - 1, 0)
                Case Else
                    Return m_VetorMatriz(Indice1 - 1, indice2 - 1)
            End Select
        End Get

        Set(ByVal value As String)
            Select Case intQtdeDimensoes
                Case 1
                    m_VetorMatriz(Indice1 - 1, 0) = value
                Case Else
                    m_VetorMatriz(Indice1 - 1, indice2 - 1) = value
            End Select
        End Set
    End Property

    Public Sub REdimVetor(ByVal ParamArray Dimensoes() As Integer)
        intQtdeDimensoes = Dimensoes.Length

        Select Case intQtdeDimensoes
            Case 1
                ' ReDim takes upper bounds, so REdimVetor(3) makes a 4 by 2 array, and Vetor(1) to
                ' Vetor(4) are valid.
                ReDim m_VetorMatriz(Dimensoes(0), 1)
            Case 2
                ReDim m_VetorMatriz(Dimensoes(0), Dimensoes(1))
            Case Else
                Throw New Exception("Apenas 2 dimensoes são permitidas) ")
        End Select
    End Sub
    Public Function RetornaVetor() As String(,)
        Return m_VetorMatriz
    End Function
    Public Sub SetVetor(Vetor As String(,))
        m_VetorMatriz = Vetor
    End Sub
End Class
