' Defines eight separate two-member S/N flag types for the REINF periodic-closing event. Each is
' serialized by XmlSerializer under its member name, because no XmlEnum attribute overrides it.
' The types share the same members but are distinct, so a flag of one type needs a cast to go into
' a field of another.
Namespace EFDREINF.Enumeradores

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtAquis
        ''' <summary>
        ''' S is 0 and N is 1, so a field of any of these types left at its default is written as S.
        ''' </summary>
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtAssDespRec
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtAssDespRep
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtCPRB
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtComProd
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtPgtos
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtServPr
        S
        N
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    Public Enum ReinfEvtFechaEvPerInfoFechEvtServTm
        S
        N
    End Enum

End Namespace
