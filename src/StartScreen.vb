Option Explicit On
Public NotInheritable Class StartScreen

    ''' <summary>
    ''' Version.Text from the designer is used as a format template, so version 2.5 shows as
    ''' "Version 2.05".
    ''' </summary>
    Private Sub StartScreen_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Set the title of the dialog.

        Label2.Text = Chr(174)

        If My.Application.Info.Title <> "" Then

            ApplicationTitle.Text = My.Application.Info.Title

        Else

            ' An empty assembly title falls back to the assembly name without its extension.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)

        End If

        'Initialize all of the text displayed on the dialog.

        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        Copyright.Text = My.Application.Info.Copyright

    End Sub
End Class
