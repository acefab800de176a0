' Checks the profile-cutting form's inputs, copies them into shared fields, and then hands off to
' analysis2. analysis first requires the nine main text boxes to be filled and numeric. It then
' converts and range-checks those values in a fixed order, turns radio button choices into 0/1
' flags, and reads the approach and escape values that those choices call for. It ends by building
' two file paths from one directory. Any failed check shows a message, in English or Japanese
' depending on English, and returns False at once, and fields assigned before that check keep
' their new values.
Partial Public Class FormProfileRC
    Inherits System.Windows.Forms.Form


    Private Function analysis(ByVal ist As Integer) As Boolean
        ' The blank test comes before the numeric test, so an empty box gets the "blank" message
        ' instead of the "not a number" one.
        If (txtZrapid.Text = "") Or (txtZFchange.Text = "") Or (txtHeight.Text = "") _
           Or (txtDepth.Text = "") Or (txtDia.Text = "") Or (txtD.Text = "") _
           Or (txtFeed.Text = "") Or (txtSpeed.Text = "") Or (txtPitch.Text = "") Then

            If English Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If
        ' Each of the nine must also read as a number before it is converted below.
        If IsNumeric(txtZrapid.Text) = False Or IsNumeric(txtZFchange.Text) = False Or IsNumeric(txtHeight.Text) = False Or _
           IsNumeric(txtDepth.Text) = False Or IsNumeric(txtDia.Text) = False Or IsNumeric(txtD.Text) = False Or _
           IsNumeric(txtFeed.Text) = False Or IsNumeric(txtSpeed.Text) = False Or IsNumeric(txtPitch.Text) = False Then
            If English Then
                MsgBox("There is a value that is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値でないデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If


        ' The Text is converted to the field's type on assignment, and this relies on the
        ' IsNumeric test above having passed for all nine boxes.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If
        ' CutR has to be set before the approach and escape checks below, because each of them
        ' compares against CutR + Nokoshi; for example, a diameter of 10 gives CutR 5.
        CutR = CutterD / 2

        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If

        ' Nokoshi gets no range check of its own, and here it is used only in the CutR + Nokoshi
        ' limits further down.
        Nokoshi = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text

        If Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If


        ' Zero is accepted for RapidZ, ZFchange and ZDepth, whereas diameter, pitch, feed and
        ' speed must be strictly greater than zero.
        RapidZ = txtZrapid.Text
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If

        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If


        ' RoughH is converted but not range-checked, so any numeric value, negative included, is
        ' kept.
        RoughH = txtHeight.Text

        ZDepth = txtDepth.Text
        If ZDepth < 0 Then
            If English Then
                MsgBox("Cutting Depth is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削深さ（＋）に、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return (False)
        End If

        ' Each radio choice is stored as an integer flag, 1 when checked and 0 otherwise, in a
        ' shared field rather than as a Boolean.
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

        ' With the automatic option only a length is read; otherwise explicit X and Y coordinates
        ' are required, and the fields of the branch not taken keep whatever values they had
        ' before.
        If rbnAuto1.Checked = True Then
            APflag = 1
            If IsNumeric(txtLeng1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            APLeng = txtLeng1.Text
            ' The length must be strictly greater than CutR + Nokoshi; with diameter 10 and
            ' remainder 0.5 the limit is 5.5, so 5.5 is rejected and 5.6 passes.
            If APLeng <= (CutR + Nokoshi) Then
                If English Then
                    MsgBox("Approach length is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ長さが（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
        Else
            APflag = 0
            If (IsNumeric(txtX1.Text) = False) Or (IsNumeric(txtY1.Text) = False) Then
                If English Then
                    MsgBox("There is no Approach coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            APX = txtX1.Text
            APY = txtY1.Text
        End If


        ' The arc radius is checked separately from the length-or-coordinates choice above,
        ' against the same strict CutR + Nokoshi limit.
        If rbnArc1.Checked = True Then
            ARCflag1 = 1
            If IsNumeric(txtR1.Text) = False Then
                If English Then
                    MsgBox("There is no Approach radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            APR = txtR1.Text
            If APR <= (CutR + Nokoshi) Then
                If English Then
                    MsgBox("Approach radius is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("アプローチ半径が（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
        Else
            ARCflag1 = 0
        End If


        ' The escape side repeats the approach logic with its own controls, setting ESflag and
        ' then ESLeng or ESX/ESY, and afterwards ARCflag2 and ESR.
        If rbnAuto2.Checked = True Then
            ESflag = 1
            If IsNumeric(txtLeng2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape point Length.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            ESLeng = txtLeng2.Text
            ' This uses the same limit as the approach length; with CutR 5 and remainder 0, an
            ' escape length of 5 fails and 5.01 passes.
            If ESLeng <= (CutR + Nokoshi) Then
                If English Then
                    MsgBox("Escape length is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ長さが（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
        Else
            ESflag = 0
            If (IsNumeric(txtX2.Text) = False) Or (IsNumeric(txtY2.Text) = False) Then
                If English Then
                    MsgBox("There is no Escape coordinate.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の座標値がありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            ESX = txtX2.Text
            ESY = txtY2.Text
        End If

        If rbnArc2.Checked = True Then
            ARCflag2 = 1
            If IsNumeric(txtR2.Text) = False Then
                If English Then
                    MsgBox("There is no Escape radius.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ点の円弧Ｒがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
            ESR = txtR2.Text
            If ESR <= (CutR + Nokoshi) Then
                If English Then
                    MsgBox("Escape radius is less than (cutter radius + Remainder).", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("エスケープ半径が（工具半径＋残し量）より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return (False)
            End If
        Else
            ARCflag2 = 0
        End If


        ' The directory and both file names are only tested for being empty, and this message uses
        ' MessageBox.Show with no style argument rather than MsgBox.
        If (txtDir.Text = "") Or (txtFile.Text = "") Or (txtFile3.Text = "") Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return (False)
        End If
        ' Both paths share the directory from txtDir and are joined to their file names with a
        ' backslash.
        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath3 = txtDir.Text + "\" + txtFile3.Text

        ' This is reached only after every check above has passed and every field has been
        ' assigned, and the return value is whatever analysis2(ist) returns.
        If analysis2(ist) = True Then
            Return (True)
        Else
            Return (False)
        End If

    End Function

End Class
