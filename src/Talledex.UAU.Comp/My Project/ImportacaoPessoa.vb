Option Strict On
Option Explicit On

' Resources of the person import: the schema that the import file is validated against
' (ImportaDados/PessoasXSD.xsd, embedded in the assembly).

Namespace My.Resources

    Friend NotInheritable Class ImportacaoPessoa

        Private Sub New()
        End Sub

        Private Shared pessoasXSDField As String

        ''' <summary>
        ''' The text of the person import schema.
        ''' </summary>
        Friend Shared ReadOnly Property PessoasXSD() As String
            Get
                If pessoasXSDField Is Nothing Then
                    Using stream As Global.System.IO.Stream = GetType(ImportacaoPessoa).Assembly.GetManifestResourceStream("Talledex.UAU.Comp.ImportacaoPessoa.PessoasXSD.xsd")
                        Using reader As New Global.System.IO.StreamReader(stream)
                            pessoasXSDField = reader.ReadToEnd()
                        End Using
                    End Using
                End If
                Return pessoasXSDField
            End Get
        End Property

    End Class

End Namespace
