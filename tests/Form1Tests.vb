<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs the tool in a fresh copy of the sample game folder (stubs/game) as its working
''' directory, as the tool is started from inside the game's folder.
''' </summary>
Public Class Form1Tests
    Private Shared Sub EnterGameCopy()
        Dim source = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "game")
        Dim target = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        For Each f In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim copy = Path.Combine(target, f.Substring(source.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            File.Copy(f, copy)
        Next
        Environment.CurrentDirectory = target
    End Sub

    <Fact>
    Public Sub StartInGameFolderShowsAllBoxesChecked()
        EnterGameCopy()
        Using form As New Form1()
            form.Show()
            Assert.True(form.Visible)
            Assert.Equal({True, True, True, True}, {form.CheckBox1.Checked, form.CheckBox2.Checked, form.CheckBox3.Checked, form.CheckBox4.Checked})
        End Using
    End Sub
End Class
