' Decides whether the program may run by checking a license component and the local registry,
' showing a message and returning False at the first failed check. UserCheckRight first has
' EasyPro_UserMath.RightUser answer one randomly chosen challenge from the paired Request and
' Reply tables. It then checks the program name and matches the licensed network adapter against
' this machine through GetUsrCode. Last, it reads two encrypted marker values, one under
' CurrentUser and one under LocalMachine, through the registry helpers at the bottom, and creates
' both markers when neither exists.
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Module UserRightCheck
    ''' <summary>
    ''' Created anew on each UserCheckRight call and left public afterwards, so other code can read
    ''' the licensed customer and machine data from it.
    ''' </summary>
    Public RUser As EasyPro_UserMath.RightUser
    Private StrValue As String
    Private UserName As String
    Private MachineName As String
    ''' <summary>
    ''' Request(n) and Reply(n) form one challenge/answer pair for n from 1 to 10; index 0 is never
    ''' filled or used.
    ''' </summary>
    Dim Request(10) As String
    Dim Reply(10) As String
    Public Function UserCheckRight() As Boolean
        Request(1) = "ABCDEFG" : Request(2) = "EGEKREL" : Request(3) = "KFWEMFDIOPGUOPO" : Request(4) = "468539ERE0372"
        Request(5) = "KGMFL4URJGMV" : Request(6) = "JRTLTPFUIDEHRKF" : Request(7) = "FLDDOERRJFBV" : Request(8) = "SFDFKFGERUEIEO"
        Request(9) = "POUYTEEHJKBXC" : Request(10) = "ZCCVBNKLHDSERTUY"
        Reply(1) = "183746FJFHE84" : Reply(2) = "KJHGFDNVCU" : Reply(3) = "RRTBT5678934" : Reply(4) = "GHJMNFRRERE"
        Reply(5) = "HFERPTKV83KFG" : Reply(6) = "MXBEELEUT9" : Reply(7) = "383JKMTGF0EP" : Reply(8) = "DFKJRTI40TRIG"
        Reply(9) = "RLJKWRFGOFD" : Reply(10) = "49RTIFLBKSGTE335"
        RUser = New EasyPro_UserMath.RightUser
        Try
            ' RollDice(10) returns 1 to 10, so Num always hits a filled pair.
            Dim Num As Integer = RollDice(10)
            ' Only one pair is tested per run, chosen at random, so a component must answer all
            ' ten pairs correctly to pass every time.
            If Reply(Num) <> RUser.Ask(Request(Num)) Then
                If English = True Then
                    MsgBox("EasyPro_UserMath.dll is broken.")
                Else
                    MsgBox("正常なEasyPro_UserMath.dllファイルがありません。")
                End If
                Return False
            End If

            If RUser.PrName("プログラム名") <> "簡易輪郭" Then
                If English = True Then
                    MsgBox("EasyPro_UserMath.dll is for defferent program.")
                Else
                    MsgBox("簡易輪郭用のEasyPro_UserMath.dllファイルではありません。")
                End If
                Return False
            End If
            ' These two values are only stored in the module fields here; the rest of this
            ' function does not read them.
            UserName = RUser.CustomerName
            MachineName = RUser.MachineName

            Dim Ucode1 As String = "UserCode1"
            Dim Ucode2 As String = "UserCode2"
            ' Ucode1 and Ucode2, as they stand after this call, are compared against this
            ' machine's adapters by GetUsrCode.
            RUser.User("あなたは誰", Ucode1, Ucode2)
            If GetUsrCode(Ucode1, Ucode2) = False Then
                If English = True Then
                    MsgBox("This License is not for this Computer.")
                Else
                    MsgBox("このパソコンのライセンスではありません。")
                End If
                Return False
            End If

            Dim Ri As Boolean
            Dim Si As Boolean
            Dim Rj As Boolean
            Dim Sj As Boolean

            CheckRegS1(Ri, Si)
            CheckRegS2(Rj, Sj)

            ' The markers are created only when neither value can be found, as on a first run. If
            ' exactly one exists, nothing is written and only that one is judged below.
            If Ri = False And Rj = False Then
                If MakeRegS2() = False Then
                    If English = True Then
                        MsgBox("Can't write in Registory S2.")
                    Else
                        MsgBox("レジストリＳ２に書き込めません。")
                    End If
                    Return False
                End If
                ' S2 is written before S1, so a failure on S1 can leave S2 in place; on the next
                ' run Rj is then True and no markers are created again.
                If MakeRegS1() = False Then
                    If English = True Then
                        MsgBox("Can't write in Registory S1.")
                    Else
                        MsgBox("レジストリＳ１に書き込めません。")
                    End If
                    Return False
                End If
                CheckRegS1(Ri, Si)
                CheckRegS2(Rj, Sj)
            End If

            ' And binds tighter than Or, so this fails when either marker exists but does not
            ' decrypt to the expected text.
            If Ri = True And Si = False Or Rj = True And Sj = False Then
                If English = True Then
                    MsgBox("License is moved out of This Computer.")
                Else
                    MsgBox("このパソコンからライセンスが外されました。")
                End If
                Return False
            End If
            Return True

        Catch ex As System.Exception
            ' Any exception from RightUser, the adapter query or the decryption in CheckRegS1 or
            ' CheckRegS2 ends up here and denies the license.
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' For example, a byte of 237 gives 237 Mod 10 = 7, plus 1 = 8. Results run from 1 to NumSides,
    ''' and a NumSides of 0 raises a division error.
    ''' </summary>
    Public Function RollDice(ByVal NumSides As Integer) As Integer
        ' Create a byte array to hold the random value.
        Dim randomNumber(0) As Byte
        ' Create a new instance of the RNGCryptoServiceProvider.
        Dim Gen As New RNGCryptoServiceProvider()

        ' Fill the array with a random value.
        Gen.GetBytes(randomNumber)
        ' Return the random number mod the number
        ' of sides.  The possible values are zero-
        ' based, so we add one.
        Return Convert.ToInt32(randomNumber(0)) Mod NumSides + 1
    End Function

    ''' <summary>
    ''' Returns True as soon as any adapter matches both codes. The type must equal the enum name
    ''' text, and the address must equal PhysicalAddress.ToString, which is hex digits with no
    ''' separators.
    ''' </summary>
    Public Function GetUsrCode(ByVal Ucode1 As String, ByVal Ucode2 As String)
        Dim IPGP As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()

        For Each NIC As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim IPP As IPInterfaceProperties = NIC.GetIPProperties()
            If Ucode1 = NIC.NetworkInterfaceType.ToString AndAlso Ucode2 = NIC.GetPhysicalAddress().ToString Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' R reports whether the value under CurrentUser\Software\Mnte was found. S reports whether it
    ''' decrypted to the marker text. S stays False whenever R is False.
    ''' </summary>
    Public Sub CheckRegS1(ByRef R As Boolean, ByRef S As Boolean)
        Dim NewKey As Microsoft.Win32.RegistryKey
        Dim OpenValue As Object
        Dim Value As String
        Dim Key As String = "YOUR_ENCRYPTION_KEY"
        Dim Crypter As New Simple3Des(Key)
        R = True
        S = False
        NewKey = GetKey(2)
        NewKey = OpenSKey(NewKey, "Software\Mnte")
        If NewKey Is Nothing = True Then
            R = False
            Exit Sub
        End If
        OpenValue = GetRegistry(NewKey, "EsyPr")
        If OpenValue Is Nothing = True Then
            R = False
            Exit Sub
        End If
        Value = CStr(OpenValue)
        ' This has no Try of its own, so a decryption error goes to the caller instead of setting
        ' S.
        If Crypter.DecryptData(Value) = "EasyPrYes" Then S = True Else S = False
    End Sub
    ''' <summary>
    ''' This mirrors CheckRegS1 for LocalMachine\SOFTWARE\BvupOD and the value FbtzQsp.
    ''' </summary>
    Public Sub CheckRegS2(ByRef R As Boolean, ByRef S As Boolean)
        Dim NewKey As Microsoft.Win32.RegistryKey
        Dim OpenValue As Object
        Dim Value As String
        Dim Key As String = "YOUR_ENCRYPTION_KEY"
        Dim Crypter As New Simple3Des(Key)
        R = True
        S = False
        NewKey = GetKey(3)
        NewKey = OpenSKey(NewKey, "SOFTWARE\BvupOD")
        If NewKey Is Nothing = True Then
            R = False
            Exit Sub
        End If
        OpenValue = GetRegistry(NewKey, "FbtzQsp")
        If OpenValue Is Nothing = True Then
            R = False
            Exit Sub
        End If
        Value = CStr(OpenValue)
        If Crypter.DecryptData(Value) = "EasyPrYes" Then S = True Else S = False
    End Sub

    ''' <summary>
    ''' This builds the same CurrentUser path one level at a time and stores the encrypted marker
    ''' under the value name that CheckRegS1 reads.
    ''' </summary>
    Private Function MakeRegS1() As Boolean
        Dim NewKey As Microsoft.Win32.RegistryKey
        Dim Data As String
        Dim Key As String = "YOUR_ENCRYPTION_KEY"
        Dim Crypter As New Simple3Des(Key)
        NewKey = GetKey(2)
        NewKey = CreateSKey(NewKey, "Software")
        If NewKey Is Nothing = True Then MakeRegS1 = False : Exit Function
        NewKey = CreateSKey(NewKey, "Mnte")
        If NewKey Is Nothing = True Then MakeRegS1 = False : Exit Function
        Data = Crypter.EncryptData("EasyPrYes")
        If (SetRegistry(NewKey, "EsyPr", Data)) = True Then MakeRegS1 = True Else MakeRegS1 = False : Exit Function
    End Function
    Private Function MakeRegS2() As Boolean
        Dim NewKey As Microsoft.Win32.RegistryKey
        Dim Data As String
        Dim Key As String = "YOUR_ENCRYPTION_KEY"
        Dim Crypter As New Simple3Des(Key)
        ' Creating keys under LocalMachine usually needs administrator rights. Without them,
        ' CreateSKey returns Nothing and this function returns False.
        NewKey = GetKey(3)
        NewKey = CreateSKey(NewKey, "SOFTWARE")
        If NewKey Is Nothing = True Then MakeRegS2 = False : Exit Function
        NewKey = CreateSKey(NewKey, "BvupOD")
        If NewKey Is Nothing = True Then MakeRegS2 = False : Exit Function
        Data = Crypter.EncryptData("EasyPrYes")
        If (SetRegistry(NewKey, "FbtzQsp", Data)) = True Then MakeRegS2 = True Else MakeRegS2 = False : Exit Function
    End Function

    ''' <summary>
    ''' レジストリのルートキー。1 ClassesRoot、2 CurrentUser、3 LocalMachine、4 Users、5 CurrentConfig。
    ''' </summary>
    Public Function GetKey(ByVal n As Integer) As Microsoft.Win32.RegistryKey
        ' Any n other than 1 to 4, such as 0 or 7, falls to CurrentConfig.
        Select Case n
            Case 1 : Return Microsoft.Win32.Registry.ClassesRoot
            Case 2 : Return Microsoft.Win32.Registry.CurrentUser
            Case 3 : Return Microsoft.Win32.Registry.LocalMachine
            Case 4 : Return Microsoft.Win32.Registry.Users
            Case Else : Return Microsoft.Win32.Registry.CurrentConfig
        End Select
    End Function
    '   サブキーを開く。ない時は Nothing
    Public Function OpenSKey(ByVal Key As Microsoft.Win32.RegistryKey, ByVal Path As String) As Microsoft.Win32.RegistryKey
        Try
            ' OpenSubKey opens the key read-only. It is used only for reading here, while writing
            ' goes through CreateSKey.
            Return Key.OpenSubKey(Path)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    '   サブキーを作るか書込み用に開く。書けない時は Nothing
    Public Function CreateSKey(ByVal Key As Microsoft.Win32.RegistryKey, ByVal Name As String) As Microsoft.Win32.RegistryKey
        Try
            ' CreateSubKey opens an existing subkey for writing or creates it, so running
            ' MakeRegS1 or MakeRegS2 twice still succeeds.
            Return Key.CreateSubKey(Name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    '   値を読む。ない時は Nothing
    Public Function GetRegistry(ByVal Key As Microsoft.Win32.RegistryKey, ByVal Name As String) As Object
        Try
            Return Key.GetValue(Name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    '   値を書く。書けた時は True
    Public Function SetRegistry(ByVal Key As Microsoft.Win32.RegistryKey, ByVal Name As String, ByVal Data As String) As Boolean
        Try
            ' Data is stored as a string value and replaces any value with the same name.
            Key.SetValue(Name, Data)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
