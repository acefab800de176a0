Imports System.IO
''' <summary>
''' Values shared by the main window, the contour screens and the drawing. Point arrays are used
''' from index 1 to Num.
''' </summary>
Public Module CommonModule
    '   環境   '''''
    Public English As Boolean
    Public LangButton As Boolean
    Public Curdr As String
    Public UseEditor As String
    Public FastX As Integer, FastY As Integer, FastZ As Integer
    Public G00Hosei As Double, G01Hosei As Double

    '   輪郭データ   '''''
    Public Num As Integer, Num2 As Integer
    Public Xvv(100) As Double
    Public Yvv(100) As Double
    Public Rvv(100) As Double

    '   加工条件   '''''
    Public CutterD As Double, CutR As Double, Pitch As Double, DNo As Double
    Public Feed As Double, Speed As Double
    Public RapidZ As Double, ZFchange As Double, RoughH As Double, ZDepth As Double
    Public FinishH As Double, Nokoshi As Double
    Public APLeng As Double, APX As Double, APY As Double, APR As Double
    Public ESLeng As Double, ESX As Double, ESY As Double, ESR As Double
    Public kaisu As Integer, G92 As Integer, ReturnHeight As Integer
    Public APflag As Integer, ARCflag1 As Integer, ESflag As Integer, ARCflag2 As Integer
    Public DataMode As Integer, DataUnit As Integer, NCflag As Integer, SelectFlag As Integer

    '   データ変換   '''''
    Public Xmove As Double, Ymove As Double, Angle As Double

    '   ファイル   '''''
    Public swr As StreamWriter
    Public swc As StreamWriter
    Public Ssr As StreamReader

    ' GetData の結果 (1～), GetNcTime の開始位置 X, Y, Z (1～3)
    Public out(10) As Double
    Public Pmd(3) As Double
End Module
