' Form helpers for the file-sorting view: resetting the list and its counters and display, testing
' a file name against a semicolon-separated mask list, walking the checked list entries to resolve
' source and destination paths after an optional confirmation, and toggling the main panels
' together.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub Listbox1Clear(Optional bResetRadioVerif As Boolean = False)
        ListBox1.Items.Clear()
        ButtonShowSrc.ImageIndex = 42
        ButtonShowDest.ImageIndex = 42
        LabelInfos.Text = ""
        LabelFileTitle.Visible = False
        PictureBox1.Visible = False
        m_CountExt = 0
        m_CountFiles = 0
        ' Only when asked, the mode goes back to verify and transfer is disabled, so a transfer
        ' cannot run on a list that has just been cleared.
        If bResetRadioVerif Then
            RadioVerifier.Checked = True
            RadioTransfert.Checked = False
            RadioTransfert.Enabled = False
        End If
        ShowCount(True)

        ListBox1.Refresh()
        LabelInfos.Refresh()
        LabelFileTitle.Refresh()
        PictureBox1.Refresh()

    End Sub


    ' Cherche la présence d'un fichier par rapport a une liste partielle
    ' le string 'List' contient les divers masques de fichiers (exemple *.doc;*.txt;IMG*.jpg)
    Function isLike(ByVal FileName As String, ByVal List As String) As Boolean
        Dim bReturn As Boolean, S As String

        bReturn = False
        ' Both the name and each mask are lowercased, so "Photo.JPG" matches "*.jpg" whatever the
        ' module's Option Compare setting.
        FileName = LCase(FileName)

        ' The loop stops at the first matching mask; an empty List returns False.
        While (Len(List) > 0 And Not bReturn)
            S = LCase(Trim(ExtractAtom(List, ";")))
            bReturn = bReturn Or (FileName Like S)
        End While
        isLike = bReturn
    End Function

    ' Copier les fichier 'checked' vers la destination
    Sub CopySelected()
        Dim SSrc As String
        Dim SDst As String
        Dim Entries As Object

        ' Only transfer mode asks for confirmation; verify mode goes straight on.
        If (RadioTransfert.Checked) Then
            ' Attention 
            If MsgBox("Attention, voulez vous copier les fichier dans le répertoire '" & CbbDest.Text & "' ?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If


        ' For each checked entry, getFileFromList is called with False for the source path and
        ' True for the destination path.
        For Each Entries In ListBox1.CheckedItems
            MsgBox(Entries)
            SSrc = getFileFromList(False, Entries)
            SDst = getFileFromList(True, Entries)
        Next
    End Sub

    Sub EnablePanels(b As Boolean)
        Panel1.Enabled = b
        Panel2.Enabled = b
        SplitContainer1.Enabled = b
    End Sub

End Class
