Imports System.IO
Imports System.Text.RegularExpressions
''' <summary>
''' Reading points from text lines (Read Data) and the machining time of an NC program (TIME).
''' </summary>
Public Module NcModule
    ' GetData の NC モード: 行に無いアドレスは前の値のまま（モーダル）。"%" の行で 0 に戻す。
    Private LastVal(10) As Double
    ' GetNcTime の結果（分）: 早送り時間、切削時間
    Public RapidTime As Double, CutTime As Double

    ' 数値: 符号、整数部、小数点、小数部
    Private ReadOnly NumPat As String = "[-+]?(\d+\.?\d*|\.\d+)"

    ''' <summary>
    ''' Reads n numbers from one line into out(1..n). NCflag 1: the values after the addresses X, Y
    ''' (and Z for n = 3), modal, so an address not on the line keeps its last value; text in
    ''' ( ) is a comment. NCflag 0: the first n numbers on the line. A number without a decimal
    ''' point is multiplied by UnitHosei. False when the line gives nothing: no X or Y address,
    ''' or fewer than n numbers.
    ''' </summary>
    Public Function GetData(ByVal UnitHosei As Double, ByVal NCflag As Integer, ByVal line As String, ByVal n As Integer, ByVal out() As Double) As Boolean
        Dim i As Integer, found As Boolean = False
        If line Is Nothing Then Return False
        If NCflag = 1 Then
            line = Regex.Replace(line.ToUpper, "\([^)]*\)?", "")
            If line.Trim = "%" Then
                For i = 1 To 10 : LastVal(i) = 0 : Next
                Return False
            End If
            For i = 1 To n
                Dim m As Match = Regex.Match(line, "XYZ".Substring(i - 1, 1) & "\s*(" & NumPat & ")")
                If m.Success Then
                    LastVal(i) = ScaleNum(m.Groups(1).Value, UnitHosei)
                    found = True
                End If
                out(i) = LastVal(i)
            Next
            Return found
        Else
            Dim ms As MatchCollection = Regex.Matches(line, NumPat)
            If ms.Count < n Then Return False
            For i = 1 To n
                out(i) = ScaleNum(ms(i - 1).Value, UnitHosei)
            Next
            Return True
        End If
    End Function

    Private Function ScaleNum(ByVal s As String, ByVal UnitHosei As Double) As Double
        Dim v As Double = Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
        If s.Contains(".") Then Return v
        Return v * UnitHosei
    End Function

    ''' <summary>
    ''' Machining time of an NC file, starting at Pmd(1..3). G00: each axis moves at its own rate
    ''' FastX, FastY, FastZ (mm/min) and the move takes the time of the slowest axis; that time is
    ''' multiplied by G00Hosei. G01/G02/G03: the path length (arcs from I, J, the centre relative
    ''' to the start, with any Z change as a helix) at the modal F (mm/min), multiplied by
    ''' G01Hosei. Coordinates are absolute (G90); G92 sets the current position without a move.
    ''' The times in minutes are left in RapidTime and CutTime. Returns 1 when the file cannot be
    ''' read or interpreted (a word without a number, an arc without I/J, a move without a rate),
    ''' else 0.
    ''' </summary>
    Public Function GetNcTime(ByVal path As String) As Integer
        Dim cur(3) As Double, nxt(3) As Double
        Dim mode As Integer = 0, feed As Double = 0
        Dim i As Integer, buf As String
        RapidTime = 0
        CutTime = 0
        For i = 1 To 3 : cur(i) = Pmd(i) : Next
        Try
            Dim lines() As String = File.ReadAllLines(path)
            For Each buf In lines
                buf = Regex.Replace(buf.ToUpper, "\([^)]*\)?", "").Trim
                If buf = "" Or buf = "%" Then Continue For
                ' アドレスと数値の組に分ける。余りの文字があれば解釈できない
                If Regex.Replace(buf, "[A-Z]\s*" & NumPat & "|\s", "") <> "" Then Return 1
                Dim setPos As Boolean = False, hasAxis As Boolean = False
                Dim ci As Double = 0, cj As Double = 0, hasIJ As Boolean = False
                For i = 1 To 3 : nxt(i) = cur(i) : Next
                For Each w As Match In Regex.Matches(buf, "([A-Z])\s*(" & NumPat & ")")
                    Dim v As Double = Double.Parse(w.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)
                    Select Case w.Groups(1).Value
                        Case "G"
                            Select Case v
                                Case 0, 1, 2, 3 : mode = CInt(v)
                                Case 92 : setPos = True
                            End Select
                        Case "X", "Y", "Z"
                            i = "XYZ".IndexOf(w.Groups(1).Value) + 1
                            nxt(i) = v
                            hasAxis = True
                        Case "I" : ci = v : hasIJ = True
                        Case "J" : cj = v : hasIJ = True
                        Case "F" : feed = v
                    End Select
                Next
                If setPos Then
                    ' G92: 座標系の設定のみ、移動しない（指令の無い軸はそのまま）
                    For i = 1 To 3 : cur(i) = nxt(i) : Next
                    Continue For
                End If
                If Not hasAxis Then Continue For
                Dim dx As Double = nxt(1) - cur(1), dy As Double = nxt(2) - cur(2), dz As Double = nxt(3) - cur(3)
                If mode = 0 Then
                    Dim t As Double = 0, d() As Double = {0, dx, dy, dz}, rate() As Integer = {0, FastX, FastY, FastZ}
                    For i = 1 To 3
                        If d(i) <> 0 Then
                            If rate(i) <= 0 Then Return 1
                            t = Math.Max(t, Math.Abs(d(i)) / rate(i))
                        End If
                    Next
                    RapidTime = RapidTime + t * G00Hosei
                Else
                    Dim leng As Double
                    If mode = 1 Then
                        leng = Math.Sqrt(dx * dx + dy * dy + dz * dz)
                    Else
                        If Not hasIJ Then Return 1
                        ' 中心 = 始点 + (I, J)。G03 は反時計回り、G02 は時計回り。始点＝終点は一周
                        Dim cx As Double = cur(1) + ci, cy As Double = cur(2) + cj
                        Dim a1 As Double = Math.Atan2(cur(2) - cy, cur(1) - cx)
                        Dim a2 As Double = Math.Atan2(nxt(2) - cy, nxt(1) - cx)
                        Dim sweep As Double = If(mode = 3, a2 - a1, a1 - a2)
                        Do While sweep <= 0.000000001 : sweep = sweep + 2 * Math.PI : Loop
                        Dim arcl As Double = Math.Sqrt(ci * ci + cj * cj) * sweep
                        leng = Math.Sqrt(arcl * arcl + dz * dz)
                    End If
                    If leng > 0 Then
                        If feed <= 0 Then Return 1
                        CutTime = CutTime + leng / feed * G01Hosei
                    End If
                End If
                For i = 1 To 3 : cur(i) = nxt(i) : Next
            Next
        Catch ex As Exception
            Return 1
        End Try
        Return 0
    End Function
End Module
