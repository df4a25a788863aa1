''' <summary>
''' A form whose load handler picks the application title from assembly info, falling back to the
''' assembly name, and whose OK handler closes the form.
''' </summary>
Public NotInheritable Class ScriptForm
   
    Private Sub ScriptForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim applicationTitle As String
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            ' Reached only when no Title is set; everything from the last dot onward is dropped,
            ' so a name like Tool.exe becomes Tool.
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
        Me.BringToFront()
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
