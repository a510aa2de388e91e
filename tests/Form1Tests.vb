<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs the tool in a fresh copy of the sample game folder (stubs/game) as its working
''' directory, as the tool is started from inside the game's folder.
''' </summary>
Public Class Form1Tests
    Private ReadOnly form As Form1

    Public Sub New()
        ' The sample game folder is the "game" directory copied beside the test binaries, and each
        ' test gets a fresh random folder under the system temp path.
        Dim source = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "game")
        Dim target = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        For Each f In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            ' Strips the source path and its separator to get the relative path, e.g.
            ' "<source>/field/map.bmp" becomes "field/map.bmp" under the target.
            Dim copy = Path.Combine(target, f.Substring(source.Length + 1))
            ' File.Copy does not create missing folders, so each file's folder is created first;
            ' only files are copied, so empty folders in the sample are not reproduced.
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            File.Copy(f, copy)
        Next
        ' The current directory is process-wide, so the assembly attribute disables parallel
        ' tests; every relative path in the tests and the tool resolves against this copy.
        Environment.CurrentDirectory = target
        ' Built only after the directory change, so the form sees the fresh copy.
        form = New Form1()
    End Sub

    Private Shared Sub AssertFiles(ParamArray paths As String())
        For Each p In paths
            Assert.True(File.Exists(p), p & " is missing")
        Next
    End Sub

    ''' <summary>
    ''' Shows a new form so its load logic runs, then reads the four boxes in order; the form is
    ''' disposed when the function returns.
    ''' </summary>
    Private Shared Function BoxesOnStart() As Boolean()
        Using shown As New Form1()
            shown.Show()
            Assert.True(shown.Visible)
            Return {shown.CheckBox1.Checked, shown.CheckBox2.Checked, shown.CheckBox3.Checked, shown.CheckBox4.Checked}
        End Using
    End Function

    <Fact>
    Public Sub StartShowsEachOptionsState()
        Assert.Equal({True, True, True, True}, BoxesOnStart())
        ' Renaming one sample file for each option is enough to turn all four boxes off on the
        ' next start.
        File.Move("field/Boss/a_bridge01.bmp", "field/Boss/a_bridge01.bm")
        File.Move("Effect/Particle/Script/snow.part", "Effect/Particle/Script/snow.part2")
        File.Move("image/Sinimage/Sound/Amulet.wav", "image/Sinimage/Sound/Amulet.wa")
        File.Move("wav/Ambient/icewind.wav", "wav/Ambient/icewind.wa")
        Assert.Equal({False, False, False, False}, BoxesOnStart())
    End Sub

    <Fact>
    Public Sub FieldTexturesRenameOnlyFilesInFieldsImmediateSubfolders()
        form.TexOFF()
        ' Only files one level below field lose their last letter; field/map.bmp at the top and
        ' field/forest/deep/leaf01.bmp two levels down keep their names.
        AssertFiles("field/Boss/a_bridge01.bm", "field/Boss/a_gate01.tg", "field/ani/sea01.tg", "field/forest/tree01.bm", "field/map.bmp", "field/forest/deep/leaf01.bmp")
        form.TexON()
        AssertFiles("field/Boss/a_bridge01.bmp", "field/Boss/a_gate01.tga", "field/ani/sea01.tga", "field/forest/tree01.bmp")
    End Sub

    <Fact>
    Public Sub SnowParticlesRenameTheScript()
        form.SnowOFF()
        AssertFiles("Effect/Particle/Script/snow.part2")
        form.SnowON()
        AssertFiles("Effect/Particle/Script/snow.part")
    End Sub

    <Fact>
    Public Sub SoundEffectsRenameSinimageEffectsAndTopLevelWavs()
        form.EFXSoundOFF()
        ' wav/Ambient/icewind.wav is untouched, so sound effects leave other wav subfolders alone.
        AssertFiles("image/Sinimage/Sound/Amulet.wa", "image/Sinimage/Effect/hit.wa", "wav/Effects/monster/roar.wa", "wav/Effects/NPC/hello.wa",
                    "wav/Effects/Player/step.wa", "wav/Effects/Skill/cast.wa", "wav/Effects/Menu/Button/press.wa", "wav/Login.wa", "wav/Ambient/icewind.wav")
        form.EFXSoundON()
        AssertFiles("image/Sinimage/Sound/Amulet.wav", "image/Sinimage/Effect/hit.wav", "wav/Effects/monster/roar.wav", "wav/Effects/NPC/hello.wav",
                    "wav/Effects/Player/step.wav", "wav/Effects/Skill/cast.wav", "wav/Effects/Menu/Button/press.wav", "wav/Login.wav")
    End Sub

    <Fact>
    Public Sub BackgroundMusicRenamesWavSubfoldersSodAndStartImages()
        form.BGMSoundOFF()
        ' Files directly in wav subfolders are renamed, e.g. wav/Effects/click.wav, but deeper
        ' ones such as wav/Effects/NPC/hello.wav and top-level wav/Login.wav are not.
        AssertFiles("wav/Ambient/icewind.wa", "wav/Ambient/village.bg", "wav/Effects/click.wa", "wav/Sod/Round/bell.wa", "wav/Sod/Round/stage.bg",
                    "StartImage/Opening/Intro.wa", "StartImage/login/CharacterSelect.wa", "wav/Login.wav", "wav/Effects/NPC/hello.wav")
        form.BGMSoundON()
        AssertFiles("wav/Ambient/icewind.wav", "wav/Ambient/village.bgm", "wav/Effects/click.wav", "wav/Sod/Round/bell.wav", "wav/Sod/Round/stage.bgm",
                    "StartImage/Opening/Intro.wav", "StartImage/login/CharacterSelect.wav")
    End Sub

    <Fact>
    Public Sub RenamesReplaceALeftoverTargetAndSkipAMissingSource()
        File.WriteAllText("field/Boss/a_bridge01.bmp", "new")
        File.WriteAllText("field/Boss/a_bridge01.bm", "old")
        ' A leftover target is overwritten: the newer .bmp content ends up in .bm and the .bmp is
        ' gone.
        form.Rename("field", "*.bmp", ".bm")
        Assert.Equal("new", File.ReadAllText("field/Boss/a_bridge01.bm"))
        Assert.False(File.Exists("field/Boss/a_bridge01.bmp"))

        File.WriteAllText("Effect/Particle/Script/snow.part2", "old")
        form.SnowOFF()
        Assert.Equal("", File.ReadAllText("Effect/Particle/Script/snow.part2"))
        ' A second call with the source already gone must not throw and must leave the renamed
        ' file in place.
        form.SnowOFF()
        AssertFiles("Effect/Particle/Script/snow.part2")
        Assert.False(File.Exists("Effect/Particle/Script/snow.part"))
    End Sub

    <Fact>
    Public Sub AMissingFolderStopsActivateAtItsError()
        Directory.Delete("image/Sinimage/Sound", True)
        Dim captions As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, even during a modal message box, and
        ' closes every other open form, recording its caption.
        Using shown As New Form1(), boxCloser As New Timer With {.Interval = 100}
            AddHandler boxCloser.Tick, Sub()
                                           For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot shown).ToArray()
                                               captions.Add(box.Text)
                                               box.Close()
                                           Next
                                       End Sub
            shown.Show()
            shown.CheckBox3.Checked = False
            shown.CheckBox4.Checked = False
            boxCloser.Start()
            ' PerformClick runs the click handler synchronously; it returns only after the timer
            ' has closed its boxes.
            shown.Button1.PerformClick()
        End Using
        Assert.Equal({"PristonTOOL", "PristonTOOL - ERROR"}, captions)
        ' These files keep their names, showing the run stopped at the error before reaching later
        ' folders.
        AssertFiles("wav/Effects/monster/roar.wav", "wav/Ambient/icewind.wav")
    End Sub
End Class
