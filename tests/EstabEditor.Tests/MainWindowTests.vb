''' <summary>
''' Tests the main window and the preferences it keeps: the first run's menus, tabs and stored
''' values, the recent files list, and window sizes kept across restarts. It also covers how
''' right-anchored controls lay out and the command output pane. Each test starts with
''' ResetPreferences(True). ResetPreferences(False) follows a save or a closed window to read back
''' what was kept.
''' </summary>
Public Class MainWindowTests

    Private Shared Function MenuNamed(ByVal in_mnuParent As Menu, ByVal in_strText As String) As MenuItem
        ' First throws if no item has exactly this text, so a renamed menu fails the test at once.
        Return in_mnuParent.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = in_strText)
    End Function

    <Fact>
    Public Sub MainWindowStartsOnFirstRun()
        ResetPreferences(True)

        Using frm As New frmMain()
            frm.Show()
            Application.DoEvents()

            Dim mnuFile As MenuItem = MenuNamed(frm.Menu, "File")
            Assert.True(MenuNamed(frm.Menu, "Window").Visible)
            Dim mnuRecent As MenuItem = MenuNamed(mnuFile, "Recent Files")
            ' An empty recent list shows a single disabled "(no entries)" item.
            Assert.Equal(1, mnuRecent.MenuItems.Count)
            Assert.Equal("(no entries)", mnuRecent.MenuItems(0).Text)
            Assert.False(mnuRecent.MenuItems(0).Enabled)

            Dim tabs As TabControl = FindControl(Of TabControl)(frm, "tabNavigator")
            Assert.Equal(New String() {"Forces", "Weapons", "Ammo", "Vehicles", "Formations"}, _
                         tabs.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())

            ' The first run records the window's own size, not an empty one.
            Assert.Equal(frm.Size, Preferences.Instance().MainWindowSize)
            Assert.True(frm.Width > 0)
            Assert.True(Preferences.Instance().WarnAboutSaveBeforeCompile)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RecentFileSavedAndLoadedComesBackFirst()
        ResetPreferences(True)
        Preferences.Instance().AddRecentFile("first.xml")
        Preferences.Instance().AddRecentFile("second.xml")
        ' Adding first.xml again moves it to the front without making a second entry, and the
        ' reset below shows that this order survives being saved and read back.
        Preferences.Instance().AddRecentFile("first.xml")
        Preferences.Instance().Save()

        ResetPreferences(False)
        Assert.Equal(New Object() {"first.xml", "second.xml"}, Preferences.Instance().RecentFiles.ToArray())
    End Sub

    ' An editor and a search window opened from the main window come back at the size they were
    ' closed at, also after a restart; one that was maximised makes the next one open maximised.
    <Fact>
    Public Sub EditorAndSearchWindowsReopenAtTheSizeTheyWereClosedAt()
        ResetPreferences(True)
        ' Run 1 sets the sizes on its first opening. The second opening, and both openings of run
        ' 2 after a reset, must get those sizes back, so they are recorded when the windows close
        ' and kept through ResetPreferences(False).
        For nRun As Integer = 1 To 2
            Dim frm As frmMain = OpenMainWindowWithTestFile()
            Dim doc As EstabDocument = MainWindowDocument(frm)
            For nOpening As Integer = 1 To 2
                frm.OpenEstabEditorWindow(9)
                frm.OpenSearchWindow(New EstabSearch.EstabsUsingEquipment(doc, 9))
                Application.DoEvents()
                Dim frmEditor As Form = frm.MdiChildren.First(Function(f) TypeOf f Is EstabObjectEditorContainer)
                Dim frmSearch As Form = frm.MdiChildren.First(Function(f) TypeOf f Is EstabSearchWindow)
                If nRun = 1 AndAlso nOpening = 1 Then
                    frmEditor.Size = New Size(700, 600)
                    frmSearch.Size = New Size(650, 450)
                End If
                Assert.Equal(New Size(700, 600), frmEditor.Size)
                Assert.Equal(New Size(650, 450), frmSearch.Size)
                frmEditor.Close()
                frmSearch.Close()
            Next
            CloseMainWindow(frm)
            ResetPreferences(False)
        Next

        Using frmSaved As New Form(), frmMaximised As New Form()
            frmSaved.WindowState = FormWindowState.Maximized
            ' Saving the ammo editor's window as maximised makes GetWindowSize maximise a form for
            ' the side editor too, so the maximised state is not tied to one editor type.
            Preferences.Instance().SaveWindowSize(GetType(EstabAmmoEditor), frmSaved)
            Preferences.Instance().GetWindowSize(GetType(EstabSideEditor), frmMaximised)
            Assert.Equal(FormWindowState.Maximized, frmMaximised.WindowState)
        End Using
    End Sub

    ' Controls anchored to the right of an editor opened from the main window stay inside their
    ' tab page when the window is made larger.
    <Fact>
    Public Sub RightHandControlsStayInsideAWidenedEditor()
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()
        frm.OpenEstabEditorWindow(3)
        frm.OpenEstabEditorWindow(4)
        For Each frmEditor As Form In frm.MdiChildren
            frmEditor.Size = New Size(700, 600)
        Next
        Application.DoEvents()

        For Each strName As String In New String() {"cmdAddRank", "cmdRemoveRank", "txtSelectedEquipmentQty"}
            ' Each control is searched for in all open child windows, since the rank buttons and
            ' the quantity box belong to different editors.
            Dim ctl As Control = frm.MdiChildren.SelectMany(Function(f) f.Controls.Find(strName, True)).First()
            Dim rcBounds As Rectangle = ctl.Bounds
            Dim ctlPage As Control = ctl.Parent
            ' Each parent's location is added until the tab page is reached, which puts the bounds
            ' in the page's client coordinates.
            While Not TypeOf ctlPage Is TabPage
                rcBounds.Offset(ctlPage.Location)
                ctlPage = ctlPage.Parent
            End While
            Assert.True(ctlPage.ClientRectangle.Contains(rcBounds), strName & " " & rcBounds.ToString() & " outside " & ctlPage.ClientRectangle.ToString())
        Next

        CloseMainWindow(frm)
    End Sub

    ' The compile pane shows both output streams of the command it runs, added on the window's
    ' own thread.
    <Fact>
    Public Sub CommandOutputShowsTheCommandsLinesOnTheWindowsThread()
        ResetPreferences(True)
        Using frm As New frmMain()
            frm.Show()
            Dim pane As New CommandOutputWindow(frm)
            frm.Controls.Add(pane)
            Dim txtOutput As TextBox = FindControl(Of TextBox)(pane, "txtCommandOutput")
            Dim colThreads As New List(Of Integer)
            AddHandler txtOutput.TextChanged, Sub() colThreads.Add(Threading.Thread.CurrentThread.ManagedThreadId)

            ' The shell writes one line to standard output and one to standard error. The test
            ' needs a POSIX shell at /bin/sh.
            pane.RunCommand("/bin/sh", "-c ""echo 'ERROR: object 4 (force): bad'; echo finished 1>&2""")
            Dim dtEnd As Date = Date.Now.AddSeconds(20)
            ' The lines arrive later than RunCommand returns, so the test pumps messages for up to
            ' 20 seconds until both lines are present, each ended by CrLf.
            While Not (txtOutput.Text.Contains("bad" & vbCrLf) AndAlso txtOutput.Text.Contains("finished" & vbCrLf)) AndAlso Date.Now < dtEnd
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While

            ' The pane first writes the command itself after "> ".
            Assert.StartsWith("> /bin/sh -c", txtOutput.Text)
            Assert.Contains("ERROR: object 4 (force): bad" & vbCrLf, txtOutput.Text)
            Assert.Contains("finished" & vbCrLf, txtOutput.Text)
            ' Every TextChanged ran on the test's thread, which created the form, so the pane adds
            ' lines on the window's own thread.
            Assert.All(colThreads, Sub(n) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, n))
            frm.Close()
        End Using
    End Sub

End Class
