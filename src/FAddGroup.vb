''' <summary>Asks for the name of a new project group; m_GroupName holds it after OK.</summary>
Public Class FAddGroup
    Inherits Form

    ''' <summary>
    ''' Stays "" unless OK is clicked. The OK click stores the trimmed text, so a blank entry also
    ''' leaves "".
    ''' </summary>
    Public m_GroupName As String = ""
    Friend ReadOnly tbGroupName As New TextBox With {.Location = New Point(12, 32), .Width = 300}
    Friend ReadOnly cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(156, 64)}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Location = New Point(237, 64)}

    Public Sub New()
        Text = "Gruppe hinzufügen"
        ClientSize = New Size(324, 100)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.AddRange({New Label With {.Text = "Gruppenname", .Location = New Point(12, 12), .AutoSize = True}, tbGroupName, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        ' Enter goes through AcceptButton to this same click, so both the mouse and the keyboard
        ' store the name before the dialog closes with OK.
        AddHandler cmdOK.Click, Sub() m_GroupName = tbGroupName.Text.Trim
    End Sub
End Class
