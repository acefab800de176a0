' Main menu window of the program. On load it claims a named mutex so a second copy can detect the
' first. It then reads Language.ini and Parameter.ini from the startup folder into values declared
' outside this class, and applies captions through Hyoji. Buttons open dialog forms modally, most
' of them only after UserRightCheck.UserCheckRight passes, and dispose them afterward. On closing,
' the six Parameter.ini values are written back in the order Load reads them, so the two sequences
' must stay aligned.
Imports System.IO
Public Class FormMain
    ''' <summary>
    ''' Created in Load and closed in FormClosing; the name "EasyPro" is what lets another running
    ''' instance see it.
    ''' </summary>
    Private objMutex As Threading.Mutex
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
        ' Close raises FormClosing first, so Parameter.ini is saved before the application exits.
        Application.Exit()
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '''''  Iniファイルを更新する   '''''
        '   (1)  Parameter.ini   ''''''''''
        Dim sw As StreamWriter
        ' Overwrites Parameter.ini in Curdr, which Load sets; the line order must match the
        ' ReadLine order in Load: UseEditor, FastX, FastY, FastZ, G00Hosei, G01Hosei.
        sw = New StreamWriter(Curdr & "\Parameter.ini")
        sw.WriteLine(UseEditor)
        sw.WriteLine(FastX)
        sw.WriteLine(FastY)
        sw.WriteLine(FastZ)
        sw.WriteLine(G00Hosei)
        sw.WriteLine(G01Hosei)

        sw.Close()

        ' Releases the mutex handle opened in Load.
        objMutex.Close()
    End Sub

    '   起動時に環境を読み込む  '''''
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objMutex = New Threading.Mutex(False, "EasyPro")
        ' A timeout of 0 makes WaitOne return at once; False means another process already holds
        ' "EasyPro".
        If (objMutex.WaitOne(0, False) = False) Then
            '   既存プロセスの存在を示すメッセージを表示し
            ' Language.ini is read only further down, so its first line is looked at here.
            If File.Exists(Application.StartupPath & "\Language.ini") AndAlso _
                File.ReadLines(Application.StartupPath & "\Language.ini").FirstOrDefault() = "ENGLISH" Then
                ' The message language follows the first line of Language.ini, so "ENGLISH" gives
                ' this text and anything else gives the Japanese one.
                MessageBox.Show("Already Program has started!")
            Else
                MessageBox.Show("すでにアプリケーションが起動しています。")
            End If
            '   アプリケーションを終了する
            Me.Close()
        End If

        '''''  Iniファイル読込みで環境を読み込む ''''
        Try
            '   (1)  Language.ini       ''''''''''''
            Curdr = Application.StartupPath
            ' If Language.ini is absent, English and LangButton keep whatever values they already
            ' had, and btnEnglish keeps its designer visibility.
            If File.Exists(Curdr & "\Language.ini") Then
                Dim sr As StreamReader
                Dim lang As String = ""
                Dim btnf As String = ""
                sr = New StreamReader(Curdr & "\Language.ini")
                ' ReadLine returns Nothing past the end of the file, and only an exact,
                ' case-sensitive "ENGLISH" selects English.
                lang = sr.ReadLine                             'ENGLISH
                btnf = sr.ReadLine                             'ON or OFF
                sr.Close()
                'language mode
                If lang = "ENGLISH" Then                   ' English
                    English = True
                Else                                            ' other is Japanese
                    English = False
                End If
                ' A missing second line gives Nothing, which is not "OFF", so the button is shown.
                If btnf = "OFF" Then                       ' ボタンを表示しない
                    LangButton = False
                Else                                            ' その他はボタンを表示する
                    LangButton = True
                End If
                'language button
                If LangButton Then
                    btnEnglish.Visible = True
                    If English Then
                        ' The caption names the language the button switches to, not the current
                        ' one.
                        btnEnglish.Text = "Japanese"
                    Else
                        btnEnglish.Text = "English"
                    End If
                Else
                    btnEnglish.Visible = False
                End If
            End If

            '   (2)  Parameter.ini   ''''''''''''
            If File.Exists(Curdr & "\Parameter.ini") Then
                Using sr As New StreamReader(Curdr & "\Parameter.ini")
                UseEditor = sr.ReadLine
                ' A non-numeric line throws here; the Catch below then skips the remaining values
                ' and the call to Hyoji.
                FastX = CInt(sr.ReadLine)
                FastY = CInt(sr.ReadLine)
                FastZ = CInt(sr.ReadLine)
                G00Hosei = CDbl(sr.ReadLine)
                G01Hosei = CDbl(sr.ReadLine)

                End Using
            End If
            ' Applies captions for the English flag set above.
            Call Hyoji()
        Catch ex As Exception
            ' Shown for a failure in either file, because both are read inside one Try.
            MsgBox(Curdr & "\Language.iniまたは、Parameter.iniファイルが読めません。" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub btnProfileR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileR.Click
        ' The dialog opens modally only when UserCheckRight returns True; Dispose is needed
        ' because a form shown with ShowDialog is not disposed when it closes.
        Dim fp As New FormProfileR
        If UserRightCheck.UserCheckRight() Then
            fp.ShowDialog()
            fp.Dispose()
        End If
    End Sub

    Private Sub btnProfileF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileF.Click
        ' Same rights-checked modal pattern as btnProfileR.
        Dim fp As New FormProfileF
        If UserRightCheck.UserCheckRight() Then
            fp.ShowDialog()
            fp.Dispose()
        End If
    End Sub
    Private Sub btnProfileRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileRC.Click
        ' Same rights-checked modal pattern.
        Dim fp As New FormProfileRC
        If UserRightCheck.UserCheckRight() Then
            fp.ShowDialog()
            fp.Dispose()
        End If
    End Sub
    Private Sub btnProfileFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileFC.Click
        ' Same rights-checked modal pattern.
        Dim fp As New FormProfileFC
        If UserRightCheck.UserCheckRight() Then
            fp.ShowDialog()
            fp.Dispose()
        End If
    End Sub


    Private Sub btnNcDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNcDisp.Click
        ' Same rights-checked modal pattern, for the NC display form.
        Dim fp As New FormNCdisp
        If UserRightCheck.UserCheckRight() Then
            fp.ShowDialog()
            fp.Dispose()

        End If

    End Sub
    '    メンテナンス
    Private Sub btnMainte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainte.Click
        ' Maintenance opens without the rights check.
        Dim fp As New UserFormMente
        fp.ShowDialog()
        fp.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles the language for this session only; nothing here writes Language.ini, so the next
    ''' start again uses the file.
    ''' </summary>
    Private Sub btnEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnglish.Click
        If English Then
            English = False
            btnEnglish.Text = "English"
        Else
            English = True
            btnEnglish.Text = "Japanese"
        End If
        Call Hyoji()
    End Sub

    ''' <summary>
    ''' Sets every caption from the English flag, and swaps Panel2 and Panel4 so exactly one of them
    ''' is visible for each language.
    ''' </summary>
    Private Sub Hyoji()
        If English Then
            Me.Text = "Easy Profile"
            Label1.Text = "Easy Profile"
            Label2.Text = "Back Up Profile "
            Label3.Text = "New Information"
            Panel2.Visible = False
            Panel4.Visible = True
            btnMainte.Text = "Maintenance"
            btnSet.Text = "Parameter"
            Label4.Text = "   OFFSET  G41   "
            Label5.Text = " TOOL CENTER　"
            btnProfileR.Text = "PRO Rough"
            btnProfileF.Text = "PRO Finish"
            btnProfileRC.Text = "PRO Rough"
            btnProfileFC.Text = "PRO Finish"
            btnNcDisp.Text = "Display NC data (Multi)"
            btnEnd.Text = "END"
        Else
            Me.Text = "簡易輪郭"
            Label1.Text = "簡易輪郭"
            Label2.Text = "バックアップ面のプロファイル"
            Label3.Text = " 　　　最新情報"
            Panel2.Visible = True
            Panel4.Visible = False
            btnMainte.Text = "メンテナンス"
            btnSet.Text = "設定"
            Label4.Text = "オフセット　Ｇ４１"
            Label5.Text = "　工具中心　　"
            btnProfileR.Text = "輪郭 荒取"
            btnProfileF.Text = "輪郭 仕上"
            btnProfileRC.Text = "輪郭 荒取"
            btnProfileFC.Text = "輪郭 仕上"
            btnNcDisp.Text = "ＮＣ作図（重ね書き）"
            btnEnd.Text = "終了"
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opened modeless with Show, so the main window stays usable while it is open.
        Dim flw As New FormWeb
        flw.Show()
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        ' The settings dialog opens without the rights check and is disposed after it closes.
        Dim fp As New FormSet

        fp.ShowDialog()
        fp.Dispose()

    End Sub
End Class
