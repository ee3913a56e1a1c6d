''' <summary>
''' ComINI.SetCle writes keys into sections, and GetSectionCles reads one section back as key=value
''' lines. ComboBoxEx lists only that section's keys.
''' </summary>
Public Class IniTests

    <Fact>
    Public Sub IniSection_WrittenBySetCle_ReadsBackThroughComboBoxEx_AndAMissingFileGivesNothing()
        Dim Ini As String = Path.Combine(NewDir(), "t.ini")
        Dim c As New ComINI
        c.SetCle(Ini, "Files", "b.jpg", "10")
        c.SetCle(Ini, "Other", "x", "1")
        c.SetCle(Ini, "Files", "a.jpg", "20")
        c.SetCle(Ini, "Files", "b.jpg", "30")
        ' Rewriting b.jpg updates it in place, so it stays first and holds 30.
        Assert.Equal({"b.jpg=30", "a.jpg=20"}, c.GetSectionCles(Ini, "Files").Cast(Of String))
        Dim cb As New ComboBoxEx
        cb.LoadIniSectionKeys(Ini, "Files")
        Assert.Equal({"b.jpg", "a.jpg"}, cb.Items.Cast(Of String))
        Assert.Equal(0, c.GetSectionCles(Path.Combine(NewDir(), "absent.ini"), "Files").Count)
    End Sub

End Class
