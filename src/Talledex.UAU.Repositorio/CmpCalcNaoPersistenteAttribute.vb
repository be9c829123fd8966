''' <summary>
''' Marks a property of a table class as a calculated field that is not persisted: its column is
''' read like the others but the value is worked out, not saved by the class.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class CmpCalcNaoPersistenteAttribute
    Inherits Attribute
End Class
