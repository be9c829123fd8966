Namespace My.Resources

    ''' <summary>
    ''' The XML schemas the offline slip documents are checked against: the schema of the class a
    ''' document is read into, so a document passes when XmlSerializer can read it into the class.
    ''' </summary>
    Friend Class BoletoOffLine

        ''' <summary>Schema of the offline slip load (root BoletoOff).</summary>
        Friend Shared ReadOnly Property BoletoOff As String
            Get
                Return Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador.EsquemaDaClasse(GetType(ClassesXML.ReimpressaoBoletoOffline.BoletoOff))
            End Get
        End Property

        ''' <summary>Schema of the reprinted slips returned by the offline base (root RetornoBoletoOffline).</summary>
        Friend Shared ReadOnly Property BoletoReimpresso As String
            Get
                Return Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador.EsquemaDaClasse(GetType(ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline))
            End Get
        End Property

    End Class

End Namespace
