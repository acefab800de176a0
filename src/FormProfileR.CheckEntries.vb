' Validates the profile form's entries, converts them into the form's shared numeric fields and
' 0/1 flags, and only then hands over to analysis2. Checks run in a fixed order and stop at the
' first failure. A failure shows a message in English or Japanese, depending on English, and
' returns False. Fields set by earlier steps keep their new values when a later check fails. The
' order matters: CutR is derived from the diameter before the approach and escape lengths and
' radii are compared with it, and both output paths are built just before analysis2 runs.
Partial Public Class FormProfileR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check passes and analysis2(ist) also returns True; ist is not
    ''' used here and is passed on unchanged.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' Or evaluates every operand, so all nine required boxes are tested, but a single message
        ' covers whichever ones are blank.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtHeight.Text = "" Or _
           txtDepth.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or _
           txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Then
            '''''Missing entry'''''
            If English = True Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Each of the nine must also read as a number before it is converted below.
        If IsNumeric(txtZrapid.Text) = False Or IsNumeric(txtZFchange.Text) = False Or IsNumeric(txtHeight.Text) = False Or _
           IsNumeric(txtDepth.Text) = False Or IsNumeric(txtDia.Text) = False Or IsNumeric(txtD.Text) = False Or _
           IsNumeric(txtFeed.Text) = False Or IsNumeric(txtSpeed.Text) = False Or IsNumeric(txtPitch.Text) = False Then
            If English = True Then
                MsgBox("There is a value that is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値でないデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The diameter must be above zero because it fixes CutR, the limit that every approach and
        ' escape length or radius must exceed.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Example: a diameter of 10 gives CutR 5, so an approach length of 5 is rejected and 5.1
        ' is accepted, since the later tests use <=.
        CutR = CutterD / 2
        'unit sep
        Pitch = txtPitch.Text
        ' Zero pitch is refused along with negatives.
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' These three are converted first and then tested together.
        DNo = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text

        ' A zero or negative value in any of the three gives one shared message naming all three.
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")

            End If
            Return False
        End If
        '--------------------------------------------------

        'unit sep
        RapidZ = CDbl(txtZrapid.Text)
        ' The heights and depth below may be zero but not negative, unlike the diameter and pitch,
        ' which must be above zero.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ZFchange = CDbl(txtZFchange.Text)
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' RoughH is stored as entered, with no range test, before the depth is read.
        RoughH = CDbl(txtHeight.Text)
        ZDepth = CDbl(txtDepth.Text)
        If ZDepth < 0 Then
            If English = True Then
                MsgBox("Cutting Depth is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削深さ（＋）に、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Radio choices become 0/1 flags for later code: G92 is 1 when the Yes button is checked,
        ' and ReturnHeight is 1 when the rapid button is checked.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If


        ' With rbnAuto1 checked, the approach point is given by a length that must exceed CutR.
        ' Otherwise it is given by X and Y coordinates, which only need to be numeric. Only the
        ' fields of the chosen mode are updated.
        If rbnAuto1.Checked = True Then
            APflag = 1
            If IsNumeric(txtLeng1.Text) = False Then
                If English = True Then
                    MsgBox("There is no Approach point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APLeng = CDbl(txtLeng1.Text)
                ' Equal to CutR also fails; with a diameter of 10, a length of 5 is refused.
                If APLeng <= CutR Then
                    If English = True Then
                        MsgBox("Approach length is less than cutter radius.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("アプローチ長さが工具半径より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            APflag = 0
            If IsNumeric(txtX1.Text) = False Or IsNumeric(txtY1.Text) = False Then
                If English = True Then
                    MsgBox("There is no Approach coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APX = CDbl(txtX1.Text)
                APY = CDbl(txtY1.Text)
            End If
        End If

        ' An arc approach needs a radius greater than CutR. Without the arc, ARCflag1 is 0 and APR
        ' keeps whatever value it had.
        If rbnArc1.Checked = True Then
            ARCflag1 = 1
            If IsNumeric(txtR1.Text) = False Then
                If English = True Then
                    MsgBox("There is no Approach radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                APR = CDbl(txtR1.Text)
                If APR <= CutR Then
                    If English = True Then
                        MsgBox("Approach radius is less than cutter radius.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("アプローチ半径が工具半径より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ARCflag1 = 0
        End If

        ' The escape point follows the same rules as the approach, using the second set of boxes
        ' and the ES fields: a length above CutR when rbnAuto2 is checked, otherwise numeric X and
        ' Y.
        If rbnAuto2.Checked = True Then
            ESflag = 1
            If IsNumeric(txtLeng2.Text) = False Then
                If English = True Then
                    MsgBox("There is no Escape point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESLeng = CDbl(txtLeng2.Text)
                If ESLeng <= CutR Then
                    If English = True Then
                        MsgBox("Escape length is less than cutter radius.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("エスケープ長さが工具半径より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ESflag = 0
            If IsNumeric(txtX2.Text) = False Or IsNumeric(txtY2.Text) = False Then
                If English = True Then
                    MsgBox("There is no Escape coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESX = CDbl(txtX2.Text)
                ESY = CDbl(txtY2.Text)
            End If
        End If

        ' An arc escape needs a radius greater than CutR. Without it, ARCflag2 is 0 and ESR is
        ' left untouched.
        If rbnArc2.Checked = True Then
            ARCflag2 = 1
            If IsNumeric(txtR2.Text) = False Then
                If English = True Then
                    MsgBox("There is no Escape radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ESR = CDbl(txtR2.Text)
                If ESR <= CutR Then
                    If English = True Then
                        MsgBox("Escape radius is less than cutter radius.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("エスケープ半径が工具半径より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            ARCflag2 = 0
        End If

        '''''Missing entry'''''
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile3.Text = "" Then
            ' The directory and both file names are checked last, so any numeric error is reported
            ' before a missing name.
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                System.Windows.Forms.MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        Else
            ' Each path joins the directory and a file name with a backslash; for example,
            ' directory out and file p1 give out\p1.
            FilePath = txtDir.Text + "\" + txtFile.Text  'make route and file name
            FilePath3 = txtDir.Text + "\" + txtFile3.Text  'make route and file name
            ' analysis2 runs only after every field above has been set, and its result becomes
            ' this function's result.
            If analysis2(ist) = True Then               'main routine
                Return True
            Else
                Return False
            End If
        End If


    End Function
End Class
