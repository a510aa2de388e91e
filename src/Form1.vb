' Switches groups of game assets on or off by renaming their file extensions in place: the off
' state hides files the game expects, such as .bmp, .wav or .bgm, under a shortened extension, and
' the on state renames them back. Every path is relative to the working directory, which
' Form1_Load requires to hold game.exe. Load reads each group's current state from one sample file
' and sets its checkbox. Button1_Click then applies every group, on or off, through the Tex, Snow,
' EFXSound and BGMSound pairs, which share three rename helpers. Any pair that finds its folder
' missing closes the form.
Imports System.IO
Public Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Me.Close() does not end this method, so the checks below still run after the error
        ' message.
        If Not File.Exists("game.exe") Then
            MessageBox.Show("Please Localize with game.exe / PsTale.exe", "PristonTOOL", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
        ' Each check looks for one file in its off form, for example a_bridge01.bm rather than
        ' a_bridge01.bmp. Finding it means the group was last switched off, so the box is cleared
        ' to match. If the file is absent, the box keeps its designer state.
        If File.Exists("field/Boss/a_bridge01.bm") Then
            CheckBox1.CheckState = CheckState.Unchecked
        End If
        If File.Exists("Effect/Particle/Script/snow.part2") Then
            CheckBox2.CheckState = CheckState.Unchecked
        End If
        If File.Exists("image/Sinimage/Sound/Amulet.wa") Then
            CheckBox3.CheckState = CheckState.Unchecked
        End If
        If File.Exists("wav/Ambient/icewind.wa") Then
            CheckBox4.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Renames matching files only in each immediate subfolder of dir. Files directly in dir and
    ''' files in deeper folders are untouched. Example: Rename("field", "*.bm", ".bmp") turns
    ''' field/ani/x.bm into field/ani/x.bmp but leaves field/x.bm alone. A missing dir makes
    ''' GetDirectories throw.
    ''' </summary>
    Public Function Rename(ByVal dir As String, ByVal match As String, ByVal ext As String)
        Dim sfile As String
        For Each d As String In Directory.GetDirectories(dir)
            For Each sfile In Directory.GetFiles(d, match)
                ' File.Move fails when the target exists, so any file already under the new name
                ' is deleted first and the file being renamed replaces it.
                If File.Exists(Path.ChangeExtension(sfile, ext)) Then File.Delete(Path.ChangeExtension(sfile, ext))
                If File.Exists(sfile) Then File.Move(sfile, Path.ChangeExtension(sfile, ext))
            Next sfile
        Next d
    End Function

    ''' <summary>
    ''' Does the same rename as Rename, but only on files directly in dir and not in its subfolders.
    ''' </summary>
    Public Function RenameDirectoryFiles(ByVal dir As String, ByVal match As String, ByVal ext As String)
        Dim sfile As String
        For Each sfile In Directory.GetFiles(dir, match)
            If File.Exists(Path.ChangeExtension(sfile, ext)) Then File.Delete(Path.ChangeExtension(sfile, ext))
            If File.Exists(sfile) Then File.Move(sfile, Path.ChangeExtension(sfile, ext))
        Next sfile
    End Function

    ''' <summary>
    ''' Renames one file and replaces an existing target. If filePath is missing nothing happens, so
    ''' repeating a call, or renaming a group already in that state, is harmless.
    ''' </summary>
    Public Function RenameSpecificFile(ByVal filePath As String, ByVal newFilePath As String)
        If File.Exists(filePath) Then
            If File.Exists(newFilePath) Then
                File.Delete(newFilePath)
            End If
            If Not File.Exists(newFilePath) Then
                File.Move(filePath, newFilePath)
            End If
        End If
    End Function

    Public Function TexON()
        ' field/ani only serves as proof that this is the game folder. The renames themselves
        ' cover every immediate subfolder of field.
        If Directory.Exists("field/ani") Then
            Rename("field", "*.bm", ".bmp")
            Rename("field", "*.tg", ".tga")
        ElseIf Not Directory.Exists("field/ani") Then
            MessageBox.Show("PristonTOOL failed to localize with 'field\ani' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
    End Function
    ''' <summary>
    ''' Reverses TexON. Load treats field/Boss/a_bridge01.bm as the sign that this has run.
    ''' </summary>
    Public Function TexOFF()
        If Directory.Exists("field/ani") Then
            Rename("field", "*.bmp", ".bm")
            Rename("field", "*.tga", ".tg")
        ElseIf Not Directory.Exists("field/ani") Then
            MessageBox.Show("PristonTOOL failed to localize with 'field\ani' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
    End Function

    Public Function EFXSoundON()
        If Directory.Exists("image/Sinimage/Sound") Then
            Rename("image/Sinimage", "*.wa", ".wav")
        ElseIf Not Directory.Exists("image/Sinimage/Sound") Then
            MessageBox.Show("PristonTOOL failed to localize with 'image\Sinimage\Sound' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            ' Skips the wav renames once the form is closing.
            Exit Function
        End If
                If Directory.Exists("wav") Then
                    ' Each call covers only the subfolders of the named folder, and the
                    ' RenameDirectoryFiles call covers files directly in wav. Files lying directly
                    ' in wav/Effects are therefore not renamed by this method.
                    Rename("wav/Effects", "*.wa", ".wav")
                    Rename("wav/Effects/Menu", "*.wa", ".wav")
                    Rename("wav/Effects/monster", "*.wa", ".wav")
                    Rename("wav/Effects/NPC", "*.wa", ".wav")
                    Rename("wav/Effects/Player", "*.wa", ".wav")
                    Rename("wav/Effects/Skill", "*.wa", ".wav")
                    RenameDirectoryFiles("wav", "*.wa", ".wav")
                ElseIf Not Directory.Exists("wav") Then
                    MessageBox.Show("PristonTOOL failed to localize with 'wav' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                End If
    End Function

    Public Function EFXSoundOFF()
        If Directory.Exists("image/Sinimage/Sound") Then
            Rename("image/Sinimage", "*.wav", ".wa")
        ElseIf Not Directory.Exists("image/Sinimage/Sound") Then
            MessageBox.Show("PristonTOOL failed to localize with 'image\Sinimage\Sound' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            ' Mirrors EFXSoundON: if the image folder is missing, the form closes before any wav
            ' file changes.
            Exit Function
        End If
                If Directory.Exists("wav") Then
                    Rename("wav/Effects", "*.wav", ".wa")
                    Rename("wav/Effects/Menu", "*.wav", ".wa")
                    Rename("wav/Effects/monster", "*.wav", ".wa")
                    Rename("wav/Effects/NPC", "*.wav", ".wa")
                    Rename("wav/Effects/Player", "*.wav", ".wa")
                    Rename("wav/Effects/Skill", "*.wav", ".wa")
                    RenameDirectoryFiles("wav", "*.wav", ".wa")
                ElseIf Not Directory.Exists("wav") Then
                    MessageBox.Show("PristonTOOL failed to localize with 'wav' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                End If
    End Function

    Public Function BGMSoundOFF()
        If Directory.Exists("wav") Then
            ' Because Rename on wav walks every immediate subfolder of wav, including wav/Effects,
            ' it also renames files lying directly in wav/Effects. Button1_Click runs this after
            ' the EFXSound step, so the music setting decides those files.
            Rename("wav", "*.wav", ".wa")
            Rename("wav", "*.bgm", ".bg")
            Rename("wav/Sod", "*.wav", ".wa")
            Rename("wav/Sod", "*.bgm", ".bg")
        ElseIf Not Directory.Exists("wav") Then
            MessageBox.Show("PristonTOOL failed to localize with 'wav' folder" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
        ' These two renames run even when the branch above has just closed the form.
        RenameSpecificFile("StartImage/Opening/Intro.wav", "StartImage/Opening/Intro.wa")
        RenameSpecificFile("StartImage/login/CharacterSelect.wav", "StartImage/login/CharacterSelect.wa")
    End Function
    Public Function BGMSoundON()
        If Directory.Exists("wav") Then
            Rename("wav", "*.wa", ".wav")
            Rename("wav", "*.bg", ".bgm")
            Rename("wav/Sod", "*.wa", ".wav")
            Rename("wav/Sod", "*.bg", ".bgm")
        ElseIf Not Directory.Exists("wav") Then
            ' This message differs in wording from BGMSoundOFF's, though the check is the same.
            MessageBox.Show("PristonTOOL failed to localize with PsTale!" & Chr(13) & Chr(10) & "Please verify PristonTOOL is in the correct directory!", "PristonTOOL - ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
        RenameSpecificFile("StartImage/Opening/Intro.wa", "StartImage/Opening/Intro.wav")
        RenameSpecificFile("StartImage/login/CharacterSelect.wa", "StartImage/login/CharacterSelect.wav")
    End Function

    Public Function SnowON()
        ' The off form is snow.part2, the file Load checks for.
        RenameSpecificFile("Effect/Particle/Script/snow.part2", "Effect/Particle/Script/snow.part")
    End Function
    Public Function SnowOFF()
        RenameSpecificFile("Effect/Particle/Script/snow.part", "Effect/Particle/Script/snow.part2")
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The message is shown before any work starts, because the renames below can take a while
        ' on large folders.
        MessageBox.Show("PristonTOOL will now attempt the selected changes." & Chr(13) & Chr(10) & "This may take a few minutes, please be patient!", "PristonTOOL", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Every option is applied on each click, either on or off, in this fixed order, until one closes the form.
        If CheckBox1.Checked Then
            TexON()
        ElseIf Not CheckBox1.Checked Then
            TexOFF()
        End If
        ' Closing a shown form disposes it, so IsDisposed reveals that the step just run found its
        ' folder missing. Stopping here keeps the remaining steps from renaming files behind a
        ' closed form.
        If IsDisposed Then Exit Sub

        ' SnowON and SnowOFF never close the form, so no IsDisposed check follows them.
        If CheckBox2.Checked Then
            SnowON()
        ElseIf Not CheckBox2.Checked Then
            SnowOFF()
        End If

        If CheckBox3.Checked Then
            EFXSoundON()
        ElseIf Not CheckBox3.Checked Then
            EFXSoundOFF()
        End If
        If IsDisposed Then Exit Sub

        If CheckBox4.Checked Then
            BGMSoundON()
        ElseIf Not CheckBox4.Checked Then
            BGMSoundOFF()
        End If
        If IsDisposed Then Exit Sub

        ' Appears only when no step closed the form. It does not show that any file was renamed,
        ' since a pattern with no matches simply does nothing.
        MessageBox.Show("Successfully Completed!", "PristonTOOL", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
