Imports System.IO
Imports WindowsApplication1

''' <summary>The desktop companion as its start makes it: the Properties window, which shows the avatar.</summary>
Public Class CompanionTests

    Private Shared Function Picture(ByVal Name As String, ByVal Colour As Color) As String
        Dim file As String = Path.Combine(TestProgram.DataFolder, Name & ".png")
        Using bmp As New Bitmap(60, 60)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Colour)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>Chooses a picture of one type in the Properties window's Media page, as its Open... does.</summary>
    Private Shared Sub ChoosePicture(ByVal Properties As FormAvatarProperties, ByVal PicType As String, ByVal File As String)
        ' A type without a picture yet says it cannot show one.
        TestProgram.AnswerDialogs(Sub() Properties.cboPicType.SelectedItem = PicType)
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(Properties, "cmdOpen_Click", EventArgs.Empty), Properties.OpenFileDialog1, File)
    End Sub

    ''' <summary>The avatar that the Properties window's OK shows.</summary>
    Private Shared Function ShownAvatar() As FormPicView
        Return Application.OpenForms.OfType(Of FormPicView).Single(Function(f) f.Visible)
    End Function

    ''' <summary>The Properties window with a Standard picture, and the avatar its OK shows.</summary>
    Private Shared Function Avatar() As FormPicView
        For Each old As FormPicView In Application.OpenForms.OfType(Of FormPicView).ToList
            old.Close()
        Next
        Dim properties As FormAvatarProperties = CMyApp.g_frmGetFiles
        properties.Show()
        Application.DoEvents()
        ChoosePicture(properties, "Standard", Picture("standard", Color.Blue))
        ' The ghost screen, on by default, says it can't load where no GhostScreen picture is chosen.
        properties.cbxGhostScreen.Checked = False
        properties.cmdPicView.PerformClick()
        Application.DoEvents()
        Return ShownAvatar()
    End Function

    <Fact>
    Public Sub OkShowsTheAvatarAndOptionsBringTheProperties()
        Dim view As FormPicView = Avatar()
        Assert.Equal("Avatar", view.Text)
        Assert.NotNull(view.picMain.Image)
        Assert.False(CMyApp.g_frmGetFiles.Visible)
        view.PropertiesToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.True(CMyApp.g_frmGetFiles.Visible)
        Assert.True(view.IsDisposed)
        ' The user box shows the current user (Mono's registry keeps the key names of the users in lower case).
        Assert.Equal(CMyApp.g_insPicControl.CurrentUser, CStr(CMyApp.g_frmGetFiles.cboUser.SelectedItem), ignoreCase:=True)
    End Sub

    <Fact>
    Public Sub FavoriteIsAddedAndOpensThroughTheDesktop()
        Dim view As FormPicView = Avatar()
        view.FavoritesLocation = FormPicView.eFavoritesLocation.Right
        view.FavoritesToolStripMenuItem.PerformClick()
        Dim favorites As FormFavorites = Application.OpenForms.OfType(Of FormFavorites).Single
        Assert.True(favorites.Visible)
        ' It opens beside the avatar, right of its picture.
        Assert.Equal(New Point(view.Left + view.picMain.Right, view.Top + view.picMain.Top), favorites.Location)
        Dim document As String = Picture("favorite", Color.Green)
        TestProgram.AnswerDialogs(Sub() favorites.tsbAdd.PerformClick(), favorites.OpenFileDialog1, document)
        favorites.lbxFavorites.SelectedItem = document
        Assert.Equal({document}, TestProgram.Opened(Sub() TestProgram.Raise(favorites, "lbxFavorites_DoubleClick", EventArgs.Empty)))
        favorites.tsbRemove.PerformClick()
        Assert.Empty(favorites.lbxFavorites.Items)
        view.FavoritesToolStripMenuItem.PerformClick()
        Assert.False(favorites.Visible)
        ' Opened by a double click on the picture, which stops the avatar's clock, and closed by the menu, the clock goes on.
        TestProgram.Raise(view, "picMain_DoubleClick", EventArgs.Empty)
        Assert.True(favorites.Visible)
        view.FavoritesToolStripMenuItem.PerformClick()
        Assert.True(view.tmrMainClock.Enabled)
    End Sub

    <Fact>
    Public Sub AlarmIsKeptListedRingsWhenItsTimeComesAndIsEditedAndDeletedInTheOverview()
        Dim view As FormPicView = Avatar()
        ' An alarm saved once its minute has passed today rings tomorrow, so the minute must not turn before the save.
        TestProgram.WaitFor(Function() DateTime.Now.Second < 50, 15)
        Dim ring As DateTime = DateTime.Now.AddMinutes(1)
        view.AlarmControlToolStripMenuItem.PerformClick()
        Dim overview As FormTimeOverview = Application.OpenForms.OfType(Of FormTimeOverview).Last
        TestProgram.AnswerDialogs(Sub() overview.cmdNew.PerformClick(), Answer:=Sub(f)
                                                                                    Dim alarm As FormAlarm = TryCast(f, FormAlarm)
                                                                                    If alarm Is Nothing Then Exit Sub
                                                                                    alarm.txtName.Text = "Wake"
                                                                                    alarm.txtText.Text = "Time is up"
                                                                                    alarm.dtpTime.Value = ring
                                                                                    alarm.cmdOk.PerformClick()
                                                                                End Sub)
        ' The overview lists the alarm under its time.
        Dim name As String = ring.Hour & ":" & ring.ToString("mm")
        Assert.Contains(name, overview.dgvMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString))
        overview.Close()
        ' The avatar's clock steps ring it once its minute has come.
        TestProgram.WaitFor(Function()
                                view.MainPicStep()
                                Return view.cmdQuitAlarm.Visible
                            End Function, 90)
        Assert.Equal("Time is up", view.lblInfoText.Text)
        view.cmdQuitAlarm.PerformClick()
        Assert.False(view.cmdQuitAlarm.Visible)
        ' The time overview edits and deletes the alarm where the avatar keeps it.
        view.AlarmControlToolStripMenuItem.PerformClick()
        overview = Application.OpenForms.OfType(Of FormTimeOverview).Last
        Dim row As Integer = overview.dgvMain.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = name).Index
        Dim edited As String = Nothing
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(overview, "dgvMain_CellDoubleClick", New DataGridViewCellEventArgs(0, row)), Answer:=Sub(f)
                                                                                                                                         Dim alarm As FormAlarm = TryCast(f, FormAlarm)
                                                                                                                                         If alarm Is Nothing Then Exit Sub
                                                                                                                                         edited = alarm.txtText.Text
                                                                                                                                         alarm.cmdCancel.PerformClick()
                                                                                                                                     End Sub)
        Assert.Equal("Time is up", edited)
        ' Applied under a new time and then saved under another, it is kept once, under the last.
        Dim applied As DateTime = ring.AddMinutes(2), saved As DateTime = ring.AddMinutes(3), resaved As Boolean = False
        TestProgram.AnswerDialogs(Sub() TestProgram.Raise(overview, "dgvMain_CellDoubleClick", New DataGridViewCellEventArgs(0, row)), Answer:=Sub(f)
                                                                                                                                         Dim alarm As FormAlarm = TryCast(f, FormAlarm)
                                                                                                                                         If alarm Is Nothing OrElse resaved Then Exit Sub
                                                                                                                                         resaved = True
                                                                                                                                         alarm.dtpTime.Value = applied
                                                                                                                                         alarm.cmdApply.PerformClick()
                                                                                                                                         alarm.dtpTime.Value = saved
                                                                                                                                         alarm.BeginInvoke(New MethodInvoker(AddressOf alarm.cmdOk.PerformClick))
                                                                                                                                     End Sub)
        Assert.DoesNotContain(applied.Hour & ":" & applied.ToString("mm"), CMyApp.g_insPicControl.GetAlarmNames.Cast(Of String))
        name = saved.Hour & ":" & saved.ToString("mm")
        Assert.Contains(name, CMyApp.g_insPicControl.GetAlarmNames.Cast(Of String))
        row = overview.dgvMain.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = name).Index
        overview.dgvMain.CurrentCell = overview.dgvMain.Rows(row).Cells(0)
        overview.DeleteToolStripMenuItem.PerformClick()
        Assert.DoesNotContain(name, CMyApp.g_insPicControl.GetAlarmNames.Cast(Of String))
        overview.Close()
    End Sub

    <Fact>
    Public Sub GhostScreenCheckedInThePropertiesShowsThePictureBehindTheAvatarAndItsItemHidesIt()
        Dim properties As FormAvatarProperties = CMyApp.g_frmGetFiles
        Dim shownGhost = Function() Application.OpenForms.OfType(Of FormReflex).SingleOrDefault(Function(f) f.Visible)
        ' Unchecked, the avatar comes without it.
        Dim view As FormPicView = Avatar()
        Assert.Null(shownGhost())
        ' Checked without a GhostScreen picture, the avatar says once that it can't load one, and its item shows off.
        view.PropertiesToolStripMenuItem.PerformClick()
        CMyApp.g_insPicControl.GhostScreenPic = ""
        properties.cbxGhostScreen.Checked = True
        Assert.Equal(1, TestProgram.AnswerDialogs(Sub() properties.cmdPicView.PerformClick()))
        view = ShownAvatar()
        TestProgram.Raise(view, "cmsPicMain_Opening", New System.ComponentModel.CancelEventArgs)
        Assert.False(view.PicToBackgroundToolStripMenuItem.Checked)
        ' With its picture, the next avatar shows it.
        view.PropertiesToolStripMenuItem.PerformClick()
        ChoosePicture(properties, "GhostScreen", Picture("ghost", Color.Gray))
        properties.cmdPicView.PerformClick()
        view = ShownAvatar()
        Dim ghost As FormReflex = shownGhost()
        Assert.NotNull(ghost.PictureBox1.Image)
        ' The avatar walks or is dragged, and its picture stays where it lies.
        Dim ghostBounds As Rectangle = ghost.Bounds
        view.Location = New Point(view.Left + 40, view.Top + 30)
        Assert.Equal(ghostBounds, ghost.Bounds)
        ' The avatar hidden and brought back by the tray keeps its picture behind it.
        view.Hide()
        TestProgram.Raise(view, "myNotifyIcon_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(ghost.Visible)
        view.PicToBackgroundToolStripMenuItem.PerformClick()
        Assert.False(ghost.Visible)
    End Sub

    <Fact>
    Public Sub HideGoesToTheTrayAndTheTrayBringsItBack()
        Dim view As FormPicView = Avatar()
        ' Also with favorites opened by a double click on the picture, which stops the avatar's clock.
        TestProgram.Raise(view, "picMain_DoubleClick", EventArgs.Empty)
        view.HideToolStripMenuItem.PerformClick()
        TestProgram.WaitFor(Function() Not view.Visible)
        Assert.True(view.myNotifyIcon.Visible)
        TestProgram.Raise(view, "myNotifyIcon_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(view.Visible)
        Assert.False(view.myNotifyIcon.Visible)
    End Sub

    <Fact>
    Public Sub FilterChangesThePicture()
        Dim view As FormPicView = Avatar()
        Dim before As Image = view.picMain.Image
        view.FilterToolStripMenuItem.PerformClick()
        Assert.NotSame(before, view.picMain.Image)
    End Sub

    <Fact>
    Public Sub FileThatIsNoPictureLeavesThePictureAsItWas()
        Dim properties As FormAvatarProperties = CMyApp.g_frmGetFiles
        properties.Show()
        ChoosePicture(properties, "Standard", Picture("kept", Color.Red))
        Dim notAPicture As String = Path.Combine(TestProgram.DataFolder, "notes.txt")
        File.WriteAllText(notAPicture, "no picture")
        ChoosePicture(properties, "Standard", notAPicture)
        Assert.Equal(Path.Combine(TestProgram.DataFolder, "kept.png"), CMyApp.g_insPicControl.StandardPic)
    End Sub

    <Fact>
    Public Sub WelcomeSoundChosenFromTheListIsTheWaveBesideTheProgram()
        ' The list offers the waves in Resources/Waves beside the program.
        Dim waves As String = Path.Combine(New CMyApp().GetInstallationPath(), "Resources", "Waves")
        Directory.CreateDirectory(waves)
        File.WriteAllBytes(Path.Combine(waves, "Hello.wav"), New Byte(43) {})
        Dim properties As FormAvatarProperties = CMyApp.g_frmGetFiles
        properties.Show()
        properties.LoadSoundFileCbo(properties.cboWelcome)
        Directory.Delete(waves, True)
        properties.cboWelcome.SelectedItem = "Hello"
        Assert.Equal("Hello.wav", Path.GetFileName(properties.txtWelcomeSound.Text.Replace("\", "/")))
        ' Emptied, the box has no entry selected, and the sound stays as it is.
        properties.cboWelcome.Text = Nothing
        Assert.Equal(-1, properties.cboWelcome.SelectedIndex)
        Assert.Equal("Hello.wav", Path.GetFileName(properties.txtWelcomeSound.Text.Replace("\", "/")))
    End Sub

End Class
