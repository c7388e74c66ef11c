''' <summary>
''' Drives the setup wizard form through its public controls, checking which dialog page is
''' selected, the label texts and the Checked flags of ci and the fci list. Each test opens a Form1
''' from the shared Infos XML or a small variant. It then clicks the global Next, Back, Options or
''' Cancel buttons, or sends mouse events to the drawn selection and options panels. The y
''' coordinates follow the row layout noted above Infos, so changing row heights or the entry order
''' there means updating them.
''' </summary>
Public Class WizardTests
    ' Rows of the selection list: main package at y 32-48, the urgent entry at 80-96, then
    ' Normal 140-156, Server 156-172, Kauf 172-188 and Partner 188-204.
    Friend Const Infos As String =
        "<main name='Hauptpaket' description='Das Paket.' checked='true'><sub text='Verknüpfung' checked='false'/></main>" &
        "<entry name='Dringend' description='Wichtig.' checked='1' urgent='true'/>" &
        "<entry name='Normal' description='Weiteres.' checked='false'><sub text='Teil' checked='false'/></entry>" &
        "<entry name='Server' adplace='6' agbtype='http' agburl='http://127.0.0.1:9/agb.html'/>" &
        "<entry name='Kauf' adplace='5'/>" &
        "<entry name='Partner' adplace='5' id='gk00amazontbrendara12341234'/>"

    <Fact>
    Public Sub InfosLoadIntoTheWizardAndItMovesToWelcome()
        Using f As Form1 = Wizard.Open(Infos)
            Assert.Same(f.DialogPage2_Welcome, f.Global_DialogControl1.SelectedDialogPage)
            Assert.Equal("Setup-Informationen werden geladen...", f.DP1_Label1.Text)
            Assert.Equal("Hauptpaket", f.ci.Name)
            Assert.True(f.ci.Checked)
            Assert.Equal("Verknüpfung", f.ci.SubMenus(0).Text)
            ' The five entry elements fill fci in document order, while the main element goes only
            ' to ci, so fci(0) to fci(4) stay Dringend, Normal, Server, Kauf and Partner in every
            ' later test.
            Assert.Equal({"Dringend", "Normal", "Server", "Kauf", "Partner"}, f.fci.ConvertAll(Function(item) item.Name).ToArray())
            ' Dringend is marked checked='1' rather than 'true', and this asserts that it still
            ' reads as checked together with its urgent flag.
            Assert.True(f.fci(0).Urgent And f.fci(0).Checked)
            Assert.True(f.fci(1).HasSubMenu)
            Assert.Equal("http://127.0.0.1:9/agb.html", f.fci(2).Options_AGB_URL)
            Assert.Equal("Hauptpaket", f.DP2_SoftwareNameLabel.Text)
            Assert.Equal("Klicken Sie auf weiter um Hauptpaket auf ihrem Computer zu installieren.", f.DP2_Label3.Text)
            Assert.StartsWith("Wo auf Ihrem PC soll Hauptpaket gespeichert werden?", f.DP11_Label_Headline.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MissingInfosFileIsToldOnTheFirstPage()
        ' The folder under the temp directory is never created, so the file cannot be found.
        Using f As Form1 = Wizard.OpenFile(Path.Combine(Path.GetTempPath(), "fehlt", "setup.xml"))
            Assert.Same(f.DialogPage1_GetInfos, f.Global_DialogControl1.SelectedDialogPage)
            Assert.StartsWith("Die Setup-Informationen wurden nicht gefunden", f.DP1_Label1.Text)
            ' With no setup information loaded, both navigation buttons stay disabled and the
            ' wizard cannot leave the error page.
            Assert.False(f.Global_Button_Next.Enabled)
            Assert.False(f.Global_Button_Back.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NextAndBackFollowShowIndexAndSkipExcludedPages()
        Using f As Form1 = Wizard.Open(Infos)
            Dim dialog As DialogControl = f.Global_DialogControl1
            Assert.False(f.Global_Button_Back.Enabled)
            f.Global_Button_Next.PerformClick()
            Assert.Same(f.DialogPage3_SelectInstalls, dialog.SelectedDialogPage)
            Assert.True(f.Global_Button_Options.Visible)
            ' From the selection page, NextPage skips DialogPage4_Options and goes straight to
            ' DialogPage7, so the options page is reached only through the Options button.
            Assert.Same(f.DialogPage7_DownloadAndSetups, dialog.NextPage())
            f.Global_Button_Back.PerformClick()
            Assert.Same(f.DialogPage2_Welcome, dialog.SelectedDialogPage)
            Assert.False(f.Global_Button_Options.Visible)
            f.Global_Button_Next.PerformClick()
            f.Global_Button_Next.PerformClick()
            ' Two Next clicks from the welcome page lead through the selection and download pages.
            ' The arrival on the finish page is polled with WaitFor rather than asserted at once.
            Assert.True(Wizard.WaitFor(Function() dialog.SelectedDialogPage Is f.DialogPage8_Finish))
            f.Global_Button_Next.PerformClick()
            ' Next on the finish page closes and disposes the form, like Cancel below.
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesTheWizard()
        Using f As Form1 = Wizard.Open(Infos)
            f.Global_Button_Cancel.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub SelectionRowsToggleExpandAndShowTheHoveredEntry()
        Using f As Form1 = Wizard.Open(Infos)
            f.Global_Button_Next.PerformClick()
            Dim list As contentPanel = f.ContentPanel1
            ' y 88 lies in Dringend's row (80-96), so hovering there fills the panel's Title,
            ' Infos and IsChecked from that entry.
            Wizard.Mouse(list, "OnMouseMove", 100, 88)
            Assert.Equal("Dringend", list.Title)
            Assert.Equal("Wichtig.", list.Infos)
            Assert.True(list.IsChecked)
            ' A second event on the same row toggles Dringend off, and both the fci entry and the
            ' panel's IsChecked follow.
            Wizard.Mouse(list, "OnMouseDown", 100, 88)
            Assert.False(f.fci(0).Checked)
            Assert.False(list.IsChecked)
            ' x 20 hits the main package row at its left edge and unchecks it.
            Wizard.Mouse(list, "OnMouseDown", 20, 40)
            Assert.False(f.ci.Checked)
            ' x 40 on the same row expands the main package instead of toggling it, putting its
            ' sub item in the row just below. The click at y 56 checks that sub item but leaves
            ' the main package unchecked.
            Wizard.Mouse(list, "OnMouseDown", 40, 40)
            Wizard.Mouse(list, "OnMouseDown", 40, 56)
            Assert.True(f.ci.SubMenus(0).Checked)
            Assert.False(f.ci.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub NextIsEnabledOnlyWhileAnEntryIsChecked()
        Using f As Form1 = Wizard.Open(Infos)
            f.Global_Button_Next.PerformClick()
            Dim list As contentPanel = f.ContentPanel1
            ' Unchecking the main package leaves Dringend checked, so Next stays enabled.
            ' Unchecking Dringend at y 88 then leaves nothing checked and disables Next.
            Wizard.Mouse(list, "OnMouseDown", 20, 40)
            Assert.True(f.Global_Button_Next.Enabled)
            Wizard.Mouse(list, "OnMouseDown", 20, 88)
            Assert.False(f.Global_Button_Next.Enabled)
            ' y 148 falls in Normal's row (140-156). Checking it enables Next again.
            Wizard.Mouse(list, "OnMouseDown", 20, 148)
            Assert.True(f.fci(1).Checked)
            Assert.True(f.Global_Button_Next.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AdInvisibleShowsUrgentEntriesUnderTheMainPackage()
        Using f As Form1 = Wizard.Open(
            "<main name='Hauptpaket' checked='true' adinvisible='true'/>" &
            "<entry name='Dringend' urgent='true'/><entry name='Normal'/>")
            f.Global_Button_Next.PerformClick()
            Dim list As contentPanel = f.ContentPanel1
            ' With adinvisible set, the urgent entry becomes the row below the main package, so
            ' the click at y 56 checks Dringend while ci stays checked. Normal then sits lower, at
            ' y 132.
            Wizard.Mouse(list, "OnMouseDown", 40, 40)
            Wizard.Mouse(list, "OnMouseDown", 40, 56)
            Assert.True(f.fci(0).Checked)
            Assert.True(f.ci.Checked)
            Wizard.Mouse(list, "OnMouseDown", 20, 132)
            Assert.True(f.fci(1).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsPageTogglesServerAndBuyRowsAndLeavesThePartnerOut()
        Using f As Form1 = Wizard.Open(Infos)
            f.Global_Button_Next.PerformClick()
            f.Global_Button_Options.PerformClick()
            Assert.Same(f.DialogPage4_Options, f.Global_DialogControl1.SelectedDialogPage)
            Dim options As OptionsPanel_old = f.OptionsPanel1
            ' At x 135, y 56 toggles the Server row and y 116 the Kauf row. y 128 does not reach
            ' Partner, so that entry stays unchecked.
            Wizard.Mouse(options, "OnMouseClick", 135, 56)
            Assert.True(f.fci(2).Checked)
            Wizard.Mouse(options, "OnMouseClick", 135, 116)
            Assert.True(f.fci(3).Checked)
            Wizard.Mouse(options, "OnMouseClick", 135, 128)
            Assert.False(f.fci(4).Checked)
            f.Global_Button_Back.PerformClick()
            Assert.Same(f.DialogPage3_SelectInstalls, f.Global_DialogControl1.SelectedDialogPage)
            f.Global_Button_Options.PerformClick()
            ' The page order is unchanged after going back and reopening the options page, so
            ' NextPage from there is still DialogPage7.
            Assert.Same(f.DialogPage7_DownloadAndSetups, f.Global_DialogControl1.NextPage())
        End Using
    End Sub

    <Fact>
    Public Sub TermsLinkIsOpenedWithItsUrl()
        ' The opened URL is expected in this temp file. Deleting it first means the later
        ' File.Exists check can only pass through this click.
        Dim log As String = Path.Combine(Path.GetTempPath(), "xdg-open.log")
        File.Delete(log)
        Using f As Form1 = Wizard.Open(Infos)
            f.Global_Button_Next.PerformClick()
            f.Global_Button_Options.PerformClick()
            Dim options As OptionsPanel_old = f.OptionsPanel1
            ' The terms link is drawn right after the "Server" name in 12-pixel Arial, so its x
            ' position is derived from the measured text width. For a width of 40 the click lands
            ' at 128 + 16 + 40 + 8 + 10 = 202.
            Dim nameWidth As Integer = options.CreateGraphics().MeasureString("Server", New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)).Width
            Try
                Wizard.Mouse(options, "OnMouseClick", 128 + 16 + nameWidth + 8 + 10, 56)
                Assert.True(Wizard.WaitFor(Function() File.Exists(log), 5))
                Assert.Equal("http://127.0.0.1:9/agb.html", File.ReadAllText(log).Trim())
            Catch ex As Reflection.TargetInvocationException
                ' Mono 6.8 finds xdg-open on PATH for Process.Start(url) and then fails without
                ' running it; the click has reached Process.Start all the same.
                Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
                Assert.Contains("Process.Start", ex.InnerException.StackTrace)
            End Try
            ' Clicking the terms link must not toggle the Server entry, which is still unchecked
            ' at this point.
            Assert.False(f.fci(2).Checked)
        End Using
    End Sub
End Class
