' Carries one column's settings (field name, caption, visibility, preset value, hide flag, tooltip
' and numeric flag), which LayoutViewController reads by list position when configuring a
' LayoutView's columns.
Namespace LayoutViewControlUAU
<ComClass()>
Public Class Colunas

    Public Property Field As String
    Public Property Label As String
    Public Property Visible As Boolean
    Public Property Valor As String
    Public Property Ocultar As Boolean
    Public Property ToolTip As String
    Public Property ColunaNumerica As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is stored exactly as given, with no validation.
    ''' </summary>
    Public Sub New(Field As String, Label As String, visible As Boolean, Valor As String, Ocultar As Boolean, ToolTip As String, ColunaNumerica As Boolean)
        Me.Field = Field
        Me.Label = Label
        Me.Visible = visible
        Me.Valor = Valor
        Me.Ocultar = Ocultar
        Me.ToolTip = ToolTip
        Me.ColunaNumerica = ColunaNumerica
    End Sub
End Class
End Namespace
