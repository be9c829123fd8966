' Supplies the yes/no flag values "S" and "N" as shared read-only properties typed as Object.
Namespace EFDREINF.Enumeradores

    Public Structure EFR

        Shared ReadOnly Property SIM As Object
            Get
                Return "S"
            End Get
        End Property

        Shared ReadOnly Property NAO As Object
            Get
                Return "N"
            End Get
        End Property

    End Structure

End Namespace
