Imports System.Net.NetworkInformation
Imports System.Reflection

''' <summary>
''' The main window as the program runs it: FormMain reads Language.ini and Parameter.ini beside
''' the program, and its buttons open FormSet, UserFormMente, FormWeb or the licence check.
''' </summary>
Public Class MainTests
    ''' <summary>
    ''' The six Parameter.ini lines in the order the tests rely on: editor, FastX, FastY, FastZ,
    ''' G00Hosei, G01Hosei.
    ''' </summary>
    Private Shared ReadOnly Param As String() = {"notepad", "10000", "9000", "5000", "1.5", "0.8"}

    ''' <summary>Writes both ini files, shows a FormMain and returns it with its messages.</summary>
    Private Shared Function OpenMain(ByVal lang As String, ByVal btn As String, ByVal param As String(), Optional ByRef msgs As List(Of String) = Nothing) As FormMain
        ' Language.ini holds the language on its first line and, on its second, ON or OFF for
        ' whether the language button is shown.
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Language.ini"), {lang, btn})
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Parameter.ini"), param)
        Dim f As New FormMain
        ' The messages raised while the window loads are collected, so a complaint about the ini
        ' files reaches the caller through msgs.
        msgs = Ui.Messages(Sub() f.Show())
        Return f
    End Function

    ''' <summary>Closes what the main window left open, then the window (its FormClosing closes the mutex).</summary>
    Private Shared Sub CloseAll(ByVal f As FormMain)
        ' The open forms are copied with ToList first, because closing a form removes it from
        ' Application.OpenForms while the loop runs.
        For Each g As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If g IsNot f Then g.Close()
        Next
        f.Close()
        ' The ini files are removed only after closing, because closing the main window writes
        ' Parameter.ini again.
        Ui.CleanIni()
    End Sub

    Private Shared Function ParamFile() As String()
        Return File.ReadAllLines(Path.Combine(Application.StartupPath, "Parameter.ini"))
    End Function

    <Fact>
    Public Sub MainWindow_ReadsIni_AndKeepsASetValueAcrossARestart()
        ' Leftover ini files from an earlier test are removed before this test writes its own.
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            ' The shared globals English, UseEditor, FastY and G01Hosei are filled from the ini
            ' files while the window loads; JAPANESE leaves English False.
            Assert.False(English)
            Assert.Equal("notepad", UseEditor)
            Assert.Equal(9000, FastY)
            Assert.Equal(0.8, G01Hosei)
            ' Ui.Run clicks btnSet and passes the dialog that opens to the second lambda, which
            ' changes only FastX and confirms with OK.
            Ui.Run(Sub() f.btnSet.PerformClick(),
                   Sub(g)
                       CType(g, FormSet).txtFastX.Text = "12000"
                       CType(g, FormSet).OK_Button.PerformClick()
                   End Sub)
        Finally
            f.Close()
        End Try
        Assert.Equal({"notepad", "12000", "9000", "5000", "1.5", "0.8"}, ParamFile())

        ' FastX is zeroed, so 12000 after the second Show can only have been read back from the
        ' rewritten file.
        FastX = 0
        Dim f2 As New FormMain
        f2.Show()
        Assert.Equal(12000, FastX)
        CloseAll(f2)
    End Sub

    <Fact>
    Public Sub UnreadableParameterIni_GetsAMessage_TheWindowOpens_AndClosingRewritesIt()
        Ui.CleanIni()
        Dim msgs As List(Of String) = Nothing
        ' The two-line parameter file is short and its second value is not a number; the single
        ' message names both ini files.
        Dim f = OpenMain("JAPANESE", "ON", {"notepad", "fast"}, msgs)
        Try
            Assert.Single(msgs)
            Assert.Contains("Language.iniまたは、Parameter.iniファイルが読めません。", msgs(0))
            ' A failed read still leaves the window showing.
            Assert.True(f.Visible)
            ' The file is not left open: closing writes it again.
            f.Close()
            Assert.Equal("notepad", ParamFile()(0))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageButton_SwitchesTheMainLabels_AndOffHidesIt()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            ' The language button's caption names the language it switches to, and each click
            ' flips the global English and relabels the main buttons.
            Assert.True(f.btnEnglish.Visible)
            Assert.Equal("English", f.btnEnglish.Text)
            Assert.Equal("設定", f.btnSet.Text)
            f.btnEnglish.PerformClick()
            Assert.True(English)
            Assert.Equal({"Japanese", "Parameter", "Maintenance", "END", "Display NC data (Multi)"},
                         {f.btnEnglish.Text, f.btnSet.Text, f.btnMainte.Text, f.btnEnd.Text, f.btnNcDisp.Text})
            f.btnEnglish.PerformClick()
            Assert.False(English)
            Assert.Equal({"English", "設定", "メンテナンス", "終了"}, {f.btnEnglish.Text, f.btnSet.Text, f.btnMainte.Text, f.btnEnd.Text})
        Finally
            CloseAll(f)
        End Try

        ' With OFF the button is hidden, and ENGLISH gives English captions from the start.
        f = OpenMain("ENGLISH", "OFF", Param)
        Try
            Assert.False(f.btnEnglish.Visible)
            Assert.Equal("Parameter", f.btnSet.Text)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub SetDialog_ShowsTheSixValues_OkStoresThem_CancelStoresNothing()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            Dim shown As String() = Nothing
            ' Every value fill types differs from Param, so a store by either Cancel or OK would
            ' show up.
            Dim fill = Sub(s As FormSet)
                           s.txtEditor.Text = "vi" : s.txtFastX.Text = "1" : s.txtFastY.Text = "2"
                           s.txtFastZ.Text = "3" : s.txtG00Hosei.Text = "1.25" : s.txtG01Hosei.Text = "0.5"
                       End Sub
            Ui.Run(Sub() f.btnSet.PerformClick(),
                   Sub(g)
                       Dim s = CType(g, FormSet)
                       ' The boxes are read before fill, which shows that the dialog opens holding
                       ' the current values.
                       shown = {s.txtEditor.Text, s.txtFastX.Text, s.txtFastY.Text, s.txtFastZ.Text, s.txtG00Hosei.Text, s.txtG01Hosei.Text}
                       fill(s)
                       s.Cancel_Button.PerformClick()
                   End Sub)
            Assert.Equal(Param, shown)
            ' After Cancel all six globals still hold Param's values; CStr gives "1.5" and "0.8"
            ' back for the doubles.
            Assert.Equal({"notepad", "10000", "9000", "5000", "1.5", "0.8"},
                         {UseEditor, CStr(FastX), CStr(FastY), CStr(FastZ), CStr(G00Hosei), CStr(G01Hosei)})

            Ui.Run(Sub() f.btnSet.PerformClick(),
                   Sub(g)
                       fill(CType(g, FormSet))
                       CType(g, FormSet).OK_Button.PerformClick()
                   End Sub)
            ' After OK every one of the six is stored, including the editor text.
            Assert.Equal({"vi", "1", "2", "3", "1.25", "0.5"},
                         {UseEditor, CStr(FastX), CStr(FastY), CStr(FastZ), CStr(G00Hosei), CStr(G01Hosei)})
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub SetDialog_BlankNonNumericOrTooLargeNumber_GetsAMessage_StaysOpen_AndStoresNothing()
        Ui.CleanIni()
        ' ENGLISH makes both the label and the validation message English.
        Dim f = OpenMain("ENGLISH", "ON", Param)
        Try
            Dim openAfter As New List(Of Boolean)
            Dim label As String = ""
            Dim dlg As Form = Nothing
            ' OK is pressed after the helper's timer tick, so the timer can answer the messages.
            Dim msgs = Ui.Run(Sub() f.btnSet.PerformClick(),
                              Sub(g)
                                  Dim s = CType(g, FormSet)
                                  dlg = g
                                  label = s.Label2.Text
                                  ' Three bad OKs follow: a blank FastZ, "abc" in G01Hosei, and
                                  ' 3000000000 in FastX, which exceeds Int32.MaxValue
                                  ' (2147483647).
                                  s.BeginInvoke(Sub()
                                                    s.txtEditor.Text = "vi"
                                                    s.txtFastZ.Text = ""
                                                    s.OK_Button.PerformClick()
                                                    ' Visible is recorded after each OK, so openAfter
                                                    ' shows whether the dialog survived each refusal.
                                                    openAfter.Add(s.Visible)
                                                    s.txtFastZ.Text = "3"
                                                    s.txtG01Hosei.Text = "abc"
                                                    s.OK_Button.PerformClick()
                                                    openAfter.Add(s.Visible)
                                                    s.txtG01Hosei.Text = "1"
                                                    s.txtFastX.Text = "3000000000"
                                                    s.OK_Button.PerformClick()
                                                    openAfter.Add(s.Visible)
                                                    ' Cancel finally closes the dialog so that Ui.Run
                                                    ' can return.
                                                    s.Cancel_Button.PerformClick()
                                                End Sub)
                              End Sub)
            Assert.Equal("Rapid feed X (mm/min)", label)
            ' There is one identical message per refused OK, three in all.
            Assert.Equal(Enumerable.Repeat("Input numbers in Rapid feed and correction.", 3), msgs)
            Assert.Equal({True, True, True}, openAfter)
            Assert.Equal({"notepad", "5000", "0.8"}, {UseEditor, CStr(FastZ), CStr(G01Hosei)})
            ' Under Mono, finalizing an undisposed dialog that owned a message box ends the process.
            Assert.True(dlg.IsDisposed)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub Maintenance_ListsEachAdapterTypeAndAddress_AsGetUsrCodeComparesThem()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            Dim rows As New List(Of String())
            Dim opened As Form = Nothing
            Dim msgs = Ui.Run(Sub() f.btnMainte.PerformClick(),
                              Sub(g)
                                  opened = g
                                  ' Each list row holds the adapter type in sub-item 0 and its
                                  ' physical address in sub-item 1.
                                  For Each it As ListViewItem In CType(g, UserFormMente).lvwCode.Items
                                      rows.Add({it.SubItems(0).Text, it.SubItems(1).Text})
                                  Next
                                  CType(g, UserFormMente).btnClose.PerformClick()
                              End Sub)
            Assert.Empty(msgs)
            Assert.Equal("UserFormMente", opened.GetType().Name)
            ' btnClose leaves the maintenance form disposed, not just hidden.
            Assert.True(opened.IsDisposed)
            Dim nics = NetworkInterface.GetAllNetworkInterfaces()
            ' The rows must match NetworkInterface.GetAllNetworkInterfaces one for one and in the
            ' same order, and GetUsrCode must accept every type and address pair as listed.
            Assert.Equal(nics.Length, rows.Count)
            For i As Integer = 0 To nics.Length - 1
                Assert.Equal({nics(i).NetworkInterfaceType.ToString, nics(i).GetPhysicalAddress().ToString}, rows(i))
                Assert.True(CBool(UserRightCheck.GetUsrCode(rows(i)(0), rows(i)(1))))
            Next
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub Link_OpensFormWebModeless_OnTheMakersAddress()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            ' A LinkLabel raises LinkClicked from its protected OnLinkClicked.
            Dim onClick = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The click is raised with the label's first link, as a user's click on it would be.
            Dim msgs = Ui.Messages(Sub() onClick.Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))}))
            Assert.Empty(msgs)
            ' Single demands exactly one FormWeb; it is found open after the click returns, so it
            ' was shown modeless.
            Dim w = Application.OpenForms.OfType(Of FormWeb)().Single()
            Assert.True(w.Visible)
            Assert.Equal("http://www.ncvendor.example", f.LinkLabel1.Text)
            ' The web window's title is the link text.
            Assert.Equal(f.LinkLabel1.Text, w.Text)
        Finally
            CloseAll(f)
        End Try
    End Sub

    ''' <summary>Clicks a button that is behind the licence check; returns the messages and the windows opened.</summary>
    Private Shared Function Refused(ByVal b As Button, ByVal opened As List(Of String)) As List(Of String)
        ' Any form the click opens is recorded and closed at once, so a screen opened past the
        ' licence check shows up in opened instead of blocking the test.
        Return Ui.Run(Sub() b.PerformClick(),
                      Sub(g)
                          opened.Add(g.GetType().Name)
                          g.Close()
                      End Sub)
    End Function

    <Fact>
    Public Sub ContourButtons_ShowTheLicenceRefusal_AndOpenNoScreen()
        Ui.CleanIni()
        Dim f = OpenMain("ENGLISH", "ON", Param)
        Try
            Dim opened As New List(Of String)
            ' Each of the four contour buttons raises exactly one English refusal message.
            For Each b As Button In {f.btnProfileR, f.btnProfileF, f.btnProfileRC, f.btnProfileFC}
                Assert.Equal({"EasyPro_UserMath.dll is broken."}, Refused(b, opened))
            Next
            Assert.Empty(opened)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub NcDispButton_ShowsTheLicenceRefusalInJapanese_AndOpensNoScreen()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            Dim opened As New List(Of String)
            ' btnNcDisp has its own Japanese refusal text, and it too opens nothing.
            Assert.Equal({"正常なEasyPro_UserMath.dllファイルがありません。"}, Refused(f.btnNcDisp, opened))
            Assert.Empty(opened)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact>
    Public Sub EndButton_ClosesTheProgram_AndWritesParameterIni()
        Ui.CleanIni()
        Dim f = OpenMain("JAPANESE", "ON", Param)
        Try
            ' With the file deleted and FastZ set straight in the global, a file holding 4000 can
            ' only have been written from memory by the End handler.
            File.Delete(Path.Combine(Application.StartupPath, "Parameter.ini"))
            FastZ = 4000
            Dim msgs = Ui.Messages(Sub() f.btnEnd.PerformClick())
            ' Application.Exit posts a quit message, which would end the next test's dialog.
            Application.DoEvents()
            Assert.Empty(msgs)
            Assert.True(f.IsDisposed)
            ' Only the fourth line differs from Param, matching the FastZ set above.
            Assert.Equal({"notepad", "10000", "9000", "4000", "1.5", "0.8"}, ParamFile())
        Finally
            CloseAll(f)
        End Try
    End Sub
End Class
