Imports System.IO

''' <summary>The menu jobs: system settings, version, help, SYSTEM folder and vendor site, exit and the window.</summary>
Public Class MenuTests

    <Fact>
    Public Sub SystemSettingsOkSavesExportPrintChoicesForNextStartAndCancelKeepsThem()
        ' The first run saves the settings and exits. The second starts in a new domain, so the
        ' values it finds can only come from the saved file.
        Environment.CurrentDirectory = AppHost.NewDir()
        Directory.CreateDirectory(Path.Combine(Environment.CurrentDirectory, "out"))
        Fresh.Run(AddressOf ChangeSettings)
        Fresh.Run(AddressOf SettingsAreBack)
    End Sub

    Shared Sub ChangeSettings()
        Dim out = Path.Combine(Environment.CurrentDirectory, "out")
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form
            Dim papers As List(Of String) = Nothing
            m.BeginInvoke(Sub() m.Tsm_Config.PerformClick())
            ' Export format index 1 is EXP_CSV, as the check after Cancel shows. The export-folder
            ' button is pressed through BeginInvoke so that its folder dialog does not block
            ' Answer.
            Dim sf = AppHost.Answer(Of SettingForm)(Sub(f)
                                                        papers = f.ICB_Paper.Items.Cast(Of String).ToList()
                                                        f.ICB_ExpForm.SelectedIndex = 1
                                                        f.ICB_PrtName.SelectedItem = "PDF"
                                                        f.ICB_Paper.SelectedItem = "A5"
                                                        f.ICB_Landscape.SelectedIndex = 1
                                                        f.BeginInvoke(Sub() f.Btn_ExpDir.PerformClick())
                                                    End Sub)
            ' Mono's folder dialog: open the tree down to the folder, then OK.
            Dim fb = AppHost.WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "Browse For Folder"), 10)
            fb.Invoke(Sub()
                          ' From the My Computer node, each step expands a node and goes to the
                          ' child tagged "/" or tagged with a parent folder of out, until the
                          ' node's tag equals out.
                          Dim node = fb.Controls.OfType(Of TreeView).Single().Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "My Computer")
                          Do Until CStr(node.Tag) = out
                              node.Expand()
                              node = node.Nodes.Cast(Of TreeNode).First(Function(n) CStr(n.Tag) = "/" OrElse (out & "/").StartsWith(CStr(n.Tag) & "/"))
                          Loop
                          node.TreeView.SelectedNode = node
                          fb.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                      End Sub)
            sf.Invoke(Sub() sf.Btn_OK.PerformClick())
            ' The menu's handler has ended once its shade is closed; the next click must not run inside it.
            AppHost.WaitFor(Function() Not sf.Visible AndAlso Not Application.OpenForms.OfType(Of MainFormShade).Any(), 10)
            Assert.Contains("A5", papers)
            ' The paper list holds A5 and no paper twice.
            Assert.Equal(papers.Distinct(), papers)

            m.BeginInvoke(Sub() m.Tsm_Config.PerformClick())
            ' Cancel drops the changed format and orientation, so the format stays the EXP_CSV
            ' saved with OK.
            AppHost.Answer(Of SettingForm)(Sub(f)
                                               f.ICB_ExpForm.SelectedIndex = 0
                                               f.ICB_Landscape.SelectedIndex = 0
                                               f.Btn_Cancel.PerformClick()
                                           End Sub)
            app.Ui(Sub() Assert.Equal(EXP_CSV, zenneria.AldatiaFSSystem.ExportType))
        End Using
    End Sub

    Shared Sub SettingsAreBack()
        Using app As New AppHost(Environment.CurrentDirectory)
            With zenneria.AldatiaFSSystem
                Assert.Equal({CStr(EXP_CSV), Path.Combine(app.Dir, "out"), "PDF", "A5", "True"},
                             {CStr(.ExportType), .ExportDir, .PrinterName, .PrintSize, CStr(.PrintLand)})
            End With
        End Using
    End Sub

    <Fact>
    Public Sub VersionAndHelpShowTheirDialogsAndFolderAndSiteGoToTheDesktop()
        Environment.CurrentDirectory = AppHost.NewDir()
        ' A recording xdg-open stands first on PATH, so the desktop's part is the same on every machine.
        Dim bin = AppHost.NewDir(), log = Path.Combine(bin, "opened")
        ' The script appends its first argument as one line to the log file.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        ' PATH is changed for the whole process, so the program inside the new domain finds the
        ' script first.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Fresh.Run(AddressOf VersionAndHelp)
        Dim opened = Function() If(File.Exists(log), File.ReadAllLines(log), {})
        AppHost.WaitFor(Function() opened().Length = 3, 10)
        Dim dir = Environment.CurrentDirectory
        ' The three openings may arrive in any order, so they are sorted before comparing: the
        ' help file, the SYSTEM folder and the site.
        Assert.Equal({dir & "/PR-v_Help.pdf", dir & "/SYSTEM", "https://www.vendor.example"}, opened().OrderBy(Function(l) l))
    End Sub

    Shared Sub VersionAndHelp()
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form
            Dim version As String = Nothing
            m.BeginInvoke(Sub() m.Tsh_Version.PerformClick())
            AppHost.Answer(Of VersionForm)(Sub(f)
                                               version = f.Lb_Version.Text
                                               f.btn_Close.PerformClick()
                                           End Sub)
            Assert.Equal("Version 1.01", version)
            m.BeginInvoke(Sub() m.Tsh_Help.PerformClick())
            ' Before the help file exists, the help item shows the not-found notice.
            Assert.Equal("ヘルプファイルが見つかりませんでした。", AppHost.Attention())
            File.WriteAllText("PR-v_Help.pdf", "")
            ' Each of the three menu items hands its target to the desktop's opener, and the
            ' window stays shown.
            For Each item In {m.Tsm_Dir, m.Tsh_Help, m.Tsh_Zenneria}
                app.Ui(Sub() item.PerformClick())
            Next
            Assert.True(m.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WindowMovesMaximisesMinimisesResetsAndExitSavesItsPlaceForNextStart()
        AppHost.WithLog()
        Dim saved = {"PR-v.system", "PR-v.devices", Monitor.MFG & ".config"}.Select(Function(n) Path.Combine(Environment.CurrentDirectory, "SYSTEM", n)).ToList()
        ' Setting an old write time lets the check after exit prove that exiting rewrote all three
        ' files.
        saved.ForEach(Sub(f) File.SetLastWriteTime(f, New Date(2020, 1, 1)))
        Fresh.Run(AddressOf MoveAndExit)
        Assert.All(saved, Sub(f) Assert.True(File.GetLastWriteTime(f).Year > 2020, f))
        Fresh.Run(AddressOf OpensWhereLeft)
    End Sub

    Shared Sub MoveAndExit()
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form
            ' bounds pairs the window's DesktopBounds with zenneria.WindowMode: 0 normal, 1
            ' minimised, 2 maximised.
            Dim bounds = Function() As String
                             Dim b As String = Nothing
                             app.Ui(Sub() b = m.DesktopBounds.ToString() & " " & zenneria.WindowMode)
                             Return b
                         End Function
            ' drag presses in the top strip at y 10, moves by dx and dy, and releases there.
            Dim drag = Sub(dx As Integer, dy As Integer) app.Ui(Sub()
                                                                    AppHost.Raise(m, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 10, 0))
                                                                    AppHost.Raise(m, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 300 + dx, 10 + dy, 0))
                                                                    AppHost.Raise(m, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 300 + dx, 10 + dy, 0))
                                                                End Sub)
            app.SelectMonitor()
            Assert.Equal("{X=160,Y=116,Width=1280,Height=768} 0", bounds())
            drag(-50, 30)
            ' Dragging by -50 and 30 moves the window from 160,116 to 110,146.
            Assert.Equal("{X=110,Y=146,Width=1280,Height=768} 0", bounds())
            ' A press below the top strip does not drag the window.
            app.Ui(Sub()
                       AppHost.Raise(m, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 100, 0))
                       AppHost.Raise(m, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 350, 130, 0))
                   End Sub)
            Assert.Equal("{X=110,Y=146,Width=1280,Height=768} 0", bounds())
            app.Ui(Sub() m.Btn_Max.PerformClick())
            ' Maximising sets mode 2 and bounds of -8,0 with a size of 1616 by 1008.
            Assert.Equal("{X=-8,Y=0,Width=1616,Height=1008} 2", bounds())
            ' A click on the maximised window keeps the bounds to restore to.
            app.Ui(Sub() AppHost.Raise(m, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 300, 10, 0)))
            app.Ui(Sub() m.Btn_Max.PerformClick())
            ' A second press restores the bounds kept before maximising.
            Assert.Equal("{X=110,Y=146,Width=1280,Height=768} 0", bounds())
            ' Without a window manager nothing iconifies the window; the size change that
            ' restoring it brings is raised here.
            app.Ui(Sub() m.Btn_Min.PerformClick())
            Assert.Equal(1, zenneria.WindowMode)
            app.Ui(Sub() AppHost.Raise(m, "OnSizeChanged", EventArgs.Empty))
            Assert.Equal("{X=110,Y=146,Width=1280,Height=768} 0", bounds())
            app.Ui(Sub() AppHost.Raise(m, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 300, 10, 0)))
            ' A double-click in the top strip puts the window at 160,120 at 1280 by 768.
            Assert.Equal("{X=160,Y=120,Width=1280,Height=768} 0", bounds())
            ' Dragging by 20 and -10 leaves the window at 180,110, the place the second run
            ' expects after the exit saves it.
            drag(20, -10)
            m.BeginInvoke(Sub() m.Tsm_Exit.PerformClick())
            AppHost.WaitFor(Function() Application.OpenForms.Count = 0, 10)
        End Using
    End Sub

    Shared Sub OpensWhereLeft()
        Using app As New AppHost(Environment.CurrentDirectory)
            app.Ui(Sub() Assert.Equal(New Drawing.Rectangle(180, 110, 1280, 768), app.Form.DesktopBounds))
        End Using
    End Sub

    <Fact>
    Public Sub RoundedShapeCoversTheControlButItsCorners()
        ' ModifierControl gives the rounded shape for a 150 by 22 control with 13 as its first
        ' argument. The centre and the middle of the left edge are inside, while the top-left and
        ' bottom-right corners are outside.
        Using g = Drawing.Graphics.FromImage(New Drawing.Bitmap(1, 1)), r As New Drawing.Region(zenneria.ModifierControl(13, New Drawing.Size(150, 22)))
            Assert.False(r.IsEmpty(g))
            Assert.Equal({True, True, False, False}, {r.IsVisible(75, 11), r.IsVisible(1, 11), r.IsVisible(0, 0), r.IsVisible(149, 21)})
        End Using
    End Sub

End Class
