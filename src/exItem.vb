''' <summary>
''' Entry of the lists (ListBox1, ListBox2, combo boxes): the shown Text, a Key, a Tag and a type.
''' </summary>
Public Class exItem
    Public Text As String
    Public Key As String
    Public Tag As String
    Public typ As String

    Public Sub New(Optional ByVal Text As String = "", Optional ByVal Key As String = "", Optional ByVal Tag As String = "", Optional ByVal typ As String = "")
        Me.Text = Text
        Me.Key = Key
        Me.Tag = Tag
        Me.typ = typ
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
